' Placeholder until the issue that writes FrmSub99 replaces it: a bare form so that the build compiles.
Public Class FrmSub99
    Inherits System.Windows.Forms.Form

End Class
