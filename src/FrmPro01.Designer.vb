<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPro01
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPro01))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnFnc10 = New System.Windows.Forms.Button()
        Me.BtnFnc09 = New System.Windows.Forms.Button()
        Me.BtnFnc08 = New System.Windows.Forms.Button()
        Me.BtnFnc07 = New System.Windows.Forms.Button()
        Me.BtnFnc06 = New System.Windows.Forms.Button()
        Me.BtnFnc05 = New System.Windows.Forms.Button()
        Me.BtnFnc04 = New System.Windows.Forms.Button()
        Me.BtnFnc03 = New System.Windows.Forms.Button()
        Me.BtnFnc02 = New System.Windows.Forms.Button()
        Me.BtnFnc01 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnPro29 = New System.Windows.Forms.Button()
        Me.BtnPro93 = New System.Windows.Forms.Button()
        Me.BtnPro27 = New System.Windows.Forms.Button()
        Me.BtnPro04 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BtnPro96 = New System.Windows.Forms.Button()
        Me.BtnPro95 = New System.Windows.Forms.Button()
        Me.BtnPro98 = New System.Windows.Forms.Button()
        Me.BtnPro97 = New System.Windows.Forms.Button()
        Me.BtnPro99 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BtnPro36 = New System.Windows.Forms.Button()
        Me.BtnPro35 = New System.Windows.Forms.Button()
        Me.BtnPro34 = New System.Windows.Forms.Button()
        Me.BtnPro33 = New System.Windows.Forms.Button()
        Me.BtnPro32 = New System.Windows.Forms.Button()
        Me.BtnPro31 = New System.Windows.Forms.Button()
        Me.BtnPro09 = New System.Windows.Forms.Button()
        Me.BtnPro26 = New System.Windows.Forms.Button()
        Me.BtnPro23 = New System.Windows.Forms.Button()
        Me.BtnPro22 = New System.Windows.Forms.Button()
        Me.BtnPro21 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BtnPro06 = New System.Windows.Forms.Button()
        Me.BtnPro05 = New System.Windows.Forms.Button()
        Me.BtnPro07 = New System.Windows.Forms.Button()
        Me.BtnPro25 = New System.Windows.Forms.Button()
        Me.BtnPro24 = New System.Windows.Forms.Button()
        Me.BtnPro08 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnPro10 = New System.Windows.Forms.Button()
        Me.BtnPro03 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnPro02 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1018, 736)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.Silver
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 664)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1012, 69)
        Me.TableLayoutPanel4.TabIndex = 5
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.Silver
        Me.TableLayoutPanel5.ColumnCount = 10
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc10, 9, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc09, 8, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc08, 7, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc07, 6, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc06, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc05, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc04, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc03, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc02, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.BtnFnc01, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1000, 57)
        Me.TableLayoutPanel5.TabIndex = 6
        '
        'BtnFnc10
        '
        Me.BtnFnc10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc10.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc10.ForeColor = System.Drawing.Color.Red
        Me.BtnFnc10.Location = New System.Drawing.Point(903, 3)
        Me.BtnFnc10.Name = "BtnFnc10"
        Me.BtnFnc10.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc10.TabIndex = 16
        Me.BtnFnc10.Text = "終了"
        Me.BtnFnc10.UseVisualStyleBackColor = True
        '
        'BtnFnc09
        '
        Me.BtnFnc09.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc09.Enabled = False
        Me.BtnFnc09.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc09.ForeColor = System.Drawing.Color.Blue
        Me.BtnFnc09.Location = New System.Drawing.Point(803, 3)
        Me.BtnFnc09.Name = "BtnFnc09"
        Me.BtnFnc09.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc09.TabIndex = 15
        Me.BtnFnc09.Text = "ＨＴ送信"
        Me.BtnFnc09.UseVisualStyleBackColor = True
        '
        'BtnFnc08
        '
        Me.BtnFnc08.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc08.Enabled = False
        Me.BtnFnc08.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc08.ForeColor = System.Drawing.Color.Blue
        Me.BtnFnc08.Location = New System.Drawing.Point(703, 3)
        Me.BtnFnc08.Name = "BtnFnc08"
        Me.BtnFnc08.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc08.TabIndex = 14
        Me.BtnFnc08.UseVisualStyleBackColor = True
        '
        'BtnFnc07
        '
        Me.BtnFnc07.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc07.Enabled = False
        Me.BtnFnc07.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc07.ForeColor = System.Drawing.Color.Blue
        Me.BtnFnc07.Location = New System.Drawing.Point(603, 3)
        Me.BtnFnc07.Name = "BtnFnc07"
        Me.BtnFnc07.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc07.TabIndex = 13
        Me.BtnFnc07.UseVisualStyleBackColor = True
        '
        'BtnFnc06
        '
        Me.BtnFnc06.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc06.Enabled = False
        Me.BtnFnc06.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc06.ForeColor = System.Drawing.Color.Blue
        Me.BtnFnc06.Location = New System.Drawing.Point(503, 3)
        Me.BtnFnc06.Name = "BtnFnc06"
        Me.BtnFnc06.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc06.TabIndex = 12
        Me.BtnFnc06.UseVisualStyleBackColor = True
        '
        'BtnFnc05
        '
        Me.BtnFnc05.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc05.Enabled = False
        Me.BtnFnc05.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc05.ForeColor = System.Drawing.Color.Blue
        Me.BtnFnc05.Location = New System.Drawing.Point(403, 3)
        Me.BtnFnc05.Name = "BtnFnc05"
        Me.BtnFnc05.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc05.TabIndex = 11
        Me.BtnFnc05.UseVisualStyleBackColor = True
        '
        'BtnFnc04
        '
        Me.BtnFnc04.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc04.Enabled = False
        Me.BtnFnc04.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc04.ForeColor = System.Drawing.Color.Blue
        Me.BtnFnc04.Location = New System.Drawing.Point(303, 3)
        Me.BtnFnc04.Name = "BtnFnc04"
        Me.BtnFnc04.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc04.TabIndex = 10
        Me.BtnFnc04.UseVisualStyleBackColor = True
        '
        'BtnFnc03
        '
        Me.BtnFnc03.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc03.Enabled = False
        Me.BtnFnc03.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc03.ForeColor = System.Drawing.Color.Blue
        Me.BtnFnc03.Location = New System.Drawing.Point(203, 3)
        Me.BtnFnc03.Name = "BtnFnc03"
        Me.BtnFnc03.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc03.TabIndex = 9
        Me.BtnFnc03.UseVisualStyleBackColor = True
        '
        'BtnFnc02
        '
        Me.BtnFnc02.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc02.Enabled = False
        Me.BtnFnc02.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc02.ForeColor = System.Drawing.Color.Blue
        Me.BtnFnc02.Location = New System.Drawing.Point(103, 3)
        Me.BtnFnc02.Name = "BtnFnc02"
        Me.BtnFnc02.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc02.TabIndex = 8
        Me.BtnFnc02.UseVisualStyleBackColor = True
        '
        'BtnFnc01
        '
        Me.BtnFnc01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc01.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc01.ForeColor = System.Drawing.Color.Blue
        Me.BtnFnc01.Location = New System.Drawing.Point(3, 3)
        Me.BtnFnc01.Name = "BtnFnc01"
        Me.BtnFnc01.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc01.TabIndex = 7
        Me.BtnFnc01.Text = "ログアウト"
        Me.BtnFnc01.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Teal
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 75)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1012, 583)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.BackColor = System.Drawing.Color.Teal
        Me.TableLayoutPanel6.ColumnCount = 7
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.71698!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.30189!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.830189!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.30189!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.830189!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.30189!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.71698!))
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro29, 3, 26)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro93, 5, 24)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro27, 3, 24)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro04, 3, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label5, 1, 21)
        Me.TableLayoutPanel6.Controls.Add(Me.Label11, 0, 30)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro96, 5, 18)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro95, 5, 16)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro98, 5, 22)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro97, 5, 20)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro99, 5, 26)
        Me.TableLayoutPanel6.Controls.Add(Me.Label10, 5, 15)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro36, 5, 12)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro35, 5, 10)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro34, 5, 8)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro33, 5, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro32, 5, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro31, 5, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro09, 3, 28)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro26, 3, 22)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro23, 3, 20)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro22, 3, 18)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro21, 3, 16)
        Me.TableLayoutPanel6.Controls.Add(Me.Label8, 3, 15)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro06, 3, 11)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro05, 3, 9)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro07, 1, 16)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro25, 1, 26)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro24, 1, 24)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro08, 1, 22)
        Me.TableLayoutPanel6.Controls.Add(Me.Label4, 1, 15)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro10, 1, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro03, 1, 9)
        Me.TableLayoutPanel6.Controls.Add(Me.Label7, 3, 8)
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 1, 8)
        Me.TableLayoutPanel6.Controls.Add(Me.BtnPro02, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label9, 5, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label6, 3, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label2, 1, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 31
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226111!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.226112!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.224706!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.224706!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.222685!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.222886!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(1000, 571)
        Me.TableLayoutPanel6.TabIndex = 5
        '
        'BtnPro29
        '
        Me.BtnPro29.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro29.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro29.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro29.Location = New System.Drawing.Point(361, 471)
        Me.BtnPro29.Name = "BtnPro29"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro29, 2)
        Me.BtnPro29.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro29.TabIndex = 15
        Me.BtnPro29.Text = "ロケーション情報"
        Me.BtnPro29.UseVisualStyleBackColor = False
        '
        'BtnPro93
        '
        Me.BtnPro93.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro93.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro93.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro93.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro93.Location = New System.Drawing.Point(672, 435)
        Me.BtnPro93.Name = "BtnPro93"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro93, 2)
        Me.BtnPro93.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro93.TabIndex = 27
        Me.BtnPro93.Text = "データクレンジング"
        Me.BtnPro93.UseVisualStyleBackColor = False
        '
        'BtnPro27
        '
        Me.BtnPro27.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro27.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro27.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro27.Location = New System.Drawing.Point(361, 435)
        Me.BtnPro27.Name = "BtnPro27"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro27, 2)
        Me.BtnPro27.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro27.TabIndex = 14
        Me.BtnPro27.Text = "商品出納帳"
        Me.BtnPro27.UseVisualStyleBackColor = False
        '
        'BtnPro04
        '
        Me.BtnPro04.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro04.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro04.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro04.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro04.Location = New System.Drawing.Point(361, 39)
        Me.BtnPro04.Name = "BtnPro04"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro04, 2)
        Me.BtnPro04.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro04.TabIndex = 7
        Me.BtnPro04.Text = "出 荷 予 定"
        Me.BtnPro04.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Teal
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(50, 378)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(277, 18)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "＜　棚　卸　＞"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Teal
        Me.TableLayoutPanel6.SetColumnSpan(Me.Label11, 5)
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Yellow
        Me.Label11.Location = New System.Drawing.Point(3, 540)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(663, 31)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "Last Update 2022.08.08"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'BtnPro96
        '
        Me.BtnPro96.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro96.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro96.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro96.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro96.Location = New System.Drawing.Point(672, 327)
        Me.BtnPro96.Name = "BtnPro96"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro96, 2)
        Me.BtnPro96.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro96.TabIndex = 24
        Me.BtnPro96.Text = "マスタ一括削除"
        Me.BtnPro96.UseVisualStyleBackColor = False
        '
        'BtnPro95
        '
        Me.BtnPro95.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro95.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro95.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro95.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro95.Location = New System.Drawing.Point(672, 291)
        Me.BtnPro95.Name = "BtnPro95"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro95, 2)
        Me.BtnPro95.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro95.TabIndex = 23
        Me.BtnPro95.Text = "実績一括削除"
        Me.BtnPro95.UseVisualStyleBackColor = False
        '
        'BtnPro98
        '
        Me.BtnPro98.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro98.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro98.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro98.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro98.Location = New System.Drawing.Point(672, 399)
        Me.BtnPro98.Name = "BtnPro98"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro98, 2)
        Me.BtnPro98.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro98.TabIndex = 26
        Me.BtnPro98.Text = "マスタエクスポート"
        Me.BtnPro98.UseVisualStyleBackColor = False
        '
        'BtnPro97
        '
        Me.BtnPro97.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro97.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro97.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro97.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro97.Location = New System.Drawing.Point(672, 363)
        Me.BtnPro97.Name = "BtnPro97"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro97, 2)
        Me.BtnPro97.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro97.TabIndex = 25
        Me.BtnPro97.Text = "マスタインポート"
        Me.BtnPro97.UseVisualStyleBackColor = False
        '
        'BtnPro99
        '
        Me.BtnPro99.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro99.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro99.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro99.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro99.Location = New System.Drawing.Point(672, 471)
        Me.BtnPro99.Name = "BtnPro99"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro99, 2)
        Me.BtnPro99.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro99.TabIndex = 28
        Me.BtnPro99.Text = "システム設定"
        Me.BtnPro99.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Teal
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(672, 270)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(277, 18)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "＜　設　定　＞"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnPro36
        '
        Me.BtnPro36.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro36.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro36.Location = New System.Drawing.Point(672, 219)
        Me.BtnPro36.Name = "BtnPro36"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro36, 2)
        Me.BtnPro36.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro36.TabIndex = 22
        Me.BtnPro36.Text = "出荷先マスタ"
        Me.BtnPro36.UseVisualStyleBackColor = False
        '
        'BtnPro35
        '
        Me.BtnPro35.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro35.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro35.Location = New System.Drawing.Point(672, 183)
        Me.BtnPro35.Name = "BtnPro35"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro35, 2)
        Me.BtnPro35.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro35.TabIndex = 21
        Me.BtnPro35.Text = "仕入先マスタ"
        Me.BtnPro35.UseVisualStyleBackColor = False
        '
        'BtnPro34
        '
        Me.BtnPro34.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro34.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro34.Location = New System.Drawing.Point(672, 147)
        Me.BtnPro34.Name = "BtnPro34"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro34, 2)
        Me.BtnPro34.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro34.TabIndex = 20
        Me.BtnPro34.Text = "担当者マスタ"
        Me.BtnPro34.UseVisualStyleBackColor = False
        '
        'BtnPro33
        '
        Me.BtnPro33.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro33.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro33.Location = New System.Drawing.Point(672, 111)
        Me.BtnPro33.Name = "BtnPro33"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro33, 2)
        Me.BtnPro33.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro33.TabIndex = 19
        Me.BtnPro33.Text = "棚番マスタ"
        Me.BtnPro33.UseVisualStyleBackColor = False
        '
        'BtnPro32
        '
        Me.BtnPro32.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro32.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro32.Location = New System.Drawing.Point(672, 75)
        Me.BtnPro32.Name = "BtnPro32"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro32, 2)
        Me.BtnPro32.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro32.TabIndex = 18
        Me.BtnPro32.Text = "在庫データ"
        Me.BtnPro32.UseVisualStyleBackColor = False
        '
        'BtnPro31
        '
        Me.BtnPro31.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro31.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnPro31.Location = New System.Drawing.Point(672, 39)
        Me.BtnPro31.Name = "BtnPro31"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro31, 2)
        Me.BtnPro31.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro31.TabIndex = 17
        Me.BtnPro31.Text = "物品マスタ"
        Me.BtnPro31.UseVisualStyleBackColor = False
        '
        'BtnPro09
        '
        Me.BtnPro09.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro09.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro09.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro09.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro09.Location = New System.Drawing.Point(361, 507)
        Me.BtnPro09.Name = "BtnPro09"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro09, 2)
        Me.BtnPro09.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro09.TabIndex = 16
        Me.BtnPro09.Text = "物品ラベル発行"
        Me.BtnPro09.UseVisualStyleBackColor = False
        '
        'BtnPro26
        '
        Me.BtnPro26.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro26.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro26.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro26.Location = New System.Drawing.Point(361, 399)
        Me.BtnPro26.Name = "BtnPro26"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro26, 2)
        Me.BtnPro26.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro26.TabIndex = 13
        Me.BtnPro26.Text = "回転率一覧表"
        Me.BtnPro26.UseVisualStyleBackColor = False
        '
        'BtnPro23
        '
        Me.BtnPro23.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro23.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro23.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro23.Location = New System.Drawing.Point(361, 363)
        Me.BtnPro23.Name = "BtnPro23"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro23, 2)
        Me.BtnPro23.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro23.TabIndex = 12
        Me.BtnPro23.Text = "入出庫実績一覧表"
        Me.BtnPro23.UseVisualStyleBackColor = False
        '
        'BtnPro22
        '
        Me.BtnPro22.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro22.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro22.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro22.Location = New System.Drawing.Point(361, 327)
        Me.BtnPro22.Name = "BtnPro22"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro22, 2)
        Me.BtnPro22.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro22.TabIndex = 11
        Me.BtnPro22.Text = "最低在庫割れ一覧表"
        Me.BtnPro22.UseVisualStyleBackColor = False
        '
        'BtnPro21
        '
        Me.BtnPro21.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro21.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro21.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro21.Location = New System.Drawing.Point(361, 291)
        Me.BtnPro21.Name = "BtnPro21"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro21, 2)
        Me.BtnPro21.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro21.TabIndex = 10
        Me.BtnPro21.Text = "在庫一覧表"
        Me.BtnPro21.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Teal
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(361, 270)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(277, 18)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "＜　管理帳票　＞"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnPro06
        '
        Me.BtnPro06.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro06.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro06.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro06.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro06.Location = New System.Drawing.Point(361, 201)
        Me.BtnPro06.Name = "BtnPro06"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro06, 2)
        Me.BtnPro06.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro06.TabIndex = 9
        Me.BtnPro06.Text = "返 却 処 理"
        Me.BtnPro06.UseVisualStyleBackColor = False
        '
        'BtnPro05
        '
        Me.BtnPro05.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro05.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro05.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro05.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro05.Location = New System.Drawing.Point(361, 165)
        Me.BtnPro05.Name = "BtnPro05"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro05, 2)
        Me.BtnPro05.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro05.TabIndex = 8
        Me.BtnPro05.Text = "出 庫 処 理"
        Me.BtnPro05.UseVisualStyleBackColor = False
        '
        'BtnPro07
        '
        Me.BtnPro07.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro07.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro07.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro07.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro07.Location = New System.Drawing.Point(50, 291)
        Me.BtnPro07.Name = "BtnPro07"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro07, 2)
        Me.BtnPro07.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro07.TabIndex = 3
        Me.BtnPro07.Text = "移 動 処 理"
        Me.BtnPro07.UseVisualStyleBackColor = False
        '
        'BtnPro25
        '
        Me.BtnPro25.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro25.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro25.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro25.Location = New System.Drawing.Point(50, 471)
        Me.BtnPro25.Name = "BtnPro25"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro25, 2)
        Me.BtnPro25.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro25.TabIndex = 6
        Me.BtnPro25.Text = "棚卸実績一覧表"
        Me.BtnPro25.UseVisualStyleBackColor = False
        '
        'BtnPro24
        '
        Me.BtnPro24.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro24.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro24.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro24.Location = New System.Drawing.Point(50, 435)
        Me.BtnPro24.Name = "BtnPro24"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro24, 2)
        Me.BtnPro24.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro24.TabIndex = 5
        Me.BtnPro24.Text = "棚卸一覧表"
        Me.BtnPro24.UseVisualStyleBackColor = False
        '
        'BtnPro08
        '
        Me.BtnPro08.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro08.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro08.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro08.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro08.Location = New System.Drawing.Point(50, 399)
        Me.BtnPro08.Name = "BtnPro08"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro08, 2)
        Me.BtnPro08.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro08.TabIndex = 4
        Me.BtnPro08.Text = "棚 卸 処 理"
        Me.BtnPro08.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Teal
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(50, 270)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(277, 18)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "＜　移　動　＞"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnPro10
        '
        Me.BtnPro10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro10.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro10.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro10.Location = New System.Drawing.Point(50, 75)
        Me.BtnPro10.Name = "BtnPro10"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro10, 2)
        Me.BtnPro10.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro10.TabIndex = 1
        Me.BtnPro10.Text = "入荷即出庫"
        Me.BtnPro10.UseVisualStyleBackColor = False
        '
        'BtnPro03
        '
        Me.BtnPro03.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro03.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro03.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro03.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro03.Location = New System.Drawing.Point(50, 165)
        Me.BtnPro03.Name = "BtnPro03"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro03, 2)
        Me.BtnPro03.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro03.TabIndex = 2
        Me.BtnPro03.Text = "入 庫 処 理"
        Me.BtnPro03.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Teal
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(361, 144)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(277, 18)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "＜　出　庫　＞"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Teal
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(50, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(277, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "＜　入　庫　＞"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnPro02
        '
        Me.BtnPro02.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPro02.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnPro02.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPro02.ForeColor = System.Drawing.Color.Blue
        Me.BtnPro02.Location = New System.Drawing.Point(50, 39)
        Me.BtnPro02.Name = "BtnPro02"
        Me.TableLayoutPanel6.SetRowSpan(Me.BtnPro02, 2)
        Me.BtnPro02.Size = New System.Drawing.Size(277, 30)
        Me.BtnPro02.TabIndex = 0
        Me.BtnPro02.Text = "入 荷 予 定"
        Me.BtnPro02.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Teal
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(672, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(277, 18)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "＜　マスタ管理　＞"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Teal
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(361, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(277, 18)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "＜　出 　荷　＞"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Teal
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(50, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(277, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "＜　入　荷　＞"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Teal
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 294.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1012, 66)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Teal
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Orange
        Me.Label12.Location = New System.Drawing.Point(718, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(288, 60)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "棚番１０"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Teal
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(6, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(703, 60)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "在庫管理システム"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'FrmPro01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 736)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.KeyPreview = True
        Me.Name = "FrmPro01"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "棚番１０"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents BtnFnc01 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents BtnPro10 As Button
    Friend WithEvents BtnPro03 As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents BtnPro02 As Button
    Friend WithEvents BtnPro06 As Button
    Friend WithEvents BtnPro05 As Button
    Friend WithEvents BtnPro07 As Button
    Friend WithEvents BtnPro25 As Button
    Friend WithEvents BtnPro24 As Button
    Friend WithEvents BtnPro08 As Button
    Friend WithEvents BtnPro09 As Button
    Friend WithEvents BtnPro26 As Button
    Friend WithEvents BtnPro23 As Button
    Friend WithEvents BtnPro22 As Button
    Friend WithEvents BtnPro21 As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents BtnPro99 As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents BtnPro36 As Button
    Friend WithEvents BtnPro35 As Button
    Friend WithEvents BtnPro34 As Button
    Friend WithEvents BtnPro33 As Button
    Friend WithEvents BtnPro32 As Button
    Friend WithEvents BtnPro31 As Button
    Friend WithEvents BtnFnc09 As Button
    Friend WithEvents BtnFnc08 As Button
    Friend WithEvents BtnFnc07 As Button
    Friend WithEvents BtnFnc06 As Button
    Friend WithEvents BtnFnc05 As Button
    Friend WithEvents BtnFnc04 As Button
    Friend WithEvents BtnFnc03 As Button
    Friend WithEvents BtnFnc02 As Button
    Friend WithEvents BtnFnc10 As Button
    Friend WithEvents BtnPro98 As Button
    Friend WithEvents BtnPro97 As Button
    Friend WithEvents BtnPro96 As Button
    Friend WithEvents BtnPro95 As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents BtnPro04 As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents BtnPro27 As Button
    Friend WithEvents BtnPro93 As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents BtnPro29 As Button
End Class
