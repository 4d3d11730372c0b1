''' <summary>
''' Modeless wait form. The caller sets MainMsg, calls Show, does its work on the UI thread and then
''' calls Close, so the form paints itself as it is shown.
''' </summary>
Public Class MdlWaitDialog

    Public MainMsg As String

    Private Sub MdlWaitDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = MainMsg
    End Sub

    Private Sub MdlWaitDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' No messages are pumped while the caller works, so paint now.
        Application.DoEvents()
        Me.Refresh()
        Application.DoEvents()
    End Sub

End Class
