' Placeholder until the issue that writes FrmWin21 replaces it: a bare form so that the build compiles.
Public Class FrmWin21
    Inherits System.Windows.Forms.Form
    Public PrnMode As Integer
End Class
