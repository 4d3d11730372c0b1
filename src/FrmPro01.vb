' Main menu form of the inventory program: it runs the startup sequence, launches each function
' screen, and keeps alert colours on three buttons up to date. Shown reads the ini file,
' optionally lets the user pick a demo database, loads system data, shows the version and runs the
' login dialog; only then is Status set True. Status gates two things: the exit confirmation in
' FormClosing and the refresh in Timer1_Tick. Every screen button first calls CheckDBConnect, then
' opens its form modally, hiding this menu meanwhile unless gHide is set. Window maximization is
' written back to the ini file on every resize.
Imports System.IO

Public Class FrmPro01
    ''' <summary>
    ''' Stays False until Shown finishes startup and while BtnFnc01 re-runs login, so early exits
    ''' skip the exit prompt and timer ticks do nothing during those phases.
    ''' </summary>
    Public Status As Boolean = False

    Public ReadOnly Property AxCrDraw1 As AxCoReports.AxCrDraw
        Get
            Return Nothing
        End Get
    End Property

    Private Sub FrmPro01_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These globals must be set before any ini access; Resize uses an empty strAppRunPathName
        ' to know the path is not ready yet.
        strAppRunPathName = Directory.GetCurrentDirectory
        strDisktopPathName = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
    End Sub

    ''' <summary>
    ''' The order matters: ini settings first, then the database choice (demo mode only), then
    ''' system data, then login. Each later step relies on the state the earlier ones set up. Any
    ''' failure exits while Status is still False, so no confirmation prompt appears.
    ''' </summary>
    Private Sub FrmPro01_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' ini file check  FOR 試用版
        If getIniFileData() = False Then
            ' Application.Exit raises FormClosing, but Status is still False here, so the app
            ' closes without asking.
            Application.Exit()
            Exit Sub
        End If

        ' In demo mode the user picks a database. Cancel quits; otherwise the choice is saved
        ' under DATABASE/DB in the ini file and also placed in strDataBaseName for this session.
        If gDemoMode = 1 Then
            Dim frmConnect As New FrmDemoSelect
            Dim res As DialogResult
            res = frmConnect.ShowDialog()
            If res = DialogResult.Cancel Then
                Application.Exit()
                Exit Sub
            End If
            putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "DATABASE", "DB", frmConnect.SelectedDB)
            strDataBaseName = frmConnect.SelectedDB
            frmConnect.Dispose()
        End If

        ' System Data Load
        Dim sysData As Collection = Nothing
        If getSysDataInfo(sysData) = False Then
            Application.Exit()
            Exit Sub
        End If

        ' Display Version
        Dim dispVer As String = "Version "
        dispVer &= String.Format("{0:0}.", My.Application.Info.Version.Major)
        dispVer &= String.Format("{0:0}.", My.Application.Info.Version.Minor)
        dispVer &= String.Format("{0:0} ", My.Application.Info.Version.Build)
        dispVer &= " "
        Label11.Text = dispVer & Label11.Text

        ' With login enabled the password dialog must succeed, or the database is disconnected
        ' before exiting. With login disabled, the re-login button is greyed out and its caption
        ' cleared.
        If gLoginOnOff = 1 Then
            Dim frmPsPs As New FrmProPs
            frmPsPs.ShowDialog()
            If frmPsPs.Status = False Then
                Call ClassDatabase.DisConnectAll()      'データベース切断
                Application.Exit()
                Exit Sub
            End If
            frmPsPs.Dispose()
        Else
            BtnFnc01.Enabled = False
            BtnFnc01.Text = ""
        End If
        Status = True

        ' Maximizing here fires Resize, which writes the same MaxSize value back to the ini file.
        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Called directly for the first refresh. Because the handler ends by setting
        ' Timer1.Enabled = True, this call also leaves the timer running, whatever its designer
        ' setting.
        Call Timer1_Tick(sender, e)
    End Sub

    ''' <summary>
    ''' Only a fully started session asks for confirmation and disconnects the database. Answering
    ''' anything but Yes cancels the close and leaves the form open.
    ''' </summary>
    Private Sub FrmPro01_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Status = True Then
            If MsgBox("「棚番１０ 在庫管理システム」を終了します。" + vbCrLf + vbCrLf + "よろしいですか？", vbQuestion + vbYesNo, "確認") <> vbYes Then
                e.Cancel = True
                Exit Sub
            End If
            Call ClassDatabase.DisConnectAll()      'データベース切断
        End If
    End Sub

    Private Sub FrmPro01_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Resize can fire while the form is still being built, before Load has set the path;
        ' returning here avoids writing an ini file with no folder.
        If strAppRunPathName = "" Then Exit Sub
        If Me.WindowState = FormWindowState.Maximized Then
            ' Keeps the global and the ini SYSTEM/MaxSize entry in step, so Shown and
            ' Button99_Click can restore this state later.
            gMaxSize = 1
            putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "SYSTEM", "MaxSize", "1")
        Else
            gMaxSize = 0
            putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "SYSTEM", "MaxSize", "0")
        End If
    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        ' Setting Status to False stops timer refreshes while the login dialog is modal, and lets
        ' a failed login or connection exit without the confirmation prompt.
        Status = False
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub

        Dim frmPsPs As New FrmProPs
        frmPsPs.ShowDialog()
        If frmPsPs.Status = False Then
            Application.Exit()
            Exit Sub
        End If
        frmPsPs.Dispose()
        Status = True
    End Sub

    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click
        MsgBox("HT送信機能は試用版では利用できません。", vbInformation, "試用版")
    End Sub

    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pattern shared by the screen buttons: ensure a connection (quitting if it cannot be made),
    ''' hide the menu unless gHide, show the screen modally, dispose it, then show the menu again.
    ''' </summary>
    Private Sub BtnPro02_Click(sender As Object, e As EventArgs) Handles BtnPro02.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro02
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
        ' The screen may have changed stock or date data, so the alert colours are recomputed at
        ' once instead of waiting for the next timer tick.
        Call Timer1_Tick(sender, e)
    End Sub

    Private Sub BtnPro03_Click(sender As Object, e As EventArgs) Handles BtnPro03.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro03
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
        Call Timer1_Tick(sender, e)
    End Sub

    Private Sub BtnPro04_Click(sender As Object, e As EventArgs) Handles BtnPro04.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro04
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
        Call Timer1_Tick(sender, e)
    End Sub

    Private Sub BtnPro05_Click(sender As Object, e As EventArgs) Handles BtnPro05.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro05
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
        Call Timer1_Tick(sender, e)
    End Sub

    Private Sub BtnPro06_Click(sender As Object, e As EventArgs) Handles BtnPro06.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro06
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
        Call Timer1_Tick(sender, e)
    End Sub

    ''' <summary>
    ''' Unlike the buttons above, this one and the later screen buttons do not refresh the alert
    ''' colours on return.
    ''' </summary>
    Private Sub BtnPro07_Click(sender As Object, e As EventArgs) Handles BtnPro07.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro07
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro08_Click(sender As Object, e As EventArgs) Handles BtnPro08.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro08
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro09_Click(sender As Object, e As EventArgs) Handles BtnPro09.Click
        ' Both settings are checked before any database work. A zero label selection or a blank
        ' PRINTER entry under LABEL stops here with a warning, and the screen is not opened.
        If gLabelSelect = 0 Then
            MsgBox("ラベル書式が選択されていません。", vbExclamation, "警告")
            Exit Sub
        End If
        If Trim(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")) = "" Then
            MsgBox("ラベルプリンタが選択されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro09
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro10_Click(sender As Object, e As EventArgs) Handles BtnPro10.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro10
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
        Call Timer1_Tick(sender, e)
    End Sub

    Private Sub BtnPro21_Click(sender As Object, e As EventArgs) Handles BtnPro21.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro21
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro22_Click(sender As Object, e As EventArgs) Handles BtnPro22.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro22
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro23_Click(sender As Object, e As EventArgs) Handles BtnPro23.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro23
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro24_Click(sender As Object, e As EventArgs) Handles BtnPro24.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro24
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro25_Click(sender As Object, e As EventArgs) Handles BtnPro25.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro25
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro26_Click(sender As Object, e As EventArgs) Handles BtnPro26.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro26
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro27_Click(sender As Object, e As EventArgs) Handles BtnPro27.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro27
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro29_Click(sender As Object, e As EventArgs) Handles BtnPro29.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro29
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro31_Click(sender As Object, e As EventArgs) Handles BtnPro31.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro31
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro32_Click(sender As Object, e As EventArgs) Handles BtnPro32.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro32
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro33_Click(sender As Object, e As EventArgs) Handles BtnPro33.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro33
        ' DispMode is set before ShowDialog so the screen starts in mode 0.
        frm.DispMode = 0
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro34_Click(sender As Object, e As EventArgs) Handles BtnPro34.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro34
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro35_Click(sender As Object, e As EventArgs) Handles BtnPro35.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro35
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro36_Click(sender As Object, e As EventArgs) Handles BtnPro36.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro36
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro93_Click(sender As Object, e As EventArgs) Handles BtnPro93.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub

        ' When startup skipped login (gLoginOnOff 0), this screen still asks for a password. A
        ' failed or cancelled dialog returns without hiding the menu or opening the screen.
        If gLoginOnOff = 0 Then
            Dim frmPS As New FrmProPs
            frmPS.ShowDialog()
            If frmPS.Status = False Then Exit Sub
            frmPS.Dispose()
        End If

        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro93
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro95_Click(sender As Object, e As EventArgs) Handles BtnPro95.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub
        ' Same password gate as BtnPro93, but this screen opens without hiding the menu.
        If gLoginOnOff = 0 Then
            Dim frmPS As New FrmProPs
            frmPS.ShowDialog()
            If frmPS.Status = False Then Exit Sub
            frmPS.Dispose()
        End If

        Dim frm As New FrmPro95
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub BtnPro96_Click(sender As Object, e As EventArgs) Handles BtnPro96.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub

        ' Same password gate; the menu also stays visible while this screen is open.
        If gLoginOnOff = 0 Then
            Dim frmPS As New FrmProPs
            frmPS.ShowDialog()
            If frmPS.Status = False Then Exit Sub
            frmPS.Dispose()
        End If

        Dim frm As New FrmPro96
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub BtnPro97_Click(sender As Object, e As EventArgs) Handles BtnPro97.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub

        ' Same password gate as BtnPro93, followed by the usual hide and show around the modal
        ' screen.
        If gLoginOnOff = 0 Then
            Dim frmPS As New FrmProPs
            frmPS.ShowDialog()
            If frmPS.Status = False Then Exit Sub
            frmPS.Dispose()
        End If

        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro97
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub BtnPro98_Click(sender As Object, e As EventArgs) Handles BtnPro98.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub

        ' Same password gate as BtnPro93 before hiding the menu and opening the screen.
        If gLoginOnOff = 0 Then
            Dim frmPS As New FrmProPs
            frmPS.ShowDialog()
            If frmPS.Status = False Then Exit Sub
            frmPS.Dispose()
        End If

        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro98
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()
    End Sub

    Private Sub Button99_Click(sender As Object, e As EventArgs) Handles BtnPro99.Click
        If CheckDBConnect() = False Then Application.Exit() : Exit Sub

        ' Same password gate as BtnPro93 before the screen opens.
        If gLoginOnOff = 0 Then
            Dim frmPS As New FrmProPs
            frmPS.ShowDialog()
            If frmPS.Status = False Then Exit Sub
            frmPS.Dispose()
        End If

        If gHide = False Then Me.Hide()

        Dim frm As New FrmPro99
        frm.ShowDialog()
        frm.Dispose()
        If gHide = False Then Me.Show()

        ' After this screen closes, the window state is reapplied from the current gMaxSize value.
        ' That triggers Resize, which writes the matching MaxSize to the ini file.
        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

    End Sub

    ''' <summary>
    ''' Returns True when a connection already exists or ConnectAll(1) returns 0. Any nonzero result
    ''' shows an error and returns False, and every caller then exits the application. The DoEvents
    ''' calls let pending window messages run before and after the blocking connect.
    ''' </summary>
    Private Function CheckDBConnect() As Boolean
        CheckDBConnect = True
        If ClassDatabase.isConnect() = False Then
            Application.DoEvents()
            If ClassDatabase.ConnectAll(1) <> 0 Then
                Application.DoEvents()
                MsgBox("データベース接続に失敗しました。", vbCritical, "異常")
                CheckDBConnect = False
                Exit Function
            End If
            Application.DoEvents()
        End If
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Ticks during startup or re-login are ignored, so the database checks only run after a
        ' successful login.
        If Status = False Then Exit Sub

        ' The timer is paused while the three checks run and restarted at the end, so a slow check
        ' cannot overlap the next tick.
        Timer1.Enabled = False
        ' Each check turns its button white-on-red when it returns True and back to blue on
        ' WhiteSmoke otherwise: arrivals on BtnPro02, shipments on BtnPro04, minimum stock on
        ' BtnPro22.
        If getNyuDateChk() Then
            BtnPro02.ForeColor = Color.White
            BtnPro02.BackColor = Color.Red
        Else
            BtnPro02.ForeColor = Color.Blue
            BtnPro02.BackColor = Color.WhiteSmoke
        End If
        If getSyuDateChk() Then
            BtnPro04.ForeColor = Color.White
            BtnPro04.BackColor = Color.Red
        Else
            BtnPro04.ForeColor = Color.Blue
            BtnPro04.BackColor = Color.WhiteSmoke
        End If

        If getMinZaikoChk() Then
            BtnPro22.ForeColor = Color.White
            BtnPro22.BackColor = Color.Red
        Else
            ' The trial caption and the header colour reset happen only in the branch where the
            ' minimum-stock check finds nothing.
            If gDemoMode = 0 Then
                Label1.Text = "在庫管理  ＜＜ 試用版 ＞＞"
            End If
            ' If the header label is still red, the ini settings are read again and both the panel
            ' and the label return to teal.
            If Label1.BackColor = Color.Red Then
                getIniFileData()
                TableLayoutPanel2.BackColor = Color.Teal
                Label1.BackColor = Color.Teal
            End If
            BtnPro22.ForeColor = Color.Blue
            BtnPro22.BackColor = Color.WhiteSmoke
        End If

        Timer1.Enabled = True
    End Sub
End Class
