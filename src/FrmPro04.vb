' Placeholder until the issue that writes FrmPro04 replaces it: a bare form so that the build compiles.
Public Class FrmPro04
    Inherits System.Windows.Forms.Form

End Class
