''' <summary>
''' Covers two screens: the plan screen FrmPro04, whose posts go to 出荷データ, and the issue screen
''' FrmPro05, whose posts go to 実績データ and lower stock. Both stage lines in a Temp table until
''' BtnFnc08 posts them. Masters seeds one item with 10 on L01. Line types destination, item and
''' quantity, then presses the register button, optionally answering the FrmWin05 stock picker. The
''' tests follow a plan through correction, take-in and consumption. They also check the refusals:
''' shortage under 在庫数扱い 1, an empty item code, and the trial's 50-plan cap.
''' </summary>
Public Class ShipmentTests

    ''' <summary>
    ''' Formatted like the stored date columns so it compares with them directly. It is computed
    ''' once for the class.
    ''' </summary>
    Private Shared ReadOnly sToday As String = Format(DateTime.Today, "yyyy/MM/dd")

    ''' <summary>A001 (全数, 払出単価 150) with 10 on shelf L01, destination C01.</summary>
    Private Shared Sub Masters()
        TestEnv.NewRun()
        ' 払出単価 150 differs from 受入単価 100, so a plan's price shows which one the screen copied.
        Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 受入単価, 払出単価, 在庫数, 棚番コード, 管理区分) VALUES ('A001', 'ボルト', 100, 150, 10, '', 0)",
                "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                "INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('C01', '東商事')",
                "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 仕入先コード, 受入単価, 在庫数, 登録日付, 入庫日付, 出庫日付, 返却日付) VALUES ('A001', 'L01', '', '', 100, 10, '2026/01/05', '2026/01/05', '', '')")
    End Sub

    ''' <summary>Fills a plan or issue line for A001 to C01 and presses 登録 (answering its confirmation).</summary>
    Private Shared Sub Line(tok As TextBox, hin As TextBox, qtyBox As TextBox, register As Button, qty As String, Optional stockPick As Action(Of FrmWin05) = Nothing)
        Ui.Enter(tok, "C01")
        Ui.Enter(hin, "A001")
        qtyBox.Text = qty
        Dialogs.Answer("Yes")
        ' Callers pass stockPick only where a FrmWin05 picker is expected; plan lines, refused
        ' lines and lines with a shelf already typed leave it Nothing.
        If stockPick IsNot Nothing Then Dialogs.Answer(stockPick)
        register.PerformClick()
        Ui.Pump(100)
    End Sub

    <Fact>
    Public Sub PlanScreenPostsAPlanAndTheListCorrectsIt()
        Ui.Run(Sub()
                   Masters()
                   Dim f As FrmPro04 = Ui.Open(Of FrmPro04)()
                   Line(f.TextBox2, f.TextBox6, f.TextBox11, f.BtnFnc01, "3")
                   ' 登録 only stages the line: one grid row and no 出荷データ yet.
                   Assert.Equal(1, f.DataGridView1.RowCount)
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 出荷データ"))
                   f.BtnFnc10.PerformClick()
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(100)
                   Dim plan As DataTable = Db.Rows("SELECT * FROM 出荷データ")
                   Assert.Equal(1, plan.Rows.Count)
                   ' Posting writes today as 出荷日付, an empty lot, the quantity 3 and the item's
                   ' 払出単価 150.
                   Assert.Equal(sToday, plan.Rows(0)("出荷日付"))
                   Assert.Equal("", plan.Rows(0)("ロット番号"))
                   Assert.Equal(3L, CLng(plan.Rows(0)("出庫数")))
                   Assert.Equal(150.0, CDbl(plan.Rows(0)("払出単価")))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp出荷登録"))
                   ' True after this post. The issue test sees False once its plan has been
                   ' consumed.
                   Assert.True(MdlCommon.getSyuDateChk())
                   ' 一覧 → 訂正 to 4 in FrmSub04, the price pasted with a thousands separator.
                   Dialogs.Answer(Sub(w As FrmWin04) w.BeginInvoke(Sub()
                                                                       w.BtnFnc04.PerformClick()
                                                                       w.Close()
                                                                   End Sub),
                                  Sub(s As FrmSub04) s.BeginInvoke(Sub()
                                                                       s.TextBox10.Text = "4"
                                                                       s.TextBox11.Text = "1,500"
                                                                       s.BtnFnc01.PerformClick()
                                                                   End Sub),
                                  "Yes")
                   f.BtnFnc07.PerformClick()
                   ' The corrected plan holds 4 and 1500, so the pasted "1,500" was accepted with
                   ' its separator dropped.
                   Assert.Equal(4L, CLng(Db.Scalar("SELECT 出庫数 FROM 出荷データ")))
                   Assert.Equal(1500.0, CDbl(Db.Scalar("SELECT 払出単価 FROM 出荷データ")))
               End Sub)
    End Sub

    <Fact>
    Public Sub IssueScreenTakesThePlanInAndPostsTheStockOut()
        Ui.Run(Sub()
                   Masters()
                   ' A single plan, S1, for 4 units on L01 dated today.
                   Db.Exec("INSERT INTO 出荷データ (出荷日付, 出荷番号, 棚番コード, 物品コード, ロット番号, 出庫数, 払出単価, 出荷先コード, 担当者コード) VALUES ('" & sToday & "', 'S1', 'L01', 'A001', '', 4, 150, 'C01', '')")
                   Dim f As FrmPro05 = Ui.Open(Of FrmPro05)()
                   f.BtnFnc10.PerformClick()
                   ' 出荷取込: tick the plan and take it in; FrmWin05 allocates it from L01 by itself.
                   Dialogs.Answer(Sub(w As FrmWin04) w.BeginInvoke(Sub()
                                                                       ' The take-in list shows just the one plan.
                                                                       Assert.Equal(1, w.DataGridView1.RowCount)
                                                                       w.DataGridView1.Rows(0).Cells(0).Value = True
                                                                       w.BtnFnc01.PerformClick()
                                                                   End Sub))
                   f.BtnFnc07.PerformClick()
                   Ui.Pump(300)
                   Dim staged As DataTable = Db.Rows("SELECT * FROM Temp出庫登録")
                   ' Taking the plan in stages one issue line for all 4 units on L01, dated today.
                   Assert.Equal(1, staged.Rows.Count)
                   Assert.Equal("L01", staged.Rows(0)("棚番コード"))
                   Assert.Equal(4L, CLng(staged.Rows(0)("出庫数")))
                   Assert.Equal(sToday, staged.Rows(0)("出庫日付"))
                   ' The plan is now wholly staged, so the list has nothing left to correct.
                   Dialogs.Answer(Sub(w As FrmWin04) w.BeginInvoke(Sub()
                                                                       w.BtnFnc04.PerformClick()
                                                                       w.Close()
                                                                   End Sub))
                   f.BtnFnc07.PerformClick()
                   Assert.Equal("訂正できるデータが存在しません。", Dialogs.LastMessage)
                   ' 印刷 → 印刷 ends at the trial message. トータル with a 出荷番号 order is refused and not saved.
                   Dialogs.Answer(Sub(s As FrmSub05) s.BeginInvoke(Sub()
                                                                       s.ComboBox3.SelectedIndex = 1
                                                                       s.ComboBox1.SelectedIndex = 0
                                                                       s.BtnFnc01.PerformClick()
                                                                       ' With ComboBox3 back at index 0, the same click
                                                                       ' passes the check and ends at the trial print
                                                                       ' message asserted below.
                                                                       s.ComboBox3.SelectedIndex = 0
                                                                       s.BtnFnc01.PerformClick()
                                                                   End Sub), "OK", "Yes")
                   f.BtnFnc09.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("印刷機能は試用版では利用できません。", Dialogs.LastMessage)
                   Assert.Equal("0", TestEnv.IniValue("PRINTER", "PIC-LIST"))
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(100)
                   Dim hist As DataTable = Db.Rows("SELECT * FROM 実績データ")
                   ' One issue row carries 出庫数 4, today's 処理日付 and the plan's 出荷番号 S1.
                   Assert.Equal(1, hist.Rows.Count)
                   Assert.Equal(2L, CLng(hist.Rows(0)("処理モード")))
                   Assert.Equal(4L, CLng(hist.Rows(0)("出庫数")))
                   Assert.Equal(sToday, hist.Rows(0)("処理日付"))
                   Assert.Equal("S1", hist.Rows(0)("出荷番号"))
                   Dim stock As DataTable = Db.Rows("SELECT * FROM 在庫マスタ WHERE 棚番コード = 'L01'")
                   ' L01 and the item total both drop from 10 to 10 − 4 = 6, and L01 takes today
                   ' as 出庫日付.
                   Assert.Equal(6L, CLng(stock.Rows(0)("在庫数")))
                   Assert.Equal(sToday, stock.Rows(0)("出庫日付"))
                   Assert.Equal(6L, CLng(Db.Scalar("SELECT 在庫数 FROM 物品マスタ WHERE 物品コード = 'A001'")))
                   ' The plan of 4 was issued in full, so its 出荷データ row is removed rather than
                   ' left at 0.
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 出荷データ"))
                   Assert.False(MdlCommon.getSyuDateChk())
                   Assert.Equal(0, f.DataGridView1.RowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub IssueLowersOnlyThePlanOfItsDateDestinationAndLot()
        Ui.Run(Sub()
                   Masters()
                   Db.Exec("INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('C02', '西商事')")
                   ' Three plans for A001: today to C01 for 5, today to C02 for 2, and a
                   ' later-dated one to C01 for 5. Only the first matches the issue line's date
                   ' and destination.
                   For Each p As String In {"'" & sToday & "', 'A001', '', 5, 'C01'", "'" & sToday & "', 'A001', '', 2, 'C02'", "'2099/01/01', 'A001', '', 5, 'C01'"}
                       Db.Exec("INSERT INTO 出荷データ (出荷日付, 物品コード, ロット番号, 出庫数, 出荷先コード) VALUES (" & p & ")")
                   Next
                   Dim f As FrmPro05 = Ui.Open(Of FrmPro05)()
                   ' A line typed by hand takes its stock in 出庫在庫指定 (FrmWin05): tick L01 and take 3.
                   Line(f.TextBox2, f.TextBox6, f.TextBox11, f.BtnFnc01, "3",
                        Sub(w As FrmWin05) w.BeginInvoke(Sub()
                                                             ' Row 0 is L01, the only stock row at this point.
                                                             w.DataGridView1.Rows(0).Cells(0).Value = True
                                                             w.BtnFnc01.PerformClick()
                                                         End Sub))
                   ' With stock on L02 too, a line of 9 may still take no more than the 7 left on L01.
                   Db.Exec("INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数, 登録日付) VALUES ('A001', 'L02', '', 5, '2026/01/06')")
                   Line(f.TextBox2, f.TextBox6, f.TextBox11, f.BtnFnc01, "9",
                        Sub(w As FrmWin05) w.BeginInvoke(Sub()
                                                             w.DataGridView1.Rows(0).Cells(0).Value = True
                                                             ' Cell 5 takes the quantity. 9 exceeds the 7 left on
                                                             ' L01 after the first line staged 3, so the picker
                                                             ' refuses it.
                                                             w.DataGridView1.Rows(0).Cells(5).Value = 9
                                                             w.BtnFnc01.PerformClick()
                                                             w.BtnFnc10.PerformClick()
                                                         End Sub))
                   Assert.Equal("在庫数以上の値が設定されています。", Dialogs.LastMessage)
                   f.BtnFnc10.PerformClick()
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(100)
                   Dim plans As DataTable = Db.Rows("SELECT 出荷日付 || '/' || 出荷先コード || '=' || 出庫数 FROM 出荷データ ORDER BY 出荷日付, 出荷先コード")
                   ' Only today's C01 plan drops, to 5 − 3 = 2. The C02 plan and the later-dated
                   ' C01 plan are unchanged, and the refused line of 9 lowered nothing.
                   Assert.Equal({sToday & "/C01=2", sToday & "/C02=2", "2099/01/01/C01=5"}, plans.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
                   ' Only the first line was posted, so L01 ends at 10 − 3 = 7.
                   Assert.Equal(7L, CLng(Db.Scalar("SELECT 在庫数 FROM 在庫マスタ")))
               End Sub)
    End Sub

    <Fact>
    Public Sub PlansDeletedInTheTakeInListAreNotTakenInOnClose()
        Ui.Run(Sub()
                   Masters()
                   Db.Exec("INSERT INTO 出荷データ (出荷日付, 物品コード, ロット番号, 出庫数, 出荷先コード) VALUES ('" & sToday & "', 'A001', '', 2, 'C01')")
                   Dim f As FrmPro05 = Ui.Open(Of FrmPro05)()
                   f.BtnFnc10.PerformClick()
                   ' Tick the plan, 削除 it, then close the list with × (not 閉じる).
                   Dialogs.Answer(Sub(w As FrmWin04) w.BeginInvoke(Sub()
                                                                       w.DataGridView1.Rows(0).Cells(0).Value = True
                                                                       w.BtnFnc05.PerformClick()
                                                                       w.Close()
                                                                   End Sub), "Yes")
                   f.BtnFnc07.PerformClick()
                   Ui.Pump(200)
                   ' The plan is gone from 出荷データ and closing the list staged nothing, so the
                   ' deleted plan was not taken in.
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 出荷データ"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp出庫登録"))
               End Sub)
    End Sub

    <Fact>
    Public Sub NegativeStockIsRefusedOnlyUnderMinusStockNone()
        Ui.Run(Sub()
                   Masters()
                   Db.Exec("UPDATE 設定データ SET 在庫数扱い = 1")
                   Dim f As FrmPro05 = Ui.Open(Of FrmPro05)()
                   ' The line asks for 20 against the 10 on hand.
                   Line(f.TextBox2, f.TextBox6, f.TextBox11, f.BtnFnc01, "20")
                   Assert.StartsWith("在庫数が不足しています。", Dialogs.LastMessage)
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp出庫登録"))
                   f.BtnFnc10.PerformClick()
                   f.Close()
                   Db.Exec("UPDATE 設定データ SET 在庫数扱い = 0")
                   f = Ui.Open(Of FrmPro05)()
                   ' With the shelf typed on the screen, no picker is passed and the whole 20 is
                   ' staged on L01.
                   Ui.Enter(f.TextBox9, "L01")
                   Line(f.TextBox2, f.TextBox6, f.TextBox11, f.BtnFnc01, "20")
                   Assert.Equal(20L, CLng(Db.Scalar("SELECT 出庫数 FROM Temp出庫登録 WHERE 棚番コード = 'L01'")))
                   f.BtnFnc10.PerformClick()
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(100)
                   ' 10 − 20 = −10 in both the shelf row and the item total.
                   Assert.Equal(-10L, CLng(Db.Scalar("SELECT 在庫数 FROM 在庫マスタ")))
                   Assert.Equal(-10L, CLng(Db.Scalar("SELECT 在庫数 FROM 物品マスタ")))
               End Sub)
    End Sub

    <Fact>
    Public Sub EmptyItemCodeIsRefusedOnBothScreens()
        Ui.Run(Sub()
                   Masters()
                   Dim plan As FrmPro04 = Ui.Open(Of FrmPro04)()
                   ' Pressed with nothing typed, the plan screen refuses before staging anything.
                   plan.BtnFnc01.PerformClick()
                   Assert.Equal("物品CDが未入力です。", Dialogs.LastMessage)
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp出荷登録"))
                   plan.BtnFnc10.PerformClick()
                   plan.Close()
                   Dim issue As FrmPro05 = Ui.Open(Of FrmPro05)()
                   ' The issue screen gives the same refusal and stages nothing either.
                   issue.BtnFnc01.PerformClick()
                   Assert.Equal("物品CDが未入力です。", Dialogs.LastMessage)
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp出庫登録"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TheFiftyFirstPlanIsRefusedByTheTrial()
        Ui.Run(Sub()
                   Masters()
                   ' Fifty plans, each with its own lot number, fill the trial cap.
                   For i As Integer = 1 To 50
                       Db.Exec("INSERT INTO 出荷データ (出荷日付, 物品コード, ロット番号, 出庫数, 出荷先コード) VALUES ('2099/01/01', 'A001', '" & i.ToString & "', 1, 'C01')")
                   Next
                   Dim f As FrmPro04 = Ui.Open(Of FrmPro04)()
                   Line(f.TextBox2, f.TextBox6, f.TextBox11, f.BtnFnc01, "1")
                   f.BtnFnc10.PerformClick()
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(100)
                   Assert.StartsWith("試用版では出荷データは50件までです。", Dialogs.LastMessage)
                   ' Nothing posts: 出荷データ stays at 50 and the staged line remains in the grid.
                   Assert.Equal(50L, Db.Scalar("SELECT COUNT(*) FROM 出荷データ"))
                   Assert.Equal(1, f.DataGridView1.RowCount)
               End Sub)
    End Sub

End Class
