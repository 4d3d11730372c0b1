' Placeholder until the issue that writes FrmPro07 replaces it: a bare form so that the build compiles.
Public Class FrmPro07
    Inherits System.Windows.Forms.Form

End Class
