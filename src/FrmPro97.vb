' Designer half of a Windows form, whose constructor runs InitializeComponent and whose Dispose
' releases the component container before base cleanup; it also declares two database-control
' fields and two data tables, all Nothing at construction.
Imports System.Data.SqlTypes


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private CDbCtrl As ClassDbCtrl = Nothing
    Private CDbPost As ClassDbCtrl = Nothing
    Private GridDT As DataTable
    Private SaveDT As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Skipped when disposing is False or no container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base cleanup runs in every case.
        MyBase.Dispose(disposing)
    End Sub

End Class
