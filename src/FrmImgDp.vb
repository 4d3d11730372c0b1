''' <summary>
''' Displays an image passed in by the caller. DispImage must be set before the form is shown,
''' because the Shown handler copies it into PictureBox1 at that point and falls back to no image if
''' the assignment throws. BtnFnc10 closes the form.
''' </summary>
Public Class FrmImgDp
    Public DispImage As Image                       '移送すべきイメージ

    Private Sub FrmImgDp_Load(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles MyBase.Load
    End Sub
    '＜画像の読込＞
    Private Sub FrmImgDp_Shown(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles MyBase.Shown
        Try
            Me.PictureBox1.Image = DispImage
        Catch
            Me.PictureBox1.Image = Nothing
        End Try
    End Sub
    Private Sub FrmImgDp_FormClosing(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                     Handles MyBase.FormClosing
    End Sub

    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        Me.Close()
    End Sub
End Class
