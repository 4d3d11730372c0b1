''' <summary>
''' Drives the master-maintenance forms through their buttons and checks both what the forms show
''' and what the database then holds. Each test starts with TestEnv.NewRun inside Ui.Run, seeds rows
''' with Db.Exec, opens a form with Ui.Open, and types into fields or sets them. Where a button asks
''' for confirmation, Dialogs.Answer is registered before that button is clicked. Results are read
''' back through Db.Scalar, the grid, or Dialogs.LastMessage and Dialogs.Messages. The tests cover
''' shelf registration, refusal to delete a shelf that holds stock, staff settings, per-shelf stock
''' rows and duplicate refusal, supplier and destination round trips, read failures after a table is
''' dropped, and the guards on bulk delete.
''' </summary>
Public Class MasterTests

    <Fact>
    Public Sub ShelfMasterRegistersANewShelf()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' The setup delegate sets DispMode to 0 on the new form before the test types
                   ' into it.
                   Dim f As FrmPro33 = Ui.Open(Of FrmPro33)(Sub(x) x.DispMode = 0)
                   Ui.Enter(f.TextBox1, "L01")
                   f.TextBox2.Text = "第一棚"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("第一棚", Db.Scalar("SELECT 棚番名 FROM 棚番マスタ WHERE 棚番コード = 'L01'"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ShelfWithStockIsNotDeletedAndItsItemsStayListed()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' Shelf A-01 carries P001 with 5 both in the item master and in a stock row, so
                   ' deleting the shelf must be refused.
                   Db.Exec("INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('A-01', '棚A')",
                           "INSERT INTO 物品マスタ (物品コード, 物品名, 棚番コード, 管理区分, 在庫数) VALUES ('P001', 'ボルト', 'A-01', 0, 5)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('P001', 'A-01', '', 5)")
                   Dim f As FrmPro33 = Ui.Open(Of FrmPro33)(Sub(x) x.DispMode = 0)
                   Ui.Enter(f.TextBox1, "A-01")
                   ' Entering the shelf code lists the one item on that shelf before the delete is
                   ' tried.
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   ' No answer is registered before this click. The message shown is the stock
                   ' refusal, and afterwards the shelf row and its listed item are both still
                   ' there.
                   f.BtnFnc06.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("関連する在庫が存在している為、削除できません。", Dialogs.LastMessage)
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   Assert.Equal("P001", f.DataGridView1.Rows(0).Cells(0).Value)
                   Assert.Equal("ボルト", f.DataGridView1.Rows(0).Cells(1).Value)
                   Assert.Equal(3, f.DataGridView1.ColumnCount)
                   Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM 棚番マスタ WHERE 棚番コード = 'A-01'"))
               End Sub)
    End Sub

    <Fact>
    Public Sub StaffCreatedAfterViewing99999CanBeGivenSettings()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Dim f As FrmPro34 = Ui.Open(Of FrmPro34)()
                   ' For code 99999, ComboBox9 is disabled. After BtnFnc02 and a new code 00002,
                   ' it must be enabled again, so the setting chosen below can be saved as 有効9 =
                   ' 1.
                   Ui.Enter(f.TextBox1, "99999")
                   Assert.False(f.ComboBox9.Enabled)
                   f.BtnFnc02.PerformClick()
                   Ui.Enter(f.TextBox1, "00002")
                   Assert.True(f.ComboBox9.Enabled)
                   f.TextBox3.Text = "新人"
                   f.ComboBox9.SelectedIndex = 1
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal(1L, CLng(Db.Scalar("SELECT 有効9 FROM 担当者マスタ WHERE 担当者コード = '00002'")))
               End Sub)
    End Sub

    <Fact>
    Public Sub StockDataAddsAShelfRowAndRefusesTheSameShelfAgain()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' The item master total starts at 0, while stock rows on A-00 and A-02 hold 1
                   ' each, at 受入単価 8 and 3.5.
                   Db.Exec("INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('A-01', '棚A')",
                           "INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 在庫数) VALUES ('P001', 'ボルト', 0, 0)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 受入単価, 在庫数) VALUES ('P001', 'A-00', '', 8, 1), ('P001', 'A-02', '', 3.5, 1)")
                   Dim f As FrmPro32 = Ui.Open(Of FrmPro32)()
                   Ui.Enter(f.TextBox1, "P001")
                   ' Row 1 is the A-02 row, and its 受入単価 3.5 appears in column 4.
                   Assert.Equal(3.5, CDbl(f.DataGridView1.Rows(1).Cells(4).Value))
                   f.BtnFnc03.PerformClick()
                   f.TextBox6.Text = "A-01"
                   f.TextBox11.Text = "10"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   ' Adding 10 on A-01 writes a new stock row. The item total becomes 12, which is
                   ' 1 + 1 + 10 across all its stock rows rather than the old 0 plus 10.
                   Assert.Equal(10L, CLng(Db.Scalar("SELECT 在庫数 FROM 在庫マスタ WHERE 物品コード = 'P001' AND 棚番コード = 'A-01'")))
                   Assert.Equal(12L, CLng(Db.Scalar("SELECT 在庫数 FROM 物品マスタ WHERE 物品コード = 'P001'")))
                   f.BtnFnc03.PerformClick()
                   f.TextBox6.Text = "A-01"
                   f.TextBox11.Text = "5"
                   ' A second row for A-01 is refused with the already-registered message, and
                   ' 在庫マスタ stays at 3 rows.
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("指定された棚番には既に登録済みです。", Dialogs.LastMessage)
                   Assert.Equal(3L, Db.Scalar("SELECT COUNT(*) FROM 在庫マスタ"))
               End Sub)
    End Sub

    <Fact>
    Public Sub StockDataShowsAddedAndCorrectedRowsAndDeletesAnAddedLot()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' A001 has 管理区分 1, so each added row carries a lot number. The loop adds
                   ' S01/L001/30 and then S02/L002/3, confirming each one and pressing BtnFnc10
                   ' after it.
                   Db.Exec("INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('S01', '棚1'), ('S02', '棚2')",
                           "INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 在庫数) VALUES ('A001', 'ボルト', 1, 0)")
                   Dim f As FrmPro32 = Ui.Open(Of FrmPro32)()
                   Ui.Enter(f.TextBox1, "A001")
                   For Each r As String() In {New String() {"S01", "L001", "30"}, New String() {"S02", "L002", "3"}}
                       f.BtnFnc03.PerformClick()
                       f.TextBox6.Text = r(0)
                       f.TextBox10.Text = r(1)
                       f.TextBox11.Text = r(2)
                       Dialogs.Answer("Yes")
                       f.BtnFnc01.PerformClick()
                       f.BtnFnc10.PerformClick()
                   Next
                   Assert.Equal(2, f.DataGridView1.RowCount)
                   ' The line function joins columns 0, 2 and 3 (shelf, lot and quantity). CLng
                   ' turns the quantity cell into a whole number, so a row reads like "S02 L002
                   ' 3".
                   Dim line = Function(i As Integer) String.Join(" ", f.DataGridView1.Rows(i).Cells(0).Value, f.DataGridView1.Rows(i).Cells(2).Value, CLng(f.DataGridView1.Rows(i).Cells(3).Value))
                   Assert.Equal("S02 L002 3", line(1))
                   ' A correction on row 0 changes the S01 row from 30 to 8.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   f.BtnFnc04.PerformClick()
                   f.TextBox11.Text = "8"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("S01 L001 8", line(0))
                   ' Deleting row 1 removes lot L002 from 在庫マスタ. The item total of 8 then equals
                   ' the corrected S01 row alone.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(1)
                   Dialogs.Answer("Yes")
                   f.BtnFnc05.PerformClick()
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 在庫マスタ WHERE ロット番号 = 'L002'"))
                   Assert.Equal(8L, CLng(Db.Scalar("SELECT 在庫数 FROM 物品マスタ")))
               End Sub)
    End Sub

    <Fact>
    Public Sub SupplierAndDestinationMastersRegisterReadBackAndDelete()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Dim s As FrmPro35 = Ui.Open(Of FrmPro35)()
                   Ui.Enter(s.TextBox1, "S01")
                   s.TextBox2.Text = "テスト商事"
                   Dialogs.Answer("Yes")
                   s.BtnFnc01.PerformClick()
                   ' The print button opens FrmProLb, and this handler presses its BtnFnc01. The
                   ' path ends with the print-unavailable message being recorded.
                   Dialogs.Answer(Sub(w As FrmProLb) w.BtnFnc01.PerformClick())
                   s.BtnFnc09.PerformClick()
                   Assert.Contains("印刷機能は試用版では利用できません。", Dialogs.Messages)
                   ' Re-entering the code reads back the saved name and makes the delete button
                   ' available.
                   Ui.Enter(s.TextBox1, "S01")
                   Assert.Equal("テスト商事", s.TextBox2.Text)
                   Assert.True(s.BtnFnc06.Enabled)
                   Dialogs.Answer("Yes")
                   s.BtnFnc06.PerformClick()
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 仕入先マスタ"))
                   s.Dispose()

                   ' The same register, print, read-back and delete sequence runs on FrmPro36
                   ' against 出荷先マスタ.
                   Dim t As FrmPro36 = Ui.Open(Of FrmPro36)()
                   Ui.Enter(t.TextBox1, "T01")
                   t.TextBox2.Text = "東京倉庫"
                   Dialogs.Answer("Yes")
                   t.BtnFnc01.PerformClick()
                   Dialogs.Answer(Sub(w As FrmProLb) w.BtnFnc01.PerformClick())
                   t.BtnFnc09.PerformClick()
                   Assert.Contains("印刷機能は試用版では利用できません。", Dialogs.Messages)
                   Ui.Enter(t.TextBox1, "T01")
                   Assert.Equal("東京倉庫", t.TextBox2.Text)
                   Dialogs.Answer("Yes")
                   t.BtnFnc06.PerformClick()
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 出荷先マスタ"))
               End Sub)
    End Sub

    <Fact>
    Public Sub CategoryMasterWhoseReadFailedRefusesAdd()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' A database from before the category master: its table is not there yet.
                   Db.Exec("DROP TABLE カテゴリマスタ")
                   Dim f As FrmPro37 = Ui.Open(Of FrmPro37)()
                   ' The failed read at opening is reported. BtnFnc02 then refuses with the
                   ' no-search-run message instead of starting an add.
                   Assert.Equal("検索実行でエラーが発生しました。", Dialogs.LastMessage)
                   f.BtnFnc02.PerformClick()
                   Assert.Equal("検索が実行されていません。", Dialogs.LastMessage)
               End Sub)
    End Sub

    <Fact>
    Public Sub ShelfLabelPrintWhoseReadFailedSaysSo()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Dim f As FrmPro33 = Ui.Open(Of FrmPro33)(Sub(x) x.DispMode = 0)
                   ' The table is dropped after the form has opened, so the read failure comes
                   ' from the print button rather than from opening the form.
                   Db.Exec("DROP TABLE 棚番マスタ")
                   f.BtnFnc09.PerformClick()
                   Assert.Equal("読取エラーが発生しました。", Dialogs.LastMessage)
               End Sub)
    End Sub

    <Fact>
    Public Sub BulkMasterDeleteRefusesItemsWithStockAndKeepsStaff99999()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' P001 has 5 in stock on A-01. There is also staff 00001 and a 実績データ row with
                   ' 処理モード 99 for P001.
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 在庫数) VALUES ('P001', 'ボルト', 0, 5)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('P001', 'A-01', '', 5)",
                           "INSERT INTO 担当者マスタ (担当者コード, 担当者名) VALUES ('00001', '山田')",
                           "INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 入庫数) VALUES ('2026/11/30', '10:00:00', 1, 1, '2026/11/30', 99, 'P001', 5)")
                   Dim f As FrmPro96 = Ui.Open(Of FrmPro96)()
                   ' With only CheckBox1 ticked, P001's stock blocks the delete and the item row
                   ' stays.
                   f.CheckBox1.Checked = True
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("物品マスタに関連する在庫が存在するため削除できません。", Dialogs.LastMessage)
                   Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM 物品マスタ"))
                   ' With CheckBox2, 4 and 7 also ticked and the prompt confirmed, the same stock
                   ' no longer blocks. Items, stock rows and mode-99 history are all gone, and the
                   ' staff code read back is 99999.
                   f.CheckBox2.Checked = True
                   f.CheckBox4.Checked = True
                   f.CheckBox7.Checked = True
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 物品マスタ"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 在庫マスタ"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 実績データ WHERE 処理モード = 99"))
                   Assert.Equal("99999", Db.Scalar("SELECT 担当者コード FROM 担当者マスタ"))
               End Sub)
    End Sub

End Class
