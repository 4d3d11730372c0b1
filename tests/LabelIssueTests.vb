''' <summary>
''' Tests for label issuing. The first test checks MdlCommon.getMidB, which cuts text by Shift_JIS
''' byte positions. The second test drives FrmPro09 to stage, correct and delete lines in Temp発行登録,
''' checking the grid after each step. The helper line joins cells 2, 5 and 7 of a row, so each
''' staged line compares as one string.
''' </summary>
Public Class LabelIssueTests

    <Fact>
    Public Sub WarningMarkIsCutByShiftJisBytes()
        ' 物品ラベル発行 counts a staged line as printable when getMidB(Excel取込, 0, 4) = "警告".
        Assert.Equal("警告", MdlCommon.getMidB("警告:受入単価", 0, 4))
        ' Full-width characters take two bytes each, so offset 0 and length 4 yield the first two
        ' characters.
        Assert.Equal("異常", MdlCommon.getMidB("異常:「物品CD」未入力", 0, 4))
        ' ASCII characters take one byte each, and the offset is zero-based: bytes 5 to 9 of the
        ' ten-character text are "00001".
        Assert.Equal("00001", MdlCommon.getMidB("26L1500001", 5, 5))
    End Sub

    <Fact>
    Public Sub RegisteredCorrectedAndDeletedLinesShowWhatIsStaged()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 在庫数, 最低在庫数) VALUES ('A001', 'ボルト', 0, 0, 0), ('A002', 'ナット', 0, 0, 0)")
                   Dim f As FrmPro09 = Ui.Open(Of FrmPro09)()
                   For Each r As String() In {New String() {"A001", "2", "2"}, New String() {"A002", "3", "1"}}
                       f.TextBox1.Text = r(0)
                       f.TextBox4.Text = r(1)
                       f.TextBox6.Text = r(2)
                       Dialogs.Answer("Yes")
                       f.BtnFnc01.PerformClick()
                   Next
                   f.BtnFnc10.PerformClick()
                   Dim line = Function(i As Integer) String.Join(" ", f.DataGridView1.Rows(i).Cells(2).Value, CLng(f.DataGridView1.Rows(i).Cells(5).Value), CLng(f.DataGridView1.Rows(i).Cells(7).Value))
                   Assert.Equal(2, f.DataGridView1.RowCount)
                   Assert.Equal("A001 2 2", line(0))
                   Assert.Equal("A002 3 1", line(1))
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   ' BtnFnc04 loads the selected line back into the inputs. Registering again
                   ' updates that line in place: the row count stays 2 and 数量 becomes 5.
                   f.BtnFnc04.PerformClick()
                   Assert.Equal("A001", f.TextBox1.Text)
                   f.TextBox4.Text = "5"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Assert.Equal(5L, CLng(Db.Scalar("SELECT 数量 FROM Temp発行登録 WHERE 物品コード = 'A001'")))
                   Assert.Equal("A001 5 2", line(0))
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   Dialogs.Answer("Yes")
                   f.BtnFnc05.PerformClick()
                   ' Deleting the first line removes A001 only, and A002 moves up to row 0.
                   Assert.Equal(1L, CLng(Db.Scalar("SELECT COUNT(*) FROM Temp発行登録 WHERE 物品コード = 'A002'")))
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   Assert.Equal("A002 3 1", line(0))
               End Sub)
    End Sub

End Class
