''' <summary>
''' Chooses which rows of 在庫一覧表 get labels. PrnMode after the dialog: 0 nothing (the caller
''' presets it), 1 the first selected row only, 2 every selected row, 3 every row of the list.
''' </summary>
Public Class FrmWin21

    Public PrnMode As Integer

    Private Sub FrmWin21_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ListBox1.SelectedIndex = 0
    End Sub

    Private Sub FrmWin21_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves forward, and Shift+Enter moves back.
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, e.Modifiers <> Keys.Shift, True, True, True)
        End Select
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListBox1.DoubleClick
        BtnFnc01_Click(sender, e)
    End Sub

    Private Sub BtnFnc01_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc01.Click
        ' The list holds the modes 1 to 3 in order.
        PrnMode = ListBox1.SelectedIndex + 1
        Me.Close()
    End Sub

    Private Sub BtnFnc04_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc04.Click
        PrnMode = 0
        Me.Close()
    End Sub

End Class
