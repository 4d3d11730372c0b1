Imports System.IO

Public Class ReportTests

    ''' <summary>Shelf L01/L02 and item P001 ボルト, as the reports join them.</summary>
    Private Shared Sub Item()
        Db.Exec("INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L02', '第二棚')",
                "INSERT INTO 物品マスタ (物品コード, 物品名, 単位, 払出単価, 最低在庫数, 在庫数, 管理区分) VALUES ('P001', 'ボルト', '個', 10, 0, 7, 0)")
    End Sub

    ''' <summary>One 実績データ row of P001 on L01; the quantity columns not used are 0.</summary>
    Private Shared Sub Record(day As String, seq As Integer, mode As Integer, inQty As Integer, outQty As Integer,
                              Optional ret As Integer = 0, Optional sii As String = "", Optional tok As String = "")
        ' {0} fills 実績日付, 処理日付 and the date part of 実績日時. {1} fills 実績順序 and, formatted with two
        ' digits, the seconds, so seq 3 gives 10:00:03 and rows of one day get distinct times. {6}
        ' and {7} are the supplier and destination codes.
        Db.Exec(String.Format("INSERT INTO 実績データ (実績日付, 実績時刻, 実績日時, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号, 仕入先コード, 出荷先コード, 入庫数, 出庫数, 返却数) " &
                              "VALUES ('{0}', '10:00:00', '{0} 10:00:{1:00}', {1}, 1, '{0}', {2}, 'P001', 'L01', '', '{6}', '{7}', {3}, {4}, {5})",
                              day, seq, mode, inQty, outQty, ret, sii, tok))
    End Sub

    Private Shared Function Cells(g As DataGridView, row As Integer, ParamArray cols() As Integer) As String()
        ' Convert.ToString turns Nothing and DBNull into an empty string, so blank cells compare
        ' as "".
        Return cols.Select(Function(c) Convert.ToString(g.Rows(row).Cells(c).Value)).ToArray()
    End Function

    <Fact>
    Public Sub StockListShowsEachNonZeroStockRowAndWritesCsv()
        Ui.Run(Sub()
                   ' NewRun receives a settings section with PRO21=1. With it, BtnFnc08 is
                   ' labelled Csv出力, as asserted below.
                   TestEnv.NewRun("[EXP-FILE-TYPE]" & vbCrLf & "PRO21=1" & vbCrLf)
                   Item()
                   ' The L02 row for lot X holds 0, so only the two non-zero rows are listed.
                   Db.Exec("INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 受入単価, 在庫数) VALUES ('P001', 'L01', '', 8, 5)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 受入単価, 在庫数) VALUES ('P001', 'L02', '', 3.5, 2)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 受入単価, 在庫数) VALUES ('P001', 'L02', 'X', 1, 0)")
                   Dim f As FrmPro21 = Ui.Open(Of FrmPro21)()
                   Assert.Equal("物品CDを個別で表示", f.ComboBox2.Text)
                   Assert.False(f.DateTimePicker1.Visible)
                   Assert.Equal("Csv出力", f.BtnFnc08.Text)
                   f.BtnFnc03.PerformClick()
                   Assert.Equal(2, f.DataGridView1.RowCount)
                   ' Columns 0, 2, 7 and 9 hold the shelf, the item, the quantity and the 受入単価.
                   Assert.Equal({"L01", "P001", "5", "8"}, Cells(f.DataGridView1, 0, 0, 2, 7, 9))
                   Assert.Equal({"L02", "P001", "2", "3.5"}, Cells(f.DataGridView1, 1, 0, 2, 7, 9))

                   Dim file As String = Path.Combine(TestEnv.RunDir, "在庫一覧表.csv")
                   Dialogs.Answer(Dialogs.FileDialog(file))
                   f.BtnFnc08.PerformClick()
                   Assert.Equal("Csv出力が完了しました。", Dialogs.LastMessage)
                   ' The file is read as Shift_JIS: a header and the two listed rows. Text fields
                   ' are quoted and numbers are not, so fields 7 to 9 of the L02 line are 2, "個"
                   ' and 3.5.
                   Dim lines As String() = System.IO.File.ReadAllLines(file, System.Text.Encoding.GetEncoding("Shift_JIS"))
                   Assert.Equal("棚番CD ,棚番名 ,物品CD ,物品名,カテゴリ,形状・寸法,LotNo.,在庫数,単位,受入単価,払出単価,備考１,備考２,備考３,仕入先CD ,仕入先名,最終入庫日,最終出庫日", lines(0))
                   Assert.Equal(3, lines.Length)
                   Assert.StartsWith("""L01"",""第一棚"",""P001"",""ボルト"",", lines(1))
                   Assert.Equal({"2", """個""", "3.5"}, lines(2).Split(","c).Skip(7).Take(3))

                   ' The export follows the view that was searched, not one picked since.
                   f.ComboBox2.SelectedIndex = 2
                   f.BtnFnc03.PerformClick()
                   ' Index 0 is picked after the search without searching again. The file still
                   ' starts with the 物品CD header of the searched view, not with the 棚番CD header of
                   ' index 0.
                   f.ComboBox2.SelectedIndex = 0
                   Dialogs.Answer(Dialogs.FileDialog(file & ".csv"))
                   f.BtnFnc08.PerformClick()
                   Assert.StartsWith("物品CD ,", System.IO.File.ReadAllLines(file & ".csv", System.Text.Encoding.GetEncoding("Shift_JIS"))(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub MinimumStockListShowsOnlyItemsBelowTheirMinimum()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' P001 has 7 against a minimum of 20, and P002 has 9 against 5. Only P001 is
                   ' listed, and column 6 shows the shortfall 20 - 7 = 13.
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 最低在庫数, 在庫数, 管理区分) VALUES ('P001', 'ボルト', 20, 7, 0)",
                           "INSERT INTO 物品マスタ (物品コード, 物品名, 最低在庫数, 在庫数, 管理区分) VALUES ('P002', 'ナット', 5, 9, 0)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('P001', 'L01', '', 7)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('P002', 'L01', '', 9)")
                   Dim f As FrmPro22 = Ui.Open(Of FrmPro22)()
                   f.BtnFnc03.PerformClick()
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   Assert.Equal({"P001", "20", "7", "13"}, Cells(f.DataGridView1, 0, 0, 4, 5, 6))
               End Sub)
    End Sub

    <Fact>
    Public Sub MovementListShowsEachKindAndFiltersBySupplierAndCustomer()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Item()
                   Db.Exec("INSERT INTO 仕入先マスタ (仕入先コード, 仕入先名) VALUES ('S01', '甲商事')",
                           "INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('T01', '乙工業')")
                   Dim day As String = Format(Today, "yyyy/MM/dd")
                   ' One row is written for each of the modes 1, 2, 3, 21, 22, 31, 32, 41 and 42.
                   ' Modes 41 and 42 both show as 棚卸差異.
                   Record(day, 1, 1, 10, 0, sii:="S01")
                   Record(day, 2, 2, 0, 3, tok:="T01")
                   Record(day, 3, 3, 0, 0, ret:=1)
                   Record(day, 4, 21, 4, 0, sii:="S02")
                   Record(day, 5, 22, 0, 2, tok:="T02")
                   Record(day, 6, 31, 5, 0)
                   Record(day, 7, 32, 0, 5)
                   Record(day, 8, 41, 2, 0, ret:=8)
                   Record(day, 9, 42, 0, 1, ret:=9)
                   Dim f As FrmPro23 = Ui.Open(Of FrmPro23)()
                   f.BtnFnc03.PerformClick()
                   Dim g As DataGridView = f.DataGridView1
                   Assert.Equal({"入庫", "出庫", "返却", "即入庫", "即出庫", "移動(入)", "移動(出)", "棚卸差異", "棚卸差異"},
                                Enumerable.Range(0, g.RowCount).Select(Function(r) Cells(g, r, 1)(0)))
                   ' Column 9 shows the inbound quantity for inbound kinds and the outbound
                   ' quantity for outbound kinds. For mode 3 it shows the return count of 1. For
                   ' stocktakes it shows the signed difference: mode 41 with 2 in shows 2, and
                   ' mode 42 with 1 out shows -1.
                   Assert.Equal({"10", "3", "1", "4", "2", "5", "5", "2", "-1"},
                                Enumerable.Range(0, g.RowCount).Select(Function(r) Cells(g, r, 9)(0)))
                   ' The supplier name is in column 14 and the destination name in column 15. S02
                   ' and T02 have no master rows.
                   Assert.Equal({"甲商事", "乙工業"}, {Cells(g, 0, 14)(0), Cells(g, 1, 15)(0)})

                   f.TextBox11.Text = "S01"
                   f.BtnFnc03.PerformClick()
                   Assert.Equal(1, g.RowCount)
                   Assert.Equal("入庫", Cells(g, 0, 1)(0))
                   f.TextBox11.Text = ""
                   ' Filtering on T02 still finds the mode-22 row, although T02 has no destination
                   ' master row.
                   f.TextBox12.Text = "T02"
                   f.BtnFnc03.PerformClick()
                   Assert.Equal(1, g.RowCount)
                   Assert.Equal("即出庫", Cells(g, 0, 1)(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub StocktakingListValuesStockAndWritesTheCountSheet()
        Ui.Run(Sub()
                   ' With PRO08=1 passed in the settings section, BtnFnc09 is labelled for
                   ' creating the count-sheet CSV.
                   TestEnv.NewRun("[IMP-FILE-TYPE]" & vbCrLf & "PRO08=1" & vbCrLf)
                   Item()
                   Db.Exec("INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 受入単価, 在庫数) VALUES ('P001', 'L01', '', 8, 5)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 受入単価, 在庫数) VALUES ('P001', 'L02', '', 3.25, 3)")
                   Dim f As FrmPro24 = Ui.Open(Of FrmPro24)()
                   f.BtnFnc03.PerformClick()
                   ' Column 13 is quantity times price, as in 5 * 8 = 40 and 3 * 3.25 = 9.75.
                   ' Label10 holds the total 49.75, shown as 50.
                   Assert.Equal({"5", "8", "40"}, Cells(f.DataGridView1, 0, 7, 12, 13))
                   Assert.Equal({"3", "3.25", "9.75"}, Cells(f.DataGridView1, 1, 7, 12, 13))
                   Assert.Equal("50", f.Label10.Text)

                   Assert.Equal("棚卸処理Csv作成", f.BtnFnc09.Text)
                   Dim file As String = Path.Combine(TestEnv.RunDir, "棚卸処理用.csv")
                   Dialogs.Answer(Dialogs.FileDialog(file))
                   f.BtnFnc09.PerformClick()
                   Assert.Equal("Csv出力が完了しました。", Dialogs.LastMessage)
                   Dim lines As String() = System.IO.File.ReadAllLines(file, System.Text.Encoding.GetEncoding("Shift_JIS"))
                   ' Each count-sheet line gives the shelf, the item and its name, an empty lot,
                   ' the current stock as the count, and an empty staff code.
                   Assert.Equal({"棚番CD ,物品CD ,物品名,LotNo.,棚卸数,担当者CD", """L01"",""P001"",""ボルト"","""",5,""""", """L02"",""P001"",""ボルト"","""",3,"""""}, lines)
               End Sub)
    End Sub

    <Fact>
    Public Sub StocktakingResultsShowStockCountAndDifference()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Item()
                   Dim day As String = Format(Today, "yyyy/MM/dd")
                   Record(day, 1, 41, 2, 0, ret:=8)
                   Record(day, 2, 42, 0, 1, ret:=9)
                   Dim f As FrmPro25 = Ui.Open(Of FrmPro25)()
                   f.BtnFnc03.PerformClick()
                   Assert.Equal(2, f.DataGridView1.RowCount)
                   ' Column 9 is the 返却数 stored on the record, column 10 the counted quantity, and
                   ' column 11 the difference. For mode 41 this is 8 + 2 = 10, and for mode 42 it
                   ' is 9 - 1 = 8.
                   Assert.Equal({"棚卸", "8", "10", "2"}, Cells(f.DataGridView1, 0, 1, 9, 10, 11))
                   Assert.Equal({"棚卸", "9", "8", "-1"}, Cells(f.DataGridView1, 1, 1, 9, 10, 11))
               End Sub)
    End Sub

    <Fact>
    Public Sub TurnoverListComputesOpeningClosingAndRate()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Item()
                   Record("2025/03/15", 1, 1, 10, 0)
                   Record("2025/04/10", 1, 1, 20, 0)
                   Record("2025/04/20", 1, 2, 0, 15)
                   Record("2025/05/02", 1, 1, 100, 0)
                   Dim f As FrmPro26 = Ui.Open(Of FrmPro26)()
                   f.DateTimePicker1.Value = #4/1/2025#
                   ' The receipt dated after the period end is outside the range, so its 100
                   ' appears in neither the inflow nor the closing stock.
                   f.DateTimePicker2.Value = #4/30/2025#
                   Dialogs.Answer("Yes")
                   f.BtnFnc03.PerformClick()
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   ' 期首 10; 期末 10 + 20 - 15 = 15; 回転率 15 / ((10 + 15) / 2) = 1.2.
                   Assert.Equal({"P001", "1.2", "10", "20", "15", "15", "12.5"}, Cells(f.DataGridView1, 0, 0, 2, 3, 4, 5, 6, 7))
               End Sub)
    End Sub

    <Fact>
    Public Sub TurnoverListCountsStocktakesOnlyInsideThePeriod()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Item()
                   Record("2025/10/31", 1, 99, 120, 0)
                   Record("2025/11/01", 1, 42, 0, 5, ret:=120)
                   Record("2025/12/01", 1, 41, 3, 0, ret:=115)
                   Dim f As FrmPro26 = Ui.Open(Of FrmPro26)()
                   f.DateTimePicker1.Value = #11/1/2025#
                   f.DateTimePicker2.Value = #11/30/2025#
                   Dialogs.Answer("Yes")
                   f.BtnFnc03.PerformClick()
                   ' The mode-99 row before the period supplies the opening 120. The stocktake on
                   ' the first day takes out 5, giving a closing 115 and an average of (120 + 115)
                   ' / 2 = 117.5. The mode-41 row after the period does not add its 3.
                   Assert.Equal({"120", "5", "115", "117.5"}, Cells(f.DataGridView1, 0, 3, 5, 6, 7))
               End Sub)
    End Sub

    <Fact>
    Public Sub TurnoverListClosingStockCountsReturns()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Item()
                   Record("2025/03/15", 1, 1, 10, 0)
                   Record("2025/04/25", 1, 3, 0, 0, ret:=3)
                   Dim f As FrmPro26 = Ui.Open(Of FrmPro26)()
                   f.DateTimePicker1.Value = #4/1/2025#
                   f.DateTimePicker2.Value = #4/30/2025#
                   Dialogs.Answer("Yes")
                   f.BtnFnc03.PerformClick()
                   ' The return of 3 inside the period leaves inflow and outflow at 0 but raises
                   ' the closing stock to 10 + 3 = 13, so the average is (10 + 13) / 2 = 11.5.
                   Assert.Equal({"10", "0", "0", "13", "11.5"}, Cells(f.DataGridView1, 0, 3, 4, 5, 6, 7))
               End Sub)
    End Sub

    <Fact>
    Public Sub ItemLedgerRunsFromConfirmedStockThroughTheMonth()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Item()
                   Db.Exec("INSERT INTO 仕入先マスタ (仕入先コード, 仕入先名) VALUES ('S01', '甲商事')",
                           "INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('T01', '乙工業')")
                   Record("2025/03/31", 1, 99, 50, 0)
                   Record("2025/04/03", 1, 1, 10, 0, sii:="S01")
                   Record("2025/04/05", 1, 2, 0, 4, tok:="T01")
                   Dim f As FrmPro27 = Ui.Open(Of FrmPro27)()
                   f.ComboBox1.SelectedItem = "2025"
                   f.ComboBox2.SelectedItem = "04"
                   Ui.Enter(f.TextBox1, "P001")
                   Assert.Equal("ボルト", f.TextBox2.Text)
                   Dialogs.Answer("Yes")
                   f.BtnFnc03.PerformClick()
                   Dim g As DataGridView = f.DataGridView1
                   Assert.Equal(4, g.RowCount)
                   ' The mode-99 row before the month gives an opening stock of 50. Column 8 then
                   ' carries the balance: 50 + 10 = 60 from S01, then 60 - 4 = 56 to T01. Columns
                   ' 4 and 6 are inflow and outflow, and 5 and 7 are the supplier and destination
                   ' names.
                   Assert.Equal({"月初在庫数", "", "", "50"}, Cells(g, 0, 1, 4, 6, 8))
                   Assert.Equal({"2025/04/03", "10", "甲商事", "", "60"}, Cells(g, 1, 1, 4, 5, 6, 8))
                   Assert.Equal({"2025/04/05", "", "4", "乙工業", "56"}, Cells(g, 2, 1, 4, 6, 7, 8))
                   Assert.Equal({"月末在庫数", "56"}, Cells(g, 3, 1, 8))

                   Dialogs.Answer("Yes")
                   f.BtnFnc09.PerformClick()
                   Ui.Pump(200)
                   ' After the 検索 and 印刷 confirmations (the code then reports iPrintStart's -1 as an error).
                   Assert.Equal("印刷機能は試用版では利用できません。", Dialogs.Messages(2))
               End Sub)
    End Sub

    <Fact>
    Public Sub ItemLedgerCountsAStocktakeOnTheFirstDayOnce()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Item()
                   Record("2025/10/31", 1, 99, 120, 0)
                   Record("2025/11/01", 1, 42, 0, 5, ret:=120)
                   Dim f As FrmPro27 = Ui.Open(Of FrmPro27)()
                   f.ComboBox1.SelectedItem = "2025"
                   f.ComboBox2.SelectedItem = "11"
                   Ui.Enter(f.TextBox1, "P001")
                   Dialogs.Answer("Yes")
                   f.BtnFnc03.PerformClick()
                   Dim g As DataGridView = f.DataGridView1
                   ' The opening stock of 120 comes from the mode-99 row. The first-day stocktake
                   ' lowers it by 5 once, so both its row and the month end show 115.
                   Assert.Equal({"120", "115", "115"}, Enumerable.Range(0, g.RowCount).Select(Function(r) Cells(g, r, 8)(0)))
               End Sub)
    End Sub

End Class
