Imports System.IO

Public Class StartupTests

    <Fact>
    Public Sub StartOnEmptyFolderCreatesSchemaAndReachesMenu()
        Ui.Run(Sub()
                   TestEnv.NewFolder()
                   ' Setting the My.Forms default instance to Nothing makes the next read build a
                   ' new menu form, so the startup sequence runs again from the start.
                   Global.Zaiko10.My.MyProject.Forms.FrmPro01 = Nothing
                   Dim menu As FrmPro01 = Global.Zaiko10.My.MyProject.Forms.FrmPro01
                   ' The dialog offers Zaiko10.db by default and BtnFnc01 accepts it. "Yes" then
                   ' answers the create-tables question, which is asserted below as the first
                   ' message.
                   Dialogs.Answer(Sub(f As FrmDemoSelect)
                                      Assert.Equal("Zaiko10.db", f.TextBox1.Text)
                                      f.BtnFnc01.PerformClick()
                                  End Sub, "Yes")
                   menu.Show()
                   Ui.Pump(1500)
                   Assert.True(menu.Status)
                   Assert.Equal("在庫管理  ＜＜ 試用版 ＞＞", menu.Label1.Text)
                   Assert.Equal("基本的なテーブルが存在しません。" & vbCrLf & vbCrLf & "基本テーブルを作成しますか？", Dialogs.Messages(0))
                   ' Creating the schema also seeds the 設定データ row with システムキー 0 and the staff code
                   ' 99999.
                   Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM 設定データ WHERE システムキー = 0"))
                   Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM 担当者マスタ WHERE 担当者コード = '99999'"))
                   ' 終了 asks first; いいえ keeps the menu open, はい ends it.
                   Dialogs.Answer("No")
                   menu.BtnFnc10.PerformClick()
                   Ui.Pump(300)
                   Assert.True(menu.Visible)
                   Dialogs.Answer("Yes")
                   menu.BtnFnc10.PerformClick()
                   Ui.Pump(300)
                   ' After はい the menu is either disposed or hidden, and the database connection
                   ' is closed.
                   Assert.True(menu.IsDisposed OrElse Not menu.Visible)
                   Assert.False(ClassDatabase.isConnect())
               End Sub)
    End Sub

    <Fact>
    Public Sub CancellingDatabaseChoiceEndsStartWithoutTouchingIni()
        Ui.Run(Sub()
                   Dim dir As String = TestEnv.NewFolder()
                   Dim before As String = File.ReadAllText(Path.Combine(dir, "Zaiko10.Ini"))
                   Global.Zaiko10.My.MyProject.Forms.FrmPro01 = Nothing
                   Dim menu As FrmPro01 = Global.Zaiko10.My.MyProject.Forms.FrmPro01
                   Dialogs.Answer(Sub(f As FrmDemoSelect)
                                      ' A changed name followed by BtnFnc04 cancels, and the typed
                                      ' name must not reach the INI file.
                                      f.TextBox1.Text = "Other.db"
                                      f.BtnFnc04.PerformClick()
                                  End Sub)
                   menu.Show()
                   Ui.Pump(1000)
                   ' Status stays False, the INI file is unchanged and no database file appears in
                   ' the folder.
                   Assert.False(menu.Status)
                   Assert.Equal(before, File.ReadAllText(Path.Combine(dir, "Zaiko10.Ini")))
                   Assert.False(File.Exists(Path.Combine(dir, "Zaiko10.db")))
               End Sub)
    End Sub

    <Fact>
    Public Sub EmptyDatabaseChoiceIsRefused()
        Ui.Run(Sub()
                   TestEnv.NewFolder()
                   Dim f As FrmDemoSelect = Ui.Open(Of FrmDemoSelect)()
                   ' A single space counts as no input.
                   f.TextBox1.Text = " "
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(300)
                   Assert.Equal("データベースが未入力です。", Dialogs.LastMessage)
                   ' The dialog stays open and SelectedDB stays empty.
                   Assert.True(f.Visible)
                   Assert.Equal("", f.SelectedDB)
               End Sub)
    End Sub

    <Fact>
    Public Sub IniStandInReadsAndWritesAsTheProgramExpects()
        Ui.Run(Sub()
                   Dim dir As String = TestEnv.NewFolder()
                   Dim ini As String = dir & "\Zaiko10.Ini"
                   ' Case-insensitive section and key; value replaced in place; new key and section added.
                   Assert.Equal("1", MdlCommon.getIniFileString(ini, "system", "terminal"))
                   MdlCommon.putIniFileString(ini, "SYSTEM", "TERMINAL", "2")
                   MdlCommon.putIniFileString(ini, "EXP-FILE-TYPE", "PRO21", "1")
                   MdlCommon.putIniFileString(ini, "SYSTEM", "DEF-LOC", "A-01")
                   Assert.Equal("2", MdlCommon.getIniFileString(ini, "SYSTEM", "TERMINAL"))
                   Assert.Equal("1", MdlCommon.getIniFileString(ini, "EXP-FILE-TYPE", "PRO21"))
                   Assert.Equal("A-01", MdlCommon.getIniFileString(ini, "SYSTEM", "DEF-LOC"))
                   Assert.Equal("Zaiko10.db", MdlCommon.getIniFileString(ini, "DATABASE", "DB"))
                   ' An absent key gives the default the caller asks for.
                   Assert.Equal("0", MdlCommon.getIniFileString(ini, "IMP-FILE-TYPE", "PRO08"))
                   Dim lines As String() = File.ReadAllLines(Path.Combine(dir, "Zaiko10.Ini"))
                   ' Counting whole lines shows that the TERMINAL line was replaced and the single
                   ' [SYSTEM] header reused, with no duplicates appended.
                   Assert.Equal(1, lines.Count(Function(l) l = "TERMINAL=2"))
                   Assert.Equal(1, lines.Count(Function(l) l = "[SYSTEM]"))
                   ' A long value comes back cut to the buffer less one.
                   Dim sb As New System.Text.StringBuilder
                   MdlCommon.putIniFileString(ini, "SYSTEM", "NAME", New String("x"c, 300))
                   ' 300 characters are written. Reading into a 255-character buffer returns 254,
                   ' one slot going to the terminating null.
                   Kernel32Ini.GetPrivateProfileString("SYSTEM", "NAME", "", sb, 255, ini)
                   Assert.Equal(254, sb.Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoginAtStartEnablesOnlyTheStaffMembersJobs()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' ログイン入力扱い 1 makes startup ask for a login, and staff 00001 has only 有効1 set.
                   Db.Exec("UPDATE 設定データ SET ログイン入力扱い = 1 WHERE システムキー = 0",
                           "INSERT INTO 担当者マスタ (担当者コード, 担当者名, 担当者パスワード, 有効1, 有効2, 有効3, 有効4, 有効5, 有効6, 有効7, 有効8, 有効9) VALUES ('00001', '山田', 'pw1', 1, 0, 0, 0, 0, 0, 0, 0, 0)")
                   Global.Zaiko10.My.MyProject.Forms.FrmPro01 = Nothing
                   Dim menu As FrmPro01 = Global.Zaiko10.My.MyProject.Forms.FrmPro01
                   Dialogs.Answer(Sub(f As FrmDemoSelect) f.BtnFnc01.PerformClick(),
                                  Sub(p As FrmProPs)
                                      p.TextBox1.Text = "00001"
                                      p.TextBox2.Text = "wrong"
                                      p.BtnFnc01.PerformClick()
                                      ' A wrong password shows the mismatch message and leaves the
                                      ' login form's Status False. The same form then takes the
                                      ' correct password.
                                      Assert.Equal("指定された担当者コードのパスワードと一致しません。", Dialogs.LastMessage)
                                      Assert.False(p.Status)
                                      p.TextBox2.Text = "pw1"
                                      p.BtnFnc01.PerformClick()
                                  End Sub)
                   menu.Show()
                   Ui.Pump(1500)
                   Assert.True(menu.Status)
                   ' The accepted login sets strLoginSyaCD.
                   Assert.Equal("00001", MdlCommon.strLoginSyaCD)
                   Dim enabled As String() = {"BtnPro02", "BtnPro10"}
                   ' Of the eight buttons checked, only BtnPro02 and BtnPro10 should be enabled
                   ' for this staff member. The button name is passed as the assertion message, so
                   ' a failure names the button.
                   For Each name As String In {"BtnPro02", "BtnPro03", "BtnPro04", "BtnPro05", "BtnPro10", "BtnPro21", "BtnPro31", "BtnPro99"}
                       Dim b As Button = CType(menu.Controls.Find(name, True)(0), Button)
                       Assert.True(b.Enabled = enabled.Contains(name), name)
                   Next
                   ' ログアウト and the same login again: the menu runs its checks and closing prompt again.
                   Dialogs.Answer(Sub(p As FrmProPs)
                                      p.TextBox1.Text = "00001"
                                      p.TextBox2.Text = "pw1"
                                      p.BtnFnc01.PerformClick()
                                  End Sub)
                   ' BtnFnc01 opens the login form again, answered with the same staff code and
                   ' password.
                   menu.BtnFnc01.PerformClick()
                   Assert.True(menu.Status)
                   menu.Status = False
                   menu.Dispose()
               End Sub)
    End Sub

End Class
