' Placeholder until the issue that writes FrmWin35 replaces it: a bare form so that the build compiles.
Public Class FrmWin35
    Inherits System.Windows.Forms.Form
    Public SiiCode As String = ""
    Public SiiName As String = ""
End Class
