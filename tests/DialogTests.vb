Imports System.IO
Imports System.Reflection

Public Class DialogTests

    ''' <summary>
    ''' Each print path tested here is expected to end at this trial message.
    ''' </summary>
    Private Const Trial As String = "印刷機能は試用版では利用できません。"

    <Fact>
    Public Sub SupplierSearchFiltersByNameAndReturnsThePick()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Db.Exec("INSERT INTO 仕入先マスタ (仕入先コード, 仕入先名) VALUES ('S01', 'テスト商事')",
                           "INSERT INTO 仕入先マスタ (仕入先コード, 仕入先名) VALUES ('S02', '山田物産')")
                   Dim f As FrmPro35 = Ui.Open(Of FrmPro35)()
                   Dim listed, narrowed As Integer
                   ' FrmWin35 first lists both suppliers with its boxes empty; typing 山田 into
                   ' TextBox2 narrows the grid to S02, and BtnFnc01 takes the current row.
                   Dialogs.Answer(Sub(w As FrmWin35)
                                      listed = w.DataGridView1.Rows.Count
                                      w.TextBox2.Text = "山田"
                                      narrowed = w.DataGridView1.Rows.Count
                                      w.BtnFnc01.PerformClick()
                                  End Sub)
                   ' Button1 opens the search, and the pick lands in TextBox1 and TextBox2 of
                   ' FrmPro35.
                   f.Button1.PerformClick()
                   Assert.Equal(2, listed)
                   Assert.Equal(1, narrowed)
                   Assert.Equal("S02", f.TextBox1.Text)
                   Assert.Equal("山田物産", f.TextBox2.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DestinationSearchFiltersByNameAndReturnsThePick()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Db.Exec("INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('T01', '東京支店')",
                           "INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('T02', '大阪支店')")
                   Dim f As FrmPro36 = Ui.Open(Of FrmPro36)()
                   Dim listed, narrowed As Integer
                   ' Setting TextBox2 raises TextChanged, whose DataFind adds 出荷先名 LIKE '%大阪%' and
                   ' leaves only T02; BtnFnc01 then returns it through TokCode and TokName.
                   Dialogs.Answer(Sub(w As FrmWin36)
                                      listed = w.DataGridView1.Rows.Count
                                      w.TextBox2.Text = "大阪"
                                      narrowed = w.DataGridView1.Rows.Count
                                      w.BtnFnc01.PerformClick()
                                  End Sub)
                   f.Button1.PerformClick()
                   ' 2 rows before filtering, because Shown clears both boxes and searches with no
                   ' conditions.
                   Assert.Equal(2, listed)
                   Assert.Equal(1, narrowed)
                   Assert.Equal("T02", f.TextBox1.Text)
                   Assert.Equal("大阪支店", f.TextBox2.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub MovementReportSearchButtonsFillTheirBoxesAndCloseLeavesThem()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Db.Exec("INSERT INTO 仕入先マスタ (仕入先コード, 仕入先名) VALUES ('S01', 'テスト商事')",
                           "INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('T01', '東京支店')")
                   Dim f As FrmPro23 = Ui.Open(Of FrmPro23)()
                   ' Handlers in click order: Button3 opens the supplier search, Button4 the
                   ' destination search; each master has one row, so the current rows are S01 and
                   ' T01.
                   Dialogs.Answer(Sub(w As FrmWin35) w.BtnFnc01.PerformClick(),
                                  Sub(w As FrmWin36) w.BtnFnc01.PerformClick())
                   f.Button3.PerformClick()
                   f.Button4.PerformClick()
                   Assert.Equal("S01", f.TextBox11.Text)
                   Assert.Equal("T01", f.TextBox12.Text)
                   ' 閉じる returns nothing picked, so the boxes keep their codes.
                   Dialogs.Answer(Sub(w As FrmWin35) w.BtnFnc05.PerformClick(),
                                  Sub(w As FrmWin36) w.BtnFnc05.PerformClick())
                   ' The boxes are set to X and Y first, so an unchanged value shows that the
                   ' empty pick was ignored.
                   f.TextBox11.Text = "X"
                   f.TextBox12.Text = "Y"
                   f.Button3.PerformClick()
                   f.Button4.PerformClick()
                   Assert.Equal("X", f.TextBox11.Text)
                   Assert.Equal("Y", f.TextBox12.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExcelCsvSettingLoadsAndSavesTheIniKeys()
        Ui.Run(Sub()
                   ' The seeded INI holds only PRO97=1 under IMP-FILE-TYPE; the form is expected
                   ' to load it and keep it when saving.
                   TestEnv.NewRun("[IMP-FILE-TYPE]" & vbCrLf & "PRO97=1" & vbCrLf)
                   Dim f As FrmPro99 = Ui.Open(Of FrmPro99)()
                   Dim loaded As Integer = -1
                   ' 登録 asks first, so it is clicked after the handler returns and the Yes is queued.
                   Dialogs.Answer(Sub(w As FrmSub99)
                                      ' ComboBox14 is expected to show 1, the seeded PRO97 value.
                                      loaded = w.ComboBox14.SelectedIndex
                                      ' Index 1 in ComboBox1 is saved as PRO21=1 under
                                      ' EXP-FILE-TYPE, while PRO22, left alone, is written as 0.
                                      w.ComboBox1.SelectedIndex = 1
                                      w.BeginInvoke(New Action(Sub()
                                                                   w.BtnFnc01.PerformClick()
                                                                   w.BtnFnc04.PerformClick()
                                                               End Sub))
                                  End Sub, "Yes")
                   f.BtnFnc06.PerformClick()
                   Assert.Equal(1, loaded)
                   Assert.Equal("1", TestEnv.IniValue("EXP-FILE-TYPE", "PRO21"))
                   Assert.Equal("0", TestEnv.IniValue("EXP-FILE-TYPE", "PRO22"))
                   Assert.Equal("1", TestEnv.IniValue("IMP-FILE-TYPE", "PRO97"))
                   ' 在庫一覧表 now writes a Csv file.
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名) VALUES ('A001', 'ボルト')",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('A001', 'L01', '', 5)")
                   Dim r As FrmPro21 = Ui.Open(Of FrmPro21)()
                   ' PRO21=1 shows on 在庫一覧表 as the Csv出力 caption of BtnFnc08.
                   Assert.Equal("Csv出力", r.BtnFnc08.Text)
                   r.BtnFnc03.PerformClick()
                   Dim csv As String = Path.Combine(TestEnv.RunDir, "list.csv")
                   ' The save dialog is answered with a path under the run folder, and the file is
                   ' later read as Shift_JIS.
                   Dialogs.Answer(Dialogs.FileDialog(csv))
                   r.BtnFnc08.PerformClick()
                   Ui.Pump(200)
                   Assert.Contains("A001", File.ReadAllText(csv, System.Text.Encoding.GetEncoding("Shift_JIS")))
               End Sub)
    End Sub

    <Fact>
    Public Sub ShelfSheetAsksForALayoutAndEndsAtTheTrialMessage()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Db.Exec("INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                           "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L02', '第二棚')")
                   ' The lambda sets DispMode to 0 on the new form.
                   Dim f As FrmPro33 = Ui.Open(Of FrmPro33)(Sub(x) x.DispMode = 0)
                   Dim offered As Integer
                   ' 閉じる leaves gLabelSize 0: nothing is printed and nothing is said.
                   Dialogs.Answer(Sub(w As FrmProLb)
                                      offered = w.ListBox1.Items.Count
                                      w.BtnFnc04.PerformClick()
                                  End Sub)
                   f.BtnFnc09.PerformClick()
                   ' FrmProLb offers three layouts for this sheet, and no message of any kind
                   ' follows the refused layout.
                   Assert.Equal(3, offered)
                   Assert.Equal(0, MdlCommon.gLabelSize)
                   Assert.Empty(Dialogs.Messages)
                   ' The QR sheet is the third choice.
                   Dialogs.Answer(Sub(w As FrmProLb)
                                      w.ListBox1.SelectedIndex = 2
                                      w.BtnFnc01.PerformClick()
                                  End Sub)
                   f.BtnFnc09.PerformClick()
                   ' Index 2 sets gLabelSize to 4, and printing then stops at the trial message.
                   Assert.Equal(4, MdlCommon.gLabelSize)
                   Assert.Equal(Trial, Dialogs.Messages(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub StockListLabelsAskForRangeAndLayoutThenEndAtTheTrialMessage()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' The label settings go to Zaiko10.Ini by a backslash path, which Kernel32Ini
                   ' turns into the platform's separator; getIniFileData reloads them before the
                   ' form opens.
                   MdlCommon.putIniFileString(TestEnv.RunDir & "\Zaiko10.Ini", "LABEL", "SELECT", "1")
                   MdlCommon.putIniFileString(TestEnv.RunDir & "\Zaiko10.Ini", "LABEL", "PRINTER", "LabelPrinter")
                   MdlCommon.getIniFileData()
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名) VALUES ('A001', 'ボルト')",
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('A001', 'L01', '', 5)")
                   Dim f As FrmPro21 = Ui.Open(Of FrmPro21)()
                   f.BtnFnc03.PerformClick()
                   ' Cancelling the range ends quietly.
                   Dialogs.Answer(Sub(w As FrmWin21) w.BtnFnc04.PerformClick())
                   ' No message, so the cancelled range ends the print before any layout choice or
                   ' trial check.
                   f.BtnFnc09.PerformClick()
                   Assert.Empty(Dialogs.Messages)
                   Dim offered As Integer
                   ' Answers in order: range choice index 2 in FrmWin21, then the last of the
                   ' layouts FrmProLb offers.
                   Dialogs.Answer(Sub(w As FrmWin21)
                                      w.ListBox1.SelectedIndex = 2
                                      w.BtnFnc01.PerformClick()
                                  End Sub,
                                  Sub(w As FrmProLb)
                                      offered = w.ListBox1.Items.Count
                                      w.ListBox1.SelectedIndex = offered - 1
                                      w.BtnFnc01.PerformClick()
                                  End Sub)
                   f.BtnFnc09.PerformClick()
                   ' Ten layouts here against three on the shelf sheet; picking index 9 gives
                   ' gLabelSize 11.
                   Assert.Equal(10, offered)
                   Assert.Equal(11, MdlCommon.gLabelSize)
                   Assert.Equal(Trial, Dialogs.Messages(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub FtpMasterTextWritesEveryMasterToTheGivenFolder()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 管理区分, 仕入先コード, 受入単価, 払出単価, 棚番コード) VALUES ('A001', 'ボルト', 0, 'S01', 120, 0, 'L01')",
                           "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                           "INSERT INTO 仕入先マスタ (仕入先コード, 仕入先名) VALUES ('S01', 'テスト商事')",
                           "INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('T01', '東京支店')")
                   Dim f As FrmPro94 = Ui.Open(Of FrmPro94)()
                   Dim dir As String = Path.Combine(TestEnv.RunDir, "ftp")
                   ' The folder is typed into the InputBox, a plain modal form under Mono.
                   Dialogs.Answer(Sub(w As Form)
                                      ' The first TextBox takes the folder, and the button
                                      ' captioned OK confirms it.
                                      Dialogs.AllControls(w).OfType(Of TextBox)().First().Text = dir
                                      Dialogs.AllControls(w).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                  End Sub)
                   ' OnDoubleClick is protected, so reflection calls it to raise Label1's
                   ' DoubleClick as a real double-click would.
                   GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.Label1, New Object() {EventArgs.Empty})
                   Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                   ' The item line is fixed-width: code padded to 20, then ボルト, 6 bytes in
                   ' Shift_JIS, plus 24 spaces for a 30-byte name field, 管理区分 0, supplier padded
                   ' to 8, 受入単価 120 padded to 20 and shelf padded to 8.
                   Assert.Equal("A001".PadRight(20) & "ボルト" & Space(24) & "0" & "S01".PadRight(8) & "120".PadRight(20) & "L01".PadRight(8), File.ReadAllLines(Path.Combine(dir, "HIN_MST.ZAI"), sjis)(0))
                   ' The other masters start with the code padded to 8, so L01 is followed by five
                   ' spaces before the name.
                   Assert.StartsWith("L01     第一棚", File.ReadAllText(Path.Combine(dir, "LOC_MST.ZAI"), sjis))
                   Assert.StartsWith("S01     テスト商事", File.ReadAllText(Path.Combine(dir, "SII_MST.ZAI"), sjis))
                   Assert.StartsWith("T01     東京支店", File.ReadAllText(Path.Combine(dir, "TOK_MST.ZAI"), sjis))
                   ' SYA_MST starts with 99999 although the test inserts no staff row.
                   Assert.StartsWith("99999", File.ReadAllText(Path.Combine(dir, "SYA_MST.ZAI"), sjis))
                   Assert.Single(File.ReadAllLines(Path.Combine(dir, "DAT_SYS.ZAI"), sjis))
                   Assert.Equal("ＦＴＰ通信用マスタテキストを作成しました。", Dialogs.LastMessage)
                   ' No MdlWaitDialog may still be open once the completion message has been
                   ' shown.
                   Assert.False(Application.OpenForms.OfType(Of MdlWaitDialog)().Any())
               End Sub)
    End Sub

End Class
