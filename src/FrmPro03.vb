' Placeholder until the issue that writes FrmPro03 replaces it: a bare form so that the build compiles.
Public Class FrmPro03
    Inherits System.Windows.Forms.Form

End Class
