' Placeholder until the issue that writes MdlWaitDialog replaces it: a bare form so that the build compiles.
Public Class MdlWaitDialog
    Inherits System.Windows.Forms.Form
    Public MainMsg As String
End Class
