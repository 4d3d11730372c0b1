' Placeholder until the issue that writes FrmPro31 replaces it: a bare form so that the build compiles.
Public Class FrmPro31
    Inherits System.Windows.Forms.Form
    Public HinCode As String = ""
End Class
