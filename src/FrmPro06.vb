' Placeholder until the issue that writes FrmPro06 replaces it: a bare form so that the build compiles.
Public Class FrmPro06
    Inherits System.Windows.Forms.Form

End Class
