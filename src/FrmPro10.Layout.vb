' Placeholder until the 入荷即出庫 issue writes the layout: FrmPro10.Designer.vb declares the controls
' but has no InitializeComponent.
Partial Public Class FrmPro10
    Private Sub InitializeComponent()
    End Sub
End Class
