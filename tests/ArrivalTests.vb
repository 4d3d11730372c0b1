''' <summary>
''' Drives the plan screen FrmPro02 and the receiving screen FrmPro03 by clicking their buttons and
''' typing into their boxes, then checks the tables with SQL. Each test starts with TestEnv.NewRun
''' and seeds masters through Masters or its own INSERT statements. It then answers the
''' confirmations and pop-up forms in the order the screens raise them. Plans reach 入荷データ through
''' Temp入荷登録, receipts reach 実績データ and the stock tables, and TakeIn and Lot hold the steps and lot
''' format that several tests share.
''' </summary>
Public Class ArrivalTests

    ''' <summary>物品 A001 (管理区分 1, 受入単価 100, 仕入先 S01), shelf L01; staff 99999 comes with the database.</summary>
    Private Shared Sub Masters(Optional kanri As Integer = 1)
        ' Seeds only the three masters the screens look up, with 在庫数 at 0, so every stock total
        ' the tests check comes from what they post; the test passing kanri 2 expects one lot per
        ' unit.
        Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 受入単価, 払出単価, 在庫数, 棚番コード, 仕入先コード, 管理区分) VALUES ('A001', '部品A', 100, 150, 0, 'L01', 'S01', " & kanri & ")",
                "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                "INSERT INTO 仕入先マスタ (仕入先コード, 仕入先名) VALUES ('S01', '仕入先一')")
    End Sub

    ''' <summary>
    ''' Builds the lot the screens are expected to assign: two-digit year, the month mark from
    ''' MdlCommon.MonthMark, two-digit day, then the serial padded to five digits, so serial 7 ends
    ''' in 00007.
    ''' </summary>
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
                   ' No lot is typed, so TextBox6 shows 自動割付 and the posted row later carries
                   ' Lot(Today, 1), the first serial of the day.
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
                   ' The date is compared as yyyy/MM/dd text; 受入単価 100 and 仕入先 S01 come from the
                   ' 物品マスタ row, since neither was typed.
                   Assert.Equal(Format(Today, "yyyy/MM/dd"), r("入荷日付"))
                   Assert.Equal(Lot(Today, 1), r("ロット番号"))
                   Assert.Equal(10D, CDec(r("入庫数")))
                   Assert.Equal(100D, CDec(r("受入単価")))
                   Assert.Equal("S01", r("仕入先コード"))
                   ' After 更新 the staging table is empty and no 実績データ row exists, so posting a
                   ' plan books no stock movement.
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp入荷登録"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 実績データ"))
                   Assert.True(MdlCommon.getNyuDateChk())
                   ' 一覧 → 訂正 in FrmSub02 to 12, the price pasted with a thousands separator.
                   Dim listed As Integer = -1
                   ' The answers run in order: this handler for the list FrmWin02, the next for
                   ' the correction form FrmSub02, then Yes for its confirmation.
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
                                      ' The thousands separator is accepted: 1,000 is stored as
                                      ' 1000 in 受入単価.
                                      s.TextBox11.Text = "1,000"
                                      s.BeginInvoke(Sub() s.BtnFnc01.PerformClick())
                                  End Sub, "Yes")
                   f.BtnFnc07.PerformClick()
                   Assert.Equal(1, listed)
                   Assert.Equal(12D, CDec(Db.Scalar("SELECT 入庫数 FROM 入荷データ")))
                   Assert.Equal(1000D, CDec(Db.Scalar("SELECT 受入単価 FROM 入荷データ")))
                   ' A 削除 declined, then 訂正 closed with the title-bar ×: nothing is pasted back into the list.
                   Dialogs.Answer(Sub(w As FrmWin02)
                                      w.BeginInvoke(Sub()
                                                        w.DataGridView1.Rows(0).Cells(0).Value = True
                                                        w.BtnFnc05.PerformClick()
                                                        w.BtnFnc04.PerformClick()
                                                        ' listed is reused for the row's quantity in cell 7,
                                                        ' which stays 12 because the closed correction
                                                        ' changed nothing.
                                                        listed = CInt(w.DataGridView1.Rows(0).Cells(7).Value)
                                                        w.Close()
                                                    End Sub)
                                  End Sub, "No", Sub(s As FrmSub02) s.BeginInvoke(Sub() s.Close()))
                   f.BtnFnc07.PerformClick()
                   Assert.Equal(12, listed)
               End Sub)
    End Sub

    ''' <summary>Ticks the offered plan of that lot in 入荷取込 and takes it in; returns the quantity offered.</summary>
    Private Shared Function TakeIn(f As FrmPro03, lotNo As String, Optional listed As List(Of String) = Nothing) As Integer
        ' -1 means no listed row had that lot, and the list is then left with BtnFnc10 instead of
        ' BtnFnc01; when several rows match, the last one's quantity is returned.
        Dim offered As Integer = -1
        Dialogs.Answer(Sub(w As FrmWin02)
                           For Each r As DataGridViewRow In w.DataGridView1.Rows
                               ' Cells 6 and 7 hold lot and quantity; every row is recorded as
                               ' lot:quantity, ticked or not.
                               If listed IsNot Nothing Then listed.Add(r.Cells(6).Value & ":" & r.Cells(7).Value)
                               If r.Cells(6).Value = lotNo Then
                                   r.Cells(0).Value = True
                                   offered = CInt(r.Cells(7).Value)
                               End If
                           Next
                           If offered < 0 Then w.BtnFnc10.PerformClick() Else w.BtnFnc01.PerformClick()
                       End Sub)
        f.BtnFnc07.PerformClick()
        Return offered
    End Function

    <Fact>
    Public Sub ReceivingBooksStockAndUsesUpThePlan()
        Ui.Run(Sub()
                   TestEnv.NewRun(ExpIni)
                   Masters()
                   Dim today As String = Format(Date.Today, "yyyy/MM/dd")
                   ' P1 is planned for 12 today and P2 for 4 tomorrow; H1 and H2 reach 実績データ as
                   ' 発注番号.
                   Db.Exec("INSERT INTO 入荷データ VALUES ('" & today & "', 'H1', 'L01', 'A001', 'P1', 12, 100, 'S01', '99999')",
                           "INSERT INTO 入荷データ VALUES ('" & Format(Date.Today.AddDays(1), "yyyy/MM/dd") & "', 'H2', 'L01', 'A001', 'P2', 4, 100, 'S01', '99999')")
                   Dim f As FrmPro03 = Ui.Open(Of FrmPro03)()
                   Assert.Equal(12, TakeIn(f, "P1"))
                   ' After P1 is taken in, the quantity is typed as 6, so only half of the 12
                   ' planned is received.
                   f.BtnFnc04.PerformClick()
                   Ui.Enter(f.TextBox7, "6")
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Dim j As DataRow = Db.Rows("SELECT * FROM 実績データ").Rows.Cast(Of DataRow).Single()
                   ' Every field is compared as text; the receipt is written with 処理モード 1, 入庫回数 1
                   ' and the plan's 発注番号 H1.
                   Assert.Equal({"1", today, "A001", "L01", "P1", "6", "0", "1", "0", "100", "S01", "H1"},
                                {j("処理モード"), j("処理日付"), j("物品コード"), j("棚番コード"), j("ロット番号"), j("入庫数"), j("出庫数"), j("入庫回数"), j("出庫回数"), CInt(j("受入単価")), j("仕入先コード"), j("発注番号")}.Select(Function(v) CStr(v)))
                   Assert.Equal(6L, CLng(Db.Scalar("SELECT 在庫数 FROM 在庫マスタ WHERE 物品コード = 'A001' AND 棚番コード = 'L01' AND ロット番号 = 'P1'")))
                   Assert.Equal(6L, CLng(Db.Scalar("SELECT 在庫数 FROM 物品マスタ WHERE 物品コード = 'A001'")))
                   ' The plan keeps the unreceived remainder: 12 planned minus 6 received leaves
                   ' 6.
                   Assert.Equal(6L, CLng(Db.Scalar("SELECT 入庫数 FROM 入荷データ WHERE ロット番号 = 'P1'")))
                   Assert.True(MdlCommon.getNyuDateChk())
                   ' The rest of the plan: once staged, 入荷取込 no longer offers it, and 更新 removes it.
                   Ui.Pump(1100)
                   Assert.Equal(6, TakeIn(f, "P1"))
                   Dim listed As New List(Of String)
                   ' With the remaining 6 of P1 staged, P1 is no longer offered, so only P2:4 is
                   ' listed and TakeIn returns -1.
                   Assert.Equal(-1, TakeIn(f, "P1", listed))
                   Assert.Equal({"P2:4"}, listed)
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 入荷データ WHERE ロット番号 = 'P1'"))
                   ' Posting the staged 6 gives an item total of 6 + 6 = 12 and removes the fully
                   ' received P1 plan; with only P2, dated tomorrow, left, getNyuDateChk turns
                   ' false.
                   Assert.Equal(12L, CLng(Db.Scalar("SELECT 在庫数 FROM 物品マスタ WHERE 物品コード = 'A001'")))
                   Assert.False(MdlCommon.getNyuDateChk())
               End Sub)
    End Sub

    <Fact>
    Public Sub AutoLotIsDatedSerialAndOnePerUnitForSingleItems()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Masters(kanri:=2)
                   ' A lot with serial 7 already in stock today makes the new serials continue at
                   ' 8.
                   Db.Exec("INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('A001', 'L01', '" & Lot(Date.Today, 7) & "', 1)")
                   Dim f As FrmPro03 = Ui.Open(Of FrmPro03)()
                   f.BtnFnc03.PerformClick()
                   Ui.Enter(f.TextBox2, "L01")
                   Ui.Enter(f.TextBox4, "A001")
                   Assert.Equal("自動割付", f.TextBox6.Text)
                   Ui.Enter(f.TextBox7, "3")
                   Dialogs.Answer("Yes", "Yes")
                   f.BtnFnc01.PerformClick()
                   f.BtnFnc08.PerformClick()
                   ' 管理区分 2 splits the quantity 3 into three rows of one unit each, serials 8, 9
                   ' and 10, in 実績順序 order.
                   Assert.Equal({Lot(Date.Today, 8), Lot(Date.Today, 9), Lot(Date.Today, 10)},
                                Db.Rows("SELECT ロット番号 FROM 実績データ WHERE 入庫数 = 1 ORDER BY 実績順序").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
                   ' The three new lots plus the seeded one give four 在庫マスタ rows of 1 and an item
                   ' total of 4.
                   Assert.Equal(4L, Db.Scalar("SELECT COUNT(*) FROM 在庫マスタ WHERE 在庫数 = 1"))
                   Assert.Equal(4L, CLng(Db.Scalar("SELECT 在庫数 FROM 物品マスタ")))
               End Sub)
    End Sub

    <Fact>
    Public Sub EmptyItemAndUnknownShelfAreRefusedOnBothScreens()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Masters()
                   ' Runs the same refusals on either screen: 登録 with no item, then with A001 but
                   ' shelf L99, which is not in 棚番マスタ.
                   Dim refuse = Sub(add As Button, register As Button, item As TextBox, shelf As TextBox)
                                    add.PerformClick()
                                    register.PerformClick()
                                    Assert.Equal("物品CDが未入力です。", Dialogs.LastMessage)
                                    Ui.Enter(item, "A001")
                                    Ui.Enter(shelf, "L99")
                                    register.PerformClick()
                                    Assert.Equal("棚番CDはマスタに未登録です。", Dialogs.LastMessage)
                                End Sub
                   Dim f2 As FrmPro02 = Ui.Open(Of FrmPro02)()
                   refuse(f2.BtnFnc03, f2.BtnFnc01, f2.TextBox4, f2.TextBox2)
                   Dim f3 As FrmPro03 = Ui.Open(Of FrmPro03)()
                   refuse(f3.BtnFnc03, f3.BtnFnc01, f3.TextBox4, f3.TextBox2)
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp入荷登録"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp入庫登録"))
               End Sub)
    End Sub

    <Fact>
    Public Sub FiftyFirstPlanIsRefusedByTheTrial()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Masters()
                   ' Fills 入荷データ with 50 plan rows, lots X1 to X50, so the new plan would be the
                   ' 51st.
                   For i As Integer = 1 To 50
                       Db.Exec("INSERT INTO 入荷データ (入荷日付, 物品コード, ロット番号, 入庫数) VALUES ('2020/01/01', 'A001', 'X" & i & "', 1)")
                   Next
                   Dim f As FrmPro02 = Ui.Open(Of FrmPro02)()
                   f.BtnFnc03.PerformClick()
                   Ui.Enter(f.TextBox4, "A001")
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   f.BtnFnc08.PerformClick()
                   ' The refusal comes at 更新: 入荷データ stays at 50 and the staged row is left in
                   ' Temp入荷登録.
                   Assert.StartsWith("試用版では入荷データは50件までです。", Dialogs.LastMessage)
                   Assert.Equal(50L, Db.Scalar("SELECT COUNT(*) FROM 入荷データ"))
                   Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM Temp入荷登録"))
               End Sub)
    End Sub

End Class
