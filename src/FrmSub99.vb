''' <summary>
''' Excel Csv 設定: for each screen that exports or imports, whether it writes or reads an Excel
''' book (0) or a Csv file (1). The lists are kept in Zaiko10.Ini under [EXP-FILE-TYPE] and
''' [IMP-FILE-TYPE], keyed by the screen.
''' </summary>
Public Class FrmSub99

    ' The INI section and key of ComboBox1 to ComboBox14, in that order.
    Private ReadOnly IniSec() As String = {"EXP-FILE-TYPE", "EXP-FILE-TYPE", "EXP-FILE-TYPE", "EXP-FILE-TYPE",
        "EXP-FILE-TYPE", "EXP-FILE-TYPE", "EXP-FILE-TYPE", "EXP-FILE-TYPE", "EXP-FILE-TYPE", "EXP-FILE-TYPE",
        "EXP-FILE-TYPE", "IMP-FILE-TYPE", "IMP-FILE-TYPE", "IMP-FILE-TYPE"}
    Private ReadOnly IniKey() As String = {"PRO21", "PRO22", "PRO23", "PRO24", "PRO25", "PRO26", "PRO27",
        "PRO98", "SUB08", "WIN02", "WIN04", "PRO08", "PRO09", "PRO97"}

    Private Function FileTypeLists() As ComboBox()
        Return New ComboBox() {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7,
                               ComboBox8, ComboBox9, ComboBox10, ComboBox11, ComboBox12, ComboBox13, ComboBox14}
    End Function

    Private Sub FrmSub99_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Dim Lists() As ComboBox = FileTypeLists()
        For i As Integer = 0 To Lists.Length - 1
            ' An empty key reads as "0" (Excel); the screens take any other number as Csv.
            If Val(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", IniSec(i), IniKey(i))) = 0 Then
                Lists(i).SelectedIndex = 0
            Else
                Lists(i).SelectedIndex = 1
            End If
        Next
        ComboBox1.Focus()
    End Sub

    Private Sub FrmSub99_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves forward, and Shift+Enter moves back.
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, e.Modifiers <> Keys.Shift, True, True, True)
        End Select
    End Sub

    Private Sub BtnFnc01_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc01.Click
        If MsgBox("設定内容を登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
            ComboBox1.Focus()
            Exit Sub
        End If

        Dim Lists() As ComboBox = FileTypeLists()
        For i As Integer = 0 To Lists.Length - 1
            putIniFileString(strAppRunPathName & "\Zaiko10.Ini", IniSec(i), IniKey(i), Lists(i).SelectedIndex.ToString())
        Next

        ' Reloads the lists, so the screen shows what was actually stored.
        Call FrmSub99_Shown(sender, e)
    End Sub

    Private Sub BtnFnc04_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc04.Click
        Me.Close()
    End Sub

End Class
