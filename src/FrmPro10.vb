' Designer partial class for a form: the constructor builds its controls through
' InitializeComponent, and Dispose releases the designer component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPro10
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call, not during finalization, and
        ' only when designer components exist.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button6 As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents Button8 As Button

    ''' <summary>
    ''' Both references start as Nothing, so each must be assigned before use.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing
    Dim CDbPost As ClassDbCtrl = Nothing

    Dim GridDT As DataTable
    Dim GridIndexMax As Integer = 0

End Class
