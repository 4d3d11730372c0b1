' Placeholder until the issue that writes FrmPro95 replaces it: a bare form so that the build compiles.
Public Class FrmPro95
    Inherits System.Windows.Forms.Form

End Class
