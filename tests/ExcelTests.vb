Imports System.IO
Imports NPOI.SS.UserModel

Public Class ExcelTests

    ''' <summary>
    ''' Reads the whole file into memory first, so the file is not held open while the sheet is
    ''' inspected. WorkbookFactory chooses the xls or xlsx reader from the bytes, and the format
    ''' check below relies on that. Only the first sheet is returned.
    ''' </summary>
    Private Shared Function Sheet(file As String) As ISheet
        Return WorkbookFactory.Create(New MemoryStream(System.IO.File.ReadAllBytes(file))).GetSheetAt(0)
    End Function

    ''' <summary>
    ''' DataFormatter renders a cell the way Excel displays it, so numeric cells compare as text
    ''' such as "5" instead of as doubles.
    ''' </summary>
    Private Shared Function CellText(s As ISheet, r As Integer, c As Integer) As String
        Return New DataFormatter().FormatCellValue(s.GetRow(r).GetCell(c))
    End Function

    <Fact>
    Public Sub StockListExportsToXlsxAndXls()
        ' Seeds one shelf, one item and one stock row, then exports the same list twice. The file
        ' name given to the save dialog decides whether the output is xlsx or xls.
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Db.Exec("INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                           "INSERT INTO 物品マスタ (物品コード, 物品名, 単位, 払出単価, 最低在庫数, 在庫数, 管理区分) VALUES ('A001', 'ボルト', '個', 10, 0, 5, 0)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 受入単価, 在庫数) VALUES ('A001', 'L01', '', 8, 5)")
                   Dim f As FrmPro21 = Ui.Open(Of FrmPro21)()
                   Assert.Equal("Excel出力", f.BtnFnc08.Text)
                   ' The list is filled once with BtnFnc03. Both exports then run from the same
                   ' screen state.
                   f.BtnFnc03.PerformClick()
                   For Each name As String In {"在庫一覧表.xlsx", "在庫一覧表.xls"}
                       Dim file As String = Path.Combine(TestEnv.RunDir, name)
                       ' The dialog reply is queued before the click that opens the dialog, so the
                       ' export finds its answer waiting.
                       Dialogs.Answer(Dialogs.FileDialog(file))
                       f.BtnFnc08.PerformClick()
                       Assert.Equal("Excel出力が完了しました。", Dialogs.LastMessage)
                       Dim s As ISheet = Sheet(file)
                       ' Only the .xls name may come back as an HSSFSheet, NPOI's legacy binary
                       ' type. An .xlsx export that came back as HSSF would fail here.
                       Assert.Equal(name.EndsWith(".xls"), TypeOf s Is NPOI.HSSF.UserModel.HSSFSheet)
                       ' Each header is compared exactly, including the trailing space on the
                       ' first three labels.
                       Assert.Equal({"棚番CD ", "棚番名 ", "物品CD ", "物品名"}, Enumerable.Range(0, 4).Select(Function(c) CellText(s, 0, c)))
                       ' Columns 4 to 6 are skipped. Column 7 must show the seeded quantity 5.
                       Assert.Equal({"L01", "第一棚", "A001", "ボルト", "5"}, {0, 1, 2, 3, 7}.Select(Function(c) CellText(s, 1, c)))
                       ' LastRowNum is zero-based, so 1 means exactly a header row and one data
                       ' row.
                       Assert.Equal(1, s.LastRowNum)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ItemMasterRoundTripsThroughExcel()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' A001 points at L01 and A002 at L02. A001's 受入単価 of 8.5 checks that a
                   ' fractional price survives export and import.
                   Db.Exec("INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                           "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L02', '第二棚')",
                           "INSERT INTO 物品マスタ (物品コード, 物品名, 入数, 単位, 受入単価, 払出単価, 最低在庫数, 在庫数, 棚番コード, 管理区分) VALUES ('A001', 'ボルト', 1, '個', 8.5, 10, 0, 0, 'L01', 0)",
                           "INSERT INTO 物品マスタ (物品コード, 物品名, 入数, 単位, 受入単価, 払出単価, 最低在庫数, 在庫数, 棚番コード, 管理区分) VALUES ('A002', 'ナット', 1, '個', 3, 4, 0, 0, 'L02', 0)")
                   Dim file As String = Path.Combine(TestEnv.RunDir, "物品マスタ.xlsx")
                   Dim exp As FrmPro98 = Ui.Open(Of FrmPro98)()
                   Dialogs.Answer(Dialogs.FileDialog(file))
                   exp.BtnFnc08.PerformClick()
                   Assert.Equal("Excel出力が完了しました。", Dialogs.LastMessage)
                   exp.Close()
                   ' A001 is gone from the master, so the import brings it back; shelf L02 is gone, so A002 is refused.
                   Db.Exec("DELETE FROM 物品マスタ WHERE 物品コード = 'A001'", "DELETE FROM 棚番マスタ WHERE 棚番コード = 'L02'")

                   Dim f As FrmPro97 = Ui.Open(Of FrmPro97)()
                   Dialogs.Answer(Dialogs.FileDialog(file))
                   f.BtnFnc02.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", Dialogs.LastMessage)
                   ' The refused row is still staged next to the good one. An error marks a row;
                   ' it does not drop it.
                   Assert.Equal(2, f.DataGridView1.RowCount)
                   Assert.Equal("A001", f.DataGridView1.Rows(0).Cells(1).Value)
                   ' Cell 8 holds 受入単価 and cell 17 holds the error text. An empty cell 17 means
                   ' A001 passed every check.
                   Assert.Equal(8.5, CDbl(f.DataGridView1.Rows(0).Cells(8).Value))
                   Assert.Equal("", f.DataGridView1.Rows(0).Cells(17).Value)
                   Assert.Equal("異常:「棚番CD」マスタ未登録", f.DataGridView1.Rows(1).Cells(17).Value)

                   ' "Yes" answers the update confirmation. After the update only the refused A002
                   ' row stays in the grid, and A001 is back in the master.
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("データ更新が完了しました。", Dialogs.LastMessage)
                   Assert.Equal("ボルト", Db.Scalar("SELECT 物品名 FROM 物品マスタ WHERE 物品コード = 'A001'"))
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   Assert.Equal("A002", f.DataGridView1.Rows(0).Cells(1).Value)

                   ' BtnFnc09 exports the rows left in the grid.
                   Dim errFile As String = Path.Combine(TestEnv.RunDir, "エラー.xlsx")
                   Dialogs.Answer(Dialogs.FileDialog(errFile))
                   f.BtnFnc09.PerformClick()
                   Assert.Equal("Excel出力が完了しました。", Dialogs.LastMessage)
                   Dim s As ISheet = Sheet(errFile)
                   ' In the exported sheet each column sits one left of its grid column: code is
                   ' grid cell 1 and sheet column 0, the error is grid cell 17 and sheet column
                   ' 16.
                   Assert.Equal("A002", CellText(s, 1, 0))
                   Assert.Equal("異常:「棚番CD」マスタ未登録", CellText(s, 1, 16))
                   ' A "Yes" is queued before Close for any confirmation the close raises.
                   Dialogs.Answer("Yes")
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Every test that feeds FrmPro97 a .csv passes this INI section to TestEnv.NewRun. The Excel
    ''' round trip passes none.
    ''' </summary>
    Private Const CsvIni As String = "[IMP-FILE-TYPE]" & vbCrLf & "PRO97=1" & vbCrLf

    ''' <summary>
    ''' Writes a 16-column Shift_JIS CSV with one row per code. For example, ItemCsv("N03") writes
    ''' itemN03.csv with the row "N03,新N03,,,,1,個,1,1,0,,,0,,,". The file is named after the first
    ''' code, so at least one code is required, and calls with different first codes use different
    ''' files.
    ''' </summary>
    Private Shared Function ItemCsv(ParamArray codes() As String) As String
        Dim file As String = Path.Combine(TestEnv.RunDir, "item" & codes(0) & ".csv")
        Dim lines As New List(Of String) From {"物品CD,物品名,カテゴリ,形状寸法,メーカー,入数,単位,受入単価,払出単価,最低在庫数,棚番CD,仕入先CD,管理区分,備考１,備考２,備考３"}
        lines.AddRange(codes.Select(Function(c) c & ",新" & c & ",,,,1,個,1,1,0,,,0,,,"))
        System.IO.File.WriteAllLines(file, lines, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Return file
    End Function

    <Fact>
    Public Sub CsvExportImportsBackAndASecondImportReplacesTheStagedRows()
        Ui.Run(Sub()
                   ' Adds the export key as well, so FrmPro98 writes the file as CSV and FrmPro97
                   ' reads it back in the same format.
                   TestEnv.NewRun(CsvIni & "[EXP-FILE-TYPE]" & vbCrLf & "PRO98=1" & vbCrLf)
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 入数, 単位, 受入単価, 払出単価, 最低在庫数, 在庫数, 管理区分) VALUES ('B001', 'ボルト', 1, '個', 1, 1, 0, 0, 0), ('B002', 'ナット', 1, '個', 1, 1, 0, 0, 0)")
                   Dim file As String = Path.Combine(TestEnv.RunDir, "物品マスタ.csv")
                   Dim exp As FrmPro98 = Ui.Open(Of FrmPro98)()
                   Dialogs.Answer(Dialogs.FileDialog(file))
                   exp.BtnFnc08.PerformClick()
                   exp.Close()
                   ' The file's header is the layout the import screen shows.
                   Dim header As String() = System.IO.File.ReadAllLines(file, System.Text.Encoding.GetEncoding("Shift_JIS"))(0).Split(","c)
                   Dim f As FrmPro97 = Ui.Open(Of FrmPro97)()
                   ' Imports the same file twice. The second pass must replace the staged rows
                   ' rather than add to them, so the grid stays at 2 rows and no registration
                   ' error appears.
                   For i As Integer = 1 To 2
                       Dialogs.Answer(Dialogs.FileDialog(file))
                       f.BtnFnc02.PerformClick()
                       Ui.Pump(200)
                       Assert.DoesNotContain("入力用テーブル登録でエラーが発生しました。", Dialogs.Messages)
                       Assert.Equal(2, f.DataGridView1.RowCount)
                   Next
                   ' Sixteen fields, the same layout ItemCsv writes.
                   Assert.Equal(16, header.Length)
                   ' Grid columns 1 to 12 must carry the first 12 CSV field names once padding is
                   ' trimmed. ChrW(12288) is the full-width space; column 0 is not compared.
                   Assert.Equal(header.Take(12), Enumerable.Range(1, 12).Select(Function(c) f.DataGridView1.Columns(c).HeaderText.Trim(ChrW(12288), " "c)))
                   Assert.Equal("ボルト", f.DataGridView1.Rows(0).Cells(2).Value)
                   Dialogs.Answer("Yes")
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub TrialCapCountsOnlyNewItems()
        Ui.Run(Sub()
                   TestEnv.NewRun(CsvIni)
                   ' I{0:D2} yields I01 to I18, leaving room for exactly two new codes under the
                   ' cap of 20.
                   For i As Integer = 1 To 18
                       Db.Exec(String.Format("INSERT INTO 物品マスタ (物品コード, 物品名, 在庫数, 管理区分) VALUES ('I{0:D2}', '旧', 0, 0)", i))
                   Next
                   Dim f As FrmPro97 = Ui.Open(Of FrmPro97)()
                   ' Three rows update existing codes and two add new ones: 18 + 2 stays within 20.
                   Dialogs.Answer(Dialogs.FileDialog(ItemCsv("I01", "I02", "I03", "N01", "N02")), "Yes")
                   f.BtnFnc02.PerformClick()
                   ' BtnFnc02 stages the file and BtnFnc08 writes it to the master. The queued
                   ' "Yes" answers the update confirmation.
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("データ更新が完了しました。", Dialogs.LastMessage)
                   ' COUNT(*) comes back as a Long, hence 20L.
                   Assert.Equal(20L, Db.Scalar("SELECT COUNT(*) FROM 物品マスタ"))
                   Assert.Equal("新I01", Db.Scalar("SELECT 物品名 FROM 物品マスタ WHERE 物品コード = 'I01'"))
                   ' One more new item is refused, and the update stops there.
                   Dialogs.Answer(Dialogs.FileDialog(ItemCsv("N03")), "Yes")
                   f.BtnFnc02.PerformClick()
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(200)
                   Assert.StartsWith("試用版では物品マスタは20件までです。", Dialogs.LastMessage)
                   Assert.Equal(20L, Db.Scalar("SELECT COUNT(*) FROM 物品マスタ"))
                   ' The refused N03 row remains staged in the grid.
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   Dialogs.Answer("Yes")
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub UpdateOnlyImportAtTheTrialCapIsAccepted()
        Ui.Run(Sub()
                   TestEnv.NewRun(CsvIni)
                   ' The master starts full. Updating I01 adds no row, so the import must pass
                   ' even at the cap.
                   For i As Integer = 1 To 20
                       Db.Exec(String.Format("INSERT INTO 物品マスタ (物品コード, 物品名, 在庫数, 管理区分) VALUES ('I{0:D2}', '旧', 0, 0)", i))
                   Next
                   Dim f As FrmPro97 = Ui.Open(Of FrmPro97)()
                   Dialogs.Answer(Dialogs.FileDialog(ItemCsv("I01")), "Yes")
                   f.BtnFnc02.PerformClick()
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("データ更新が完了しました。", Dialogs.LastMessage)
                   Assert.Equal("新I01", Db.Scalar("SELECT 物品名 FROM 物品マスタ WHERE 物品コード = 'I01'"))
                   Dialogs.Answer("Yes")
                   f.Close()
               End Sub)
    End Sub

End Class
