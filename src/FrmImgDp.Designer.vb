<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImgDp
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnFnc10 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Dim BtnFnc09 As System.Windows.Forms.Button = New System.Windows.Forms.Button()
        Dim BtnFnc08 As System.Windows.Forms.Button = New System.Windows.Forms.Button()
        Dim BtnFnc07 As System.Windows.Forms.Button = New System.Windows.Forms.Button()
        Dim BtnFnc06 As System.Windows.Forms.Button = New System.Windows.Forms.Button()
        Dim BtnFnc05 As System.Windows.Forms.Button = New System.Windows.Forms.Button()
        Dim BtnFnc04 As System.Windows.Forms.Button = New System.Windows.Forms.Button()
        Dim BtnFnc03 As System.Windows.Forms.Button = New System.Windows.Forms.Button()
        Dim BtnFnc02 As System.Windows.Forms.Button = New System.Windows.Forms.Button()
        Dim BtnFnc01 As System.Windows.Forms.Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnFnc09
        '
        BtnFnc09.Dock = System.Windows.Forms.DockStyle.Fill
        BtnFnc09.Enabled = False
        BtnFnc09.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        BtnFnc09.ForeColor = System.Drawing.Color.Blue
        BtnFnc09.Location = New System.Drawing.Point(803, 3)
        BtnFnc09.Name = "BtnFnc09"
        BtnFnc09.Size = New System.Drawing.Size(94, 51)
        BtnFnc09.TabIndex = 22
        BtnFnc09.UseVisualStyleBackColor = True
        '
        'BtnFnc08
        '
        BtnFnc08.Dock = System.Windows.Forms.DockStyle.Fill
        BtnFnc08.Enabled = False
        BtnFnc08.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        BtnFnc08.ForeColor = System.Drawing.Color.Blue
        BtnFnc08.Location = New System.Drawing.Point(703, 3)
        BtnFnc08.Name = "BtnFnc08"
        BtnFnc08.Size = New System.Drawing.Size(94, 51)
        BtnFnc08.TabIndex = 21
        BtnFnc08.UseVisualStyleBackColor = True
        '
        'BtnFnc07
        '
        BtnFnc07.Dock = System.Windows.Forms.DockStyle.Fill
        BtnFnc07.Enabled = False
        BtnFnc07.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        BtnFnc07.ForeColor = System.Drawing.Color.Blue
        BtnFnc07.Location = New System.Drawing.Point(603, 3)
        BtnFnc07.Name = "BtnFnc07"
        BtnFnc07.Size = New System.Drawing.Size(94, 51)
        BtnFnc07.TabIndex = 20
        BtnFnc07.UseVisualStyleBackColor = True
        '
        'BtnFnc06
        '
        BtnFnc06.Dock = System.Windows.Forms.DockStyle.Fill
        BtnFnc06.Enabled = False
        BtnFnc06.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        BtnFnc06.ForeColor = System.Drawing.Color.Blue
        BtnFnc06.Location = New System.Drawing.Point(503, 3)
        BtnFnc06.Name = "BtnFnc06"
        BtnFnc06.Size = New System.Drawing.Size(94, 51)
        BtnFnc06.TabIndex = 19
        BtnFnc06.UseVisualStyleBackColor = True
        '
        'BtnFnc05
        '
        BtnFnc05.Dock = System.Windows.Forms.DockStyle.Fill
        BtnFnc05.Enabled = False
        BtnFnc05.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        BtnFnc05.ForeColor = System.Drawing.Color.Blue
        BtnFnc05.Location = New System.Drawing.Point(403, 3)
        BtnFnc05.Name = "BtnFnc05"
        BtnFnc05.Size = New System.Drawing.Size(94, 51)
        BtnFnc05.TabIndex = 18
        BtnFnc05.UseVisualStyleBackColor = True
        '
        'BtnFnc04
        '
        BtnFnc04.Dock = System.Windows.Forms.DockStyle.Fill
        BtnFnc04.Enabled = False
        BtnFnc04.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        BtnFnc04.ForeColor = System.Drawing.Color.Blue
        BtnFnc04.Location = New System.Drawing.Point(303, 3)
        BtnFnc04.Name = "BtnFnc04"
        BtnFnc04.Size = New System.Drawing.Size(94, 51)
        BtnFnc04.TabIndex = 17
        BtnFnc04.UseVisualStyleBackColor = True
        '
        'BtnFnc03
        '
        BtnFnc03.Dock = System.Windows.Forms.DockStyle.Fill
        BtnFnc03.Enabled = False
        BtnFnc03.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        BtnFnc03.ForeColor = System.Drawing.Color.Blue
        BtnFnc03.Location = New System.Drawing.Point(203, 3)
        BtnFnc03.Name = "BtnFnc03"
        BtnFnc03.Size = New System.Drawing.Size(94, 51)
        BtnFnc03.TabIndex = 16
        BtnFnc03.UseVisualStyleBackColor = True
        '
        'BtnFnc02
        '
        BtnFnc02.Dock = System.Windows.Forms.DockStyle.Fill
        BtnFnc02.Enabled = False
        BtnFnc02.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        BtnFnc02.ForeColor = System.Drawing.Color.Blue
        BtnFnc02.Location = New System.Drawing.Point(103, 3)
        BtnFnc02.Name = "BtnFnc02"
        BtnFnc02.Size = New System.Drawing.Size(94, 51)
        BtnFnc02.TabIndex = 15
        BtnFnc02.UseVisualStyleBackColor = True
        '
        'BtnFnc01
        '
        BtnFnc01.Dock = System.Windows.Forms.DockStyle.Fill
        BtnFnc01.Enabled = False
        BtnFnc01.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        BtnFnc01.ForeColor = System.Drawing.Color.Blue
        BtnFnc01.Location = New System.Drawing.Point(3, 3)
        BtnFnc01.Name = "BtnFnc01"
        BtnFnc01.Size = New System.Drawing.Size(94, 51)
        BtnFnc01.TabIndex = 14
        BtnFnc01.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1018, 736)
        Me.TableLayoutPanel1.TabIndex = 5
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
        Me.TableLayoutPanel5.Controls.Add(BtnFnc09, 8, 0)
        Me.TableLayoutPanel5.Controls.Add(BtnFnc08, 7, 0)
        Me.TableLayoutPanel5.Controls.Add(BtnFnc07, 6, 0)
        Me.TableLayoutPanel5.Controls.Add(BtnFnc06, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(BtnFnc05, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(BtnFnc04, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(BtnFnc03, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(BtnFnc02, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(BtnFnc01, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1000, 57)
        Me.TableLayoutPanel5.TabIndex = 7
        '
        'BtnFnc10
        '
        Me.BtnFnc10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnFnc10.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnFnc10.ForeColor = System.Drawing.Color.Red
        Me.BtnFnc10.Location = New System.Drawing.Point(903, 3)
        Me.BtnFnc10.Name = "BtnFnc10"
        Me.BtnFnc10.Size = New System.Drawing.Size(94, 51)
        Me.BtnFnc10.TabIndex = 23
        Me.BtnFnc10.Text = "閉じる"
        Me.BtnFnc10.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1012, 655)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1000, 643)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'FrmImgDp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 736)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmImgDp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "棚番１０"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnFnc10 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
