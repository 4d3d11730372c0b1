' Placeholder until the issue that writes FrmProLb replaces it: a bare form so that the build compiles.
Public Class FrmProLb
    Inherits System.Windows.Forms.Form
    Public LabelType As Integer
End Class
