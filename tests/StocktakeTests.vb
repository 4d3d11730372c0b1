Imports System.IO

''' <summary>
''' End-to-end tests of the stocktake screens, each run on the shared UI thread via Ui.Run over a
''' fresh database from TestEnv.NewRun.
''' </summary>
Public Class StocktakeTests

    Private Shared Sub ShelfWithTwoItems()
        ' Seeds shelf L01 with A001 (stock 10) and A002 (stock 5), each with a lot-less stock row
        ' whose quantity matches the item master, so both tables can be checked after posting.
        Db.Exec("INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                "INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 在庫数, 受入単価, 払出単価) VALUES ('A001', 'ネジ', 0, 10, 0, 0), ('A002', 'ボルト', 0, 5, 0, 0)",
                "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 受入単価, 在庫数) VALUES ('A001', 'L01', '', 0, 10), ('A002', 'L01', '', 0, 5)")
    End Sub

    Private Shared Function Lines(sql As String) As String
        ' Flattens a query into text, with columns joined by "/", rows by "," and DBNull as empty;
        ' for example, rows (A001,7) and (A002,0) become "A001/7,A002/0".
        Return String.Join(",", Db.Rows(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("/", r.ItemArray.Select(Function(v) CStr(If(IsDBNull(v), "", v))))))
    End Function

    ''' <summary>Answers FrmSub08: 判定実行, keeps the judged lines, then 在庫更新 on the given date (or 閉じる);
    ''' clicks that open another dialog are posted, so that dialog is answered outside this handler.</summary>
    Private Shared Sub JudgeAndPost(judged As List(Of String), postDate As Date)
        Dialogs.Answer(Sub(s As FrmSub08)
                           Ui.Pump(100)
                           s.BtnFnc03.PerformClick()
                           For Each r As DataGridViewRow In s.DataGridView1.Rows
                               ' Reads cells 5, 8, 9 and 10, which the assertions expect as item
                               ' code, stock, count and difference, e.g. "A001:10/7/-3".
                               judged.Add(r.Cells(5).Value & ":" & r.Cells(8).Value & "/" & r.Cells(9).Value & "/" & r.Cells(10).Value)
                           Next
                           ' Posted rather than clicked here, so the modal that 在庫更新 opens appears
                           ' after this handler returns, and Clicker_Tick can still answer it; a
                           ' Nothing date closes the screen instead.
                           s.BeginInvoke(Sub() If postDate <> Nothing Then s.BtnFnc08.PerformClick() Else s.BtnFnc10.PerformClick())
                       End Sub)
        ' Answers are taken in queue order, so the FrmWin08 handler and its "Yes" must be queued
        ' behind the FrmSub08 handler and before FrmSub08 opens.
        If postDate <> Nothing Then
            Dialogs.Answer(Sub(w As FrmWin08)
                               Ui.Pump(100)
                               w.DateTimePicker1.Value = postDate
                               w.BeginInvoke(Sub() w.BtnFnc01.PerformClick())
                           End Sub, "Yes")
        End If
    End Sub

    <Fact>
    Public Sub CountIsJudgedAndPostedAndTheLinesGo()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ShelfWithTwoItems()
                   Dim f As FrmPro08 = Ui.Open(Of FrmPro08)()
                   Assert.Equal("棚卸処理", f.Label1.Text)
                   f.DateTimePicker1.Value = New Date(2026, 12, 1)
                   Ui.Enter(f.TextBox1, "L01")
                   Ui.Enter(f.TextBox3, "A001")
                   Ui.Enter(f.TextBox6, "7")
                   ' Queued before the click, because the confirmation message box opens during
                   ' PerformClick.
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("2026/12/01/L01/A001//7//", Lines("SELECT 棚卸日付, 棚番コード, 物品コード, ロット番号, 棚卸数, 担当者コード, Excel取込 FROM Temp棚卸登録"))
                   f.BtnFnc10.PerformClick()
                   Ui.Pump(100)
                   ' 棚卸判定 → 判定実行 → 在庫更新 on 2026/12/01.
                   Dim judged As New List(Of String)
                   ' Must come before BtnFnc08, whose modal dialog opens inside the click.
                   JudgeAndPost(judged, New Date(2026, 12, 1))
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(300)
                   ' A002 was not counted, so it is judged with count 0 and difference -5; posting
                   ' then sets each stock to its count.
                   Assert.Equal({"A001:10/7/-3", "A002:5/0/-5"}, judged)
                   Assert.Equal("A001/7,A002/0", Lines("SELECT 物品コード, 在庫数 FROM 在庫マスタ ORDER BY 物品コード"))
                   Assert.Equal("A001/7,A002/0", Lines("SELECT 物品コード, 在庫数 FROM 物品マスタ ORDER BY 物品コード"))
                   ' Each shortfall is posted as an outgoing quantity: 10-7 = 3 for A001 and 5-0 =
                   ' 5 for A002.
                   Assert.Equal("2026/12/01/42/A001/0/3,2026/12/01/42/A002/0/5", Lines("SELECT 処理日付, 処理モード, 物品コード, 入庫数, 出庫数 FROM 実績データ ORDER BY 物品コード"))
                   ' Posted counts leave the screen, so they cannot be posted twice.
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp棚卸登録"))
                   Assert.Equal(0, f.DataGridView1.RowCount)
                   ' 棚卸実績一覧表 shows the stock before and the count.
                   Dim r As FrmPro25 = Ui.Open(Of FrmPro25)()
                   r.BtnFnc03.PerformClick()
                   Ui.Pump(200)
                   Dim shown As New List(Of String)
                   For Each row As DataGridViewRow In r.DataGridView1.Rows
                       shown.Add(row.Cells(4).Value & ":" & row.Cells(9).Value & "→" & row.Cells(10).Value)
                   Next
                   ' Sorted because only the report's content, not its row order, is checked.
                   Assert.Equal({"A001:10→7", "A002:5→0"}, shown.OrderBy(Function(x) x))
               End Sub)
    End Sub

    <Fact>
    Public Sub CsvFromStocktakeListImportsAndUnknownItemIsRejected()
        Ui.Run(Sub()
                   ' Adds the export and import file-type settings for these two screens to the
                   ' run's INI.
                   TestEnv.NewRun("[EXP-FILE-TYPE]" & vbCrLf & "PRO24=1" & vbCrLf & "[IMP-FILE-TYPE]" & vbCrLf & "PRO08=1" & vbCrLf)
                   ShelfWithTwoItems()
                   ' 棚卸一覧表's 棚卸処理用 output, plus a line for an item not in 物品マスタ.
                   Dim csv As String = Path.Combine(TestEnv.RunDir, "棚卸処理用.csv")
                   Dim l As FrmPro24 = Ui.Open(Of FrmPro24)()
                   l.BtnFnc03.PerformClick()
                   Ui.Pump(200)
                   ' The save dialog opens inside BtnFnc09's click, so its answer is queued first.
                   Dialogs.Answer(Dialogs.FileDialog(csv))
                   l.BtnFnc09.PerformClick()
                   Ui.Pump(300)
                   ' Appends in the same Shift_JIS encoding as the exported file a line for X999,
                   ' which is not in the item master, with count 3.
                   File.AppendAllText(csv, """L01"",""X999"",""?"","""",3,""""" & vbCrLf, System.Text.Encoding.GetEncoding("Shift_JIS"))

                   Dim f As FrmPro08 = Ui.Open(Of FrmPro08)()
                   f.BtnFnc10.PerformClick()
                   f.DateTimePicker1.Value = New Date(2026, 12, 1)
                   Dialogs.Answer(Dialogs.FileDialog(csv))
                   f.BtnFnc02.PerformClick()
                   Ui.Pump(500)
                   Assert.Equal("Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", Dialogs.LastMessage)
                   ' The rejected line is still stored, carrying its error text in the Excel取込
                   ' column, while the exported lines carry each stock as their count.
                   Assert.Equal("2026/12/01/L01/A001//10/,2026/12/01/L01/A002//5/,2026/12/01/L01/X999//3/異常:「物品CD」マスタ未登録",
                                Lines("SELECT 棚卸日付, 棚番コード, 物品コード, ロット番号, 棚卸数, Excel取込 FROM Temp棚卸登録 ORDER BY 連番"))
                   Assert.Equal(3, f.DataGridView1.RowCount)
                   ' 棚卸判定 leaves the rejected line out, so it cannot be posted.
                   Dim judged As New List(Of String)
                   ' Nothing closes FrmSub08 without posting, so no FrmWin08 answer is queued.
                   JudgeAndPost(judged, Nothing)
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(300)
                   ' X999 is absent from the judgement, and the imported counts equal stock, so
                   ' both differences are 0.
                   Assert.Equal({"A001:10/10/0", "A002:5/5/0"}, judged)
               End Sub)
    End Sub

End Class
