''' <summary>
''' Modeless wait form. The caller sets MainMsg, calls Show, does its work on the UI thread and then
''' calls Close, so the form paints itself as it becomes visible.
''' </summary>
Public Class MdlWaitDialog

    Public MainMsg As String

    Private Sub MdlWaitDialog_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Label1.Text = MainMsg
            ' No messages are pumped while the caller works, so paint now.
            Me.Refresh()
        End If
    End Sub

End Class
