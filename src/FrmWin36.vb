' Placeholder until the issue that writes FrmWin36 replaces it: a bare form so that the build compiles.
Public Class FrmWin36
    Inherits System.Windows.Forms.Form
    Public TokCode As String = ""
    Public TokName As String = ""
End Class
