''' <summary>
''' Shown at every start of the trial edition: the user chooses the SQLite database file.
''' OK with SelectedDB set when confirmed; Cancel when closed.
''' </summary>
Public Class FrmDemoSelect
    ''' <summary>
    ''' Left empty unless 登録 (BtnFnc01) accepts a non-blank entry; it then holds the trimmed path.
    ''' </summary>
    Public SelectedDB As String = ""

    Private Sub FrmDemoSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The box starts with the current strDataBaseName, so confirming without browsing keeps
        ' that database.
        TextBox1.Text = strDataBaseName
    End Sub

    Private Sub FrmDemoSelect_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' True unless Shift is held, so Enter moves forward through the controls and Shift+Enter
        ' moves back.
        Dim flag As Boolean = CType(e.Modifiers <> Keys.Shift, Boolean)
        If e.KeyCode = Keys.Enter Then Me.SelectNextControl(Me.ActiveControl, flag, True, True, True)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Title = "データベース選択"
        OpenFileDialog1.Filter = "SQLite File (*.db)|*.db|すべてのファイル|*.*"
        ' With CheckFileExists off, a file name that does not exist yet can be chosen.
        OpenFileDialog1.CheckFileExists = False
        OpenFileDialog1.InitialDirectory = strAppRunPathName
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then TextBox1.Text = OpenFileDialog1.FileName
        OpenFileDialog1.Dispose()
    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        If Trim(TextBox1.Text) = "" Then
            MsgBox("データベースが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.Focus()
            Exit Sub
        End If
        SelectedDB = Trim(TextBox1.Text)
        ' DialogResult is set before Close so the caller's ShowDialog returns OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnFnc04_Click(sender As Object, e As EventArgs) Handles BtnFnc04.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
