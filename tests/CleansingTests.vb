''' <summary>
''' Drives FrmPro93, which lists 実績データ rows with BtnFnc03, edits the current row in FrmSub93 with
''' BtnFnc06 and deletes it with BtnFnc07, then checks both the grid and the table. The tests check
''' that each action reaches the record under the current row. They also check that closing an edit
''' with Close changes nothing and that the grid still matches the table after a delete.
''' </summary>
Public Class CleansingTests

    <Fact>
    Public Sub EditThenClosingAnotherEditWithTheBoxKeepsThatRow()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Dim today As String = Format(Now, "yyyy/MM/dd")
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 在庫数) VALUES ('P001', 'ボルト', 0, 0), ('P002', 'ナット', 0, 0)",
                           "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '棚1')")
                   For i As Integer = 1 To 2
                       ' Row i gets 実績順序 i and 入庫数 i, so P001 holds 1 and P002 holds 2, and a row
                       ' can be told by its quantity.
                       Db.Exec("INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号, 担当者コード, 仕入先コード, 出荷先コード, 受入単価, 払出単価, 入庫数, 出庫数, 返却数, 出庫理由, 発注番号, 出荷番号) " &
                               "VALUES ('" & today & "', '10:00:00', " & i & ", 1, '" & today & "', 1, 'P00" & i & "', 'L01', '', '', '', '', 0, 0, " & i & ", 0, 0, '', '', '')")
                   Next
                   Dim f As FrmPro93 = Ui.Open(Of FrmPro93)()
                   f.BtnFnc03.PerformClick()
                   Assert.Equal(2, f.DataGridView1.RowCount)
                   ' The current row decides which record BtnFnc06 opens.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
                   ' TextBox13 carries 入庫数, and the Yes answers the save confirmation; cell 9 of
                   ' the grid then shows 7 without a new search.
                   Dialogs.Answer(Sub(s As FrmSub93)
                                      s.TextBox13.Text = "7"
                                      s.BtnFnc01.PerformClick()
                                  End Sub, "Yes")
                   f.BtnFnc06.PerformClick()
                   Assert.Equal("7", f.DataGridView1.Rows(0).Cells(9).Value.ToString())
                   Assert.Equal(7L, CLng(Db.Scalar("SELECT 入庫数 FROM 実績データ WHERE 物品コード = 'P001'")))
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
                   ' Closing FrmSub93 with Close must leave row 1 as it was, still P002 with 2,
                   ' not the 7 just saved for row 0.
                   Dialogs.Answer(Sub(s As FrmSub93) s.Close())
                   f.BtnFnc06.PerformClick()
                   Assert.Equal("P002", f.DataGridView1.Rows(1).Cells(4).Value)
                   Assert.Equal("2", f.DataGridView1.Rows(1).Cells(9).Value.ToString())
               End Sub)
    End Sub

    <Fact>
    Public Sub DeletingTheMiddleRowListsTheOtherTwo()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Dim today As String = Format(Now, "yyyy/MM/dd")
                   For i As Integer = 1 To 3
                       Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 在庫数) VALUES ('P00" & i & "', '品" & i & "', 0, 0)",
                               "INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号, 担当者コード, 仕入先コード, 出荷先コード, 受入単価, 払出単価, 入庫数, 出庫数, 返却数, 出庫理由, 発注番号, 出荷番号) " &
                               "VALUES ('" & today & "', '10:00:00', " & i & ", 1, '" & today & "', 1, 'P00" & i & "', '', '', '', '', '', 0, 0, " & i & ", 0, 0, '', '', '')")
                   Next
                   Dim f As FrmPro93 = Ui.Open(Of FrmPro93)()
                   f.BtnFnc03.PerformClick()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
                   Dialogs.Answer("Yes")
                   ' Deleting row 1 removes P002, as the table check after it shows.
                   f.BtnFnc07.PerformClick()
                   Assert.Equal("P001 P003", String.Join(" ", Db.Rows("SELECT 物品コード FROM 実績データ ORDER BY 物品コード").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
                   Assert.Equal(2, f.DataGridView1.RowCount)
                   Dim opened As String = ""
                   ' Row 1 after the delete must open P003, so the grid rows still line up with
                   ' the records.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
                   Dialogs.Answer(Sub(s As FrmSub93)
                                      opened = s.TextBox4.Text
                                      s.Close()
                                  End Sub)
                   f.BtnFnc06.PerformClick()
                   Assert.Equal("P003", opened)
               End Sub)
    End Sub

End Class
