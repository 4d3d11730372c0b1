Public Class MasterTests

    <Fact>
    Public Sub ShelfMasterRegistersANewShelf()
        Ui.Run(Sub()
                   TestEnv.NewRun()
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
                   Db.Exec("INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('A-01', '棚A')",
                           "INSERT INTO 物品マスタ (物品コード, 物品名, 棚番コード, 管理区分, 在庫数) VALUES ('P001', 'ボルト', 'A-01', 0, 5)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('P001', 'A-01', '', 5)")
                   Dim f As FrmPro33 = Ui.Open(Of FrmPro33)(Sub(x) x.DispMode = 0)
                   Ui.Enter(f.TextBox1, "A-01")
                   Assert.Equal(1, f.DataGridView1.RowCount)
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

End Class
