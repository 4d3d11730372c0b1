Public Class ArrivalTests

    ''' <summary>物品 A001 (管理区分 1, 受入単価 100, 仕入先 S01), shelf L01; staff 99999 comes with the database.</summary>
    Private Shared Sub Masters(Optional kanri As Integer = 1)
        Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 受入単価, 払出単価, 在庫数, 棚番コード, 仕入先コード, 管理区分) VALUES ('A001', '部品A', 100, 150, 0, 'L01', 'S01', " & kanri & ")",
                "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                "INSERT INTO 仕入先マスタ (仕入先コード, 仕入先名) VALUES ('S01', '仕入先一')")
    End Sub

    Private Shared Function Lot(d As Date, serial As Integer) As String
        Return Format(d, "yy") & MdlCommon.MonthMark(d.Month) & Format(d, "dd") & serial.ToString("00000")
    End Function

    ' FrmWin02 reads its export type on Shown.
    Private Const ExpIni As String = "[EXP-FILE-TYPE]" & vbCrLf & "WIN02=1" & vbCrLf

    <Fact>
    Public Sub PlanIsPostedListedAndCorrected()
        Ui.Run(Sub()
                   TestEnv.NewRun(ExpIni)
                   Masters()
                   Dim f As FrmPro02 = Ui.Open(Of FrmPro02)()
                   f.BtnFnc03.PerformClick()
                   Ui.Enter(f.TextBox4, "A001")
                   Assert.Equal("自動割付", f.TextBox6.Text)
                   Ui.Enter(f.TextBox7, "10")
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM Temp入荷登録"))
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(100)
                   Dim r As DataRow = Db.Rows("SELECT * FROM 入荷データ").Rows.Cast(Of DataRow).Single()
                   Assert.Equal(Format(Today, "yyyy/MM/dd"), r("入荷日付"))
                   Assert.Equal(Lot(Today, 1), r("ロット番号"))
                   Assert.Equal(10D, CDec(r("入庫数")))
                   Assert.Equal(100D, CDec(r("受入単価")))
                   Assert.Equal("S01", r("仕入先コード"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp入荷登録"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 実績データ"))
                   Assert.True(MdlCommon.getNyuDateChk())
                   ' 一覧 → 訂正 in FrmSub02 to 12.
                   Dim listed As Integer = -1
                   Dialogs.Answer(Sub(w As FrmWin02)
                                      listed = w.DataGridView1.RowCount
                                      ' Clicked after this answer returns, so the next answers can run.
                                      w.BeginInvoke(Sub()
                                                        w.BtnFnc04.PerformClick()
                                                        w.Close()
                                                    End Sub)
                                  End Sub,
                                  Sub(s As FrmSub02)
                                      s.TextBox10.Text = "12"
                                      s.BeginInvoke(Sub() s.BtnFnc01.PerformClick())
                                  End Sub, "Yes")
                   f.BtnFnc07.PerformClick()
                   Assert.Equal(1, listed)
                   Assert.Equal(12D, CDec(Db.Scalar("SELECT 入庫数 FROM 入荷データ")))
               End Sub)
    End Sub

End Class
