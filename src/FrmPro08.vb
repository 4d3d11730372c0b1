' Placeholder until the issue that writes FrmPro08 replaces it: a bare form so that the build compiles.
Public Class FrmPro08
    Inherits System.Windows.Forms.Form

End Class
