''' <summary>
''' Tests FrmPro95's bulk delete of 実績データ by date range. ThreeRows seeds three A001 history rows
''' with different 処理日付 and 処理モード. Remaining renders what is left as 処理日付:処理モード pairs in date order,
''' so a single string comparison checks the outcome. One test deletes a range and checks that a
''' 処理モード 99 row inside it survives and that FrmPro23 reflects the change. The other checks that a
''' reversed range and a "No" answer both leave all three rows.
''' </summary>
Public Class HistoryDeleteTests

    Private Shared Sub ThreeRows()
        Db.Exec("INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 入庫数, 出庫数, 返却数) VALUES ('2026/01/10', '10:00:00', 1, 1, '2026/01/10', 1, 'A001', 5, 0, 0)",
                "INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 入庫数, 出庫数, 返却数) VALUES ('2026/02/10', '10:00:00', 1, 1, '2026/02/10', 2, 'A001', 0, 2, 0)",
                "INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 入庫数, 出庫数, 返却数) VALUES ('2026/01/31', '10:00:00', 1, 1, '2026/01/31', 99, 'A001', 3, 0, 0)")
    End Sub

    Private Shared Function Remaining() As String
        ' Concatenation happens in SQL, so each row arrives as one string. Ordering by 処理日付 is
        ' chronological because the dates are zero-padded yyyy/MM/dd text.
        Return String.Join(",", Db.Rows("SELECT 処理日付 || ':' || 処理モード FROM 実績データ ORDER BY 処理日付").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Function

    <Fact>
    Public Sub DeletesHistoryInRangeButKeepsTheStockSnapshot()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ThreeRows()
                   Dim f As FrmPro95 = Ui.Open(Of FrmPro95)()
                   Assert.Equal("実績一括削除", f.Label1.Text)
                   f.DateTimePicker1.Value = New Date(2026, 1, 1)
                   f.DateTimePicker2.Value = New Date(2026, 1, 31)
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("削除が完了しました。", Dialogs.LastMessage)
                   ' Two rows fall inside the range, but only the mode 1 row is gone. The mode 99
                   ' row on the range's last day stays.
                   Assert.Equal("2026/01/31:99,2026/02/10:2", Remaining())
                   ' 入出庫実績一覧表 lists only the February row now.
                   Dim r As FrmPro23 = Ui.Open(Of FrmPro23)()
                   r.DateTimePicker1.Checked = False
                   r.BtnFnc03.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal(1, r.DataGridView1.RowCount)
                   Assert.Equal("2026/02/10", CStr(r.DataGridView1.Rows(0).Cells(0).Value))
               End Sub)
    End Sub

    <Fact>
    Public Sub ReversedRangeAndNoDeleteNothing()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ThreeRows()
                   Dim f As FrmPro95 = Ui.Open(Of FrmPro95)()
                   f.DateTimePicker1.Value = New Date(2026, 2, 1)
                   f.DateTimePicker2.Value = New Date(2026, 1, 1)
                   ' No answer is queued: the range error must appear before any confirmation is
                   ' asked.
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("実績範囲の指定に誤りがあります。", Dialogs.LastMessage)
                   f.DateTimePicker1.Value = New Date(2026, 1, 1)
                   f.DateTimePicker2.Value = New Date(2026, 12, 31)
                   Dialogs.Answer("No")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("実行します。" & vbCrLf & vbCrLf & "よろしいですか？", Dialogs.LastMessage)
                   ' Declining the confirmation leaves all three rows.
                   Assert.Equal(3L, Db.Scalar("SELECT COUNT(*) FROM 実績データ"))
               End Sub)
    End Sub

End Class
