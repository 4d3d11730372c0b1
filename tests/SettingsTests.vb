''' <summary>
''' Exercises FrmPro99 in two ways. One saves the terminal number to the INI file. The other is the
''' 在庫確定 run started from BtnFnc07, which writes 処理モード 99 snapshot rows into 実績データ. Each test starts
''' from TestEnv.NewRun and seeds 物品マスタ and 在庫マスタ directly, and the close is driven through the
''' FrmWin08 dialog and a final Yes. One test shows that the trial's 100-row cap on 実績データ stops the
''' close and leaves the earlier snapshot in place.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub StockCloseRefusedAtTrialCapKeepsEarlierSnapshot()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' Both P001 and P002 need a snapshot row, so the close would add two rows to
                   ' the 100 already present.
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 在庫数) VALUES ('P001', 'A', 0, 3), ('P002', 'B', 0, 4)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('P001', 'L01', '', 3), ('P002', 'L01', '', 4)")
                   ' One earlier snapshot row and 99 others: 100 rows, the cap.
                   Db.Exec("INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 入庫数) VALUES ('2026/11/30', '10:00:00', 1, 1, '2026/11/30', 99, 'P001', 3)")
                   For i As Integer = 1 To 99
                       Db.Exec("INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 入庫数, 出庫数, 返却数) VALUES ('2026/12/01', '10:00:00', " & i & ", 1, '2026/12/01', 1, 'P001', 1, 0, 0)")
                   Next
                   Dim f As FrmPro99 = Ui.Open(Of FrmPro99)()
                   Dialogs.Answer(Sub(w As FrmWin08) w.BtnFnc01.PerformClick(), "Yes")
                   f.BtnFnc07.PerformClick()
                   Ui.Pump(200)
                   Assert.StartsWith("試用版では実績データは100件までです。", Dialogs.LastMessage)
                   Assert.Equal(100L, Db.Scalar("SELECT COUNT(*) FROM 実績データ"))
                   ' The 処理モード 99 row found still carries the earlier 実績日付, so the refused close
                   ' did not rewrite the snapshot.
                   Assert.Equal("2026/11/30", Db.Scalar("SELECT 実績日付 FROM 実績データ WHERE 処理モード = 99"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TerminalNumberIsSavedAndStockCloseSnapshotsEachItem()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 在庫数) VALUES ('P001', 'A', 0, 3), ('P002', 'B', 0, 0)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('P001', 'L01', '', 3)")
                   Dim f As FrmPro99 = Ui.Open(Of FrmPro99)()
                   f.TextBox2.Text = "2"
                   Dialogs.Answer("Yes")
                   ' Registering with the Yes answer writes the typed terminal number into
                   ' SYSTEM/TERMINAL of the INI file.
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("2", TestEnv.IniValue("SYSTEM", "TERMINAL"))
                   Dim at As TableLayoutPanelCellPosition
                   Dialogs.Answer(Sub(w As FrmWin08)
                                      ' The handler records where the date picker sits before it
                                      ' confirms the dialog.
                                      at = w.TableLayoutPanel6.GetPositionFromControl(w.DateTimePicker1)
                                      w.BtnFnc01.PerformClick()
                                  End Sub, "Yes")
                   f.BtnFnc07.PerformClick()
                   Assert.Equal("在庫確定が完了しました。", Dialogs.LastMessage)
                   ' The date sits beside its label, in the cell the shelf code takes in 棚番指定取込.
                   Assert.Equal(New TableLayoutPanelCellPosition(3, 1), at)
                   Dim rows As DataTable = Db.Rows("SELECT 物品コード, 入庫数 FROM 実績データ WHERE 処理モード = 99 ORDER BY 物品コード")
                   ' P002 has no 在庫マスタ row and 0 stock, yet it still gets a snapshot row. 入庫数
                   ' carries each item's stock, 3 and 0.
                   Assert.Equal(2, rows.Rows.Count)
                   Assert.Equal(3L, CLng(rows.Rows(0)("入庫数")))
                   Assert.Equal(0L, CLng(rows.Rows(1)("入庫数")))
               End Sub)
    End Sub

End Class
