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

End Class
