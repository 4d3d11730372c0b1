' Placeholder until the issue that writes FrmPro02 replaces it: a bare form so that the build compiles.
Public Class FrmPro02
    Inherits System.Windows.Forms.Form

End Class
