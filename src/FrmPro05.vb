' Placeholder until the issue that writes FrmPro05 replaces it: a bare form so that the build compiles.
Public Class FrmPro05
    Inherits System.Windows.Forms.Form

End Class
