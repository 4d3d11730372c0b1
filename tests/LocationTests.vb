Imports System.Reflection

Public Class LocationTests

    <Fact>
    Public Sub ShelvesListWithTheirUseAndAUsedShelfOpensReadOnly()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' 棚番区分 is set to 1 in the 設定データ row whose システムキー is 0. L01 holds item P001 with
                   ' 5 in stock and L02 holds nothing, so the first search lists both shelves: L01
                   ' as in use with stock, L02 as free with no item registered.
                   Db.Exec("UPDATE 設定データ SET 棚番区分 = 1 WHERE システムキー = 0",
                           "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '棚1'), ('L02', '棚2')",
                           "INSERT INTO 物品マスタ (物品コード, 物品名, 型式, 棚番コード, 管理区分, 在庫数) VALUES ('P001', 'ボルト', '', 'L01', 0, 5)",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('P001', 'L01', '', 5)")
                   Dim f As FrmPro29 = Ui.Open(Of FrmPro29)()
                   f.BtnFnc03.PerformClick()
                   Assert.Equal(2, f.DataGridView1.RowCount)
                   Assert.Equal("使用（在庫あり）", f.DataGridView1.Rows(0).Cells(3).Value)
                   Assert.Equal("空き（物品未登録）", f.DataGridView1.Rows(1).Cells(3).Value)
                   ' Selecting index 1 narrows the search to free shelves, so only L02 remains.
                   f.ComboBox1.SelectedIndex = 1
                   f.BtnFnc03.PerformClick()
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   Assert.Equal("L02", f.DataGridView1.Rows(0).Cells(0).Value)

                   f.ComboBox1.SelectedIndex = 0
                   f.BtnFnc03.PerformClick()
                   Dim seen As String = Nothing
                   ' The handler joins the FrmPro33 fields with "|". One assertion can then check
                   ' the code, the name, the read-only state of the name box, the disabled
                   ' register button and the number of related rows.
                   Dialogs.Answer(Sub(w As FrmPro33)
                                      seen = w.TextBox1.Text & "|" & w.TextBox2.Text & "|" & w.TextBox2.ReadOnly & "|" & w.BtnFnc01.Enabled & "|" & w.DataGridView1.RowCount
                                      w.Close()
                                  End Sub)
                   ' OnCellClick is protected on DataGridView, so reflection is used to raise a
                   ' click on column 3 of row 0, the use cell of L01.
                   Dim onClick As MethodInfo = GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic)
                   onClick.Invoke(f.DataGridView1, New Object() {New DataGridViewCellEventArgs(3, 0)})
                   Assert.Equal("L01|棚1|True|False|1", seen)

                   ' Free locations: a shelf whose stock rows total 0 is empty too.
                   Db.Exec("UPDATE 設定データ SET 棚番区分 = 0 WHERE システムキー = 0", "UPDATE 在庫マスタ SET 在庫数 = 0")
                   Dim free As FrmPro29 = Ui.Open(Of FrmPro29)()
                   ' With 棚番区分 0 and every stock quantity set to 0, the free filter lists both
                   ' shelves, because a zero total does not count as use.
                   free.ComboBox1.SelectedIndex = 1
                   free.BtnFnc03.PerformClick()
                   Assert.Equal(2, free.DataGridView1.RowCount)
               End Sub)
    End Sub

End Class
