Partial Public Class FrmPro10

    ''' <summary>
    ''' Builds the 入荷即出庫 screen like the other entry screens: title Label1, the receipt header
    ''' (TableLayoutPanel7), the issue-line panel (TableLayoutPanel8, disabled until 追加 or 訂正),
    ''' the grid, and the BtnFnc01-10 bar. The grid gets its columns from GridDT (DataRead).
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim uiFont = Function(size As Single) New System.Drawing.Font("MS UI Gothic", size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Dim boxFont As New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Dim gridFont As New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))

        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.BtnFnc01 = New System.Windows.Forms.Button() : Me.BtnFnc02 = New System.Windows.Forms.Button()
        Me.BtnFnc03 = New System.Windows.Forms.Button() : Me.BtnFnc04 = New System.Windows.Forms.Button()
        Me.BtnFnc05 = New System.Windows.Forms.Button() : Me.BtnFnc06 = New System.Windows.Forms.Button()
        Me.BtnFnc07 = New System.Windows.Forms.Button() : Me.BtnFnc08 = New System.Windows.Forms.Button()
        Me.BtnFnc09 = New System.Windows.Forms.Button() : Me.BtnFnc10 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button() : Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button() : Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button() : Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button() : Me.Button8 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label() : Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label() : Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label() : Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label() : Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label() : Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label() : Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label() : Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label() : Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label() : Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox() : Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox() : Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox() : Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox() : Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox() : Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox() : Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox() : Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox() : Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()

        ' Table panels: frame(name, back colour, border, columns, rows); a size below 0 is Percent,
        ' 0 is AutoSize, above 0 is Absolute.
        Dim frame = Sub(p As TableLayoutPanel, name As String, back As System.Drawing.Color, border As TableLayoutPanelCellBorderStyle, cols As Single(), rows As Single())
                        p.Name = name
                        p.BackColor = back
                        p.CellBorderStyle = border
                        p.Dock = System.Windows.Forms.DockStyle.Fill
                        p.ColumnCount = cols.Length
                        For Each c As Single In cols
                            p.ColumnStyles.Add(If(c < 0, New ColumnStyle(SizeType.Percent, -c), If(c = 0, New ColumnStyle(), New ColumnStyle(SizeType.Absolute, c))))
                        Next
                        p.RowCount = rows.Length
                        For Each r As Single In rows
                            p.RowStyles.Add(If(r < 0, New RowStyle(SizeType.Percent, -r), If(r = 0, New RowStyle(), New RowStyle(SizeType.Absolute, r))))
                        Next
                    End Sub
        Dim fieldCols As Single() = {90.0!, 190.0!, 60.0!, 64.0!, 90.0!, 280.0!, 90.0!, 0.0!}
        frame(Me.TableLayoutPanel1, "TableLayoutPanel1", System.Drawing.SystemColors.Control, TableLayoutPanelCellBorderStyle.None, {-100.0!}, {72.0!, -100.0!, 75.0!})
        frame(Me.TableLayoutPanel2, "TableLayoutPanel2", System.Drawing.Color.Blue, TableLayoutPanelCellBorderStyle.OutsetPartial, {-100.0!}, {-100.0!})
        frame(Me.TableLayoutPanel3, "TableLayoutPanel3", System.Drawing.SystemColors.Control, TableLayoutPanelCellBorderStyle.InsetDouble, {-100.0!}, {-100.0!})
        frame(Me.TableLayoutPanel4, "TableLayoutPanel4", System.Drawing.Color.Silver, TableLayoutPanelCellBorderStyle.OutsetPartial, {-100.0!}, {-100.0!})
        frame(Me.TableLayoutPanel5, "TableLayoutPanel5", System.Drawing.Color.Silver, TableLayoutPanelCellBorderStyle.None, {-10.0!, -10.0!, -10.0!, -10.0!, -10.0!, -10.0!, -10.0!, -10.0!, -10.0!, -10.0!}, {-100.0!})
        frame(Me.TableLayoutPanel6, "TableLayoutPanel6", System.Drawing.SystemColors.Control, TableLayoutPanelCellBorderStyle.InsetDouble, {-100.0!}, {180.0!, 116.0!, 0.0!})
        frame(Me.TableLayoutPanel7, "TableLayoutPanel7", System.Drawing.SystemColors.Control, TableLayoutPanelCellBorderStyle.None, fieldCols, {10.0!, 32.0!, 32.0!, 32.0!, 32.0!, 32.0!, 10.0!})
        frame(Me.TableLayoutPanel8, "TableLayoutPanel8", System.Drawing.SystemColors.Control, TableLayoutPanelCellBorderStyle.None, fieldCols, {10.0!, 32.0!, 32.0!, 32.0!, 10.0!})
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel7, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel8, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.DataGridView1, 0, 2)
        Me.TableLayoutPanel1.TabIndex = 0
        Me.TableLayoutPanel2.TabIndex = 0
        Me.TableLayoutPanel3.TabIndex = 1
        Me.TableLayoutPanel4.TabIndex = 2
        Me.TableLayoutPanel7.TabIndex = 0
        Me.TableLayoutPanel8.TabIndex = 1
        Me.TableLayoutPanel8.Enabled = False

        'Label1
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = uiFont(27.75!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(192, 255, 255)
        Me.Label1.Text = "入荷即出庫"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)

        ' BtnFnc01-10: a blank caption starts disabled.
        Dim fnc = Sub(b As Button, name As String, col As Integer, text As String)
                      b.Name = name
                      b.Dock = System.Windows.Forms.DockStyle.Fill
                      b.Font = uiFont(15.75!)
                      b.ForeColor = If(col = 9, System.Drawing.Color.Red, System.Drawing.Color.Blue)
                      b.Text = text
                      b.Enabled = (text <> "")
                      b.TabIndex = col
                      b.UseVisualStyleBackColor = True
                      Me.TableLayoutPanel5.Controls.Add(b, col, 0)
                  End Sub
        fnc(Me.BtnFnc01, "BtnFnc01", 0, "")
        fnc(Me.BtnFnc02, "BtnFnc02", 1, "")
        fnc(Me.BtnFnc03, "BtnFnc03", 2, "追加")
        fnc(Me.BtnFnc04, "BtnFnc04", 3, "訂正")
        fnc(Me.BtnFnc05, "BtnFnc05", 4, "削除")
        fnc(Me.BtnFnc06, "BtnFnc06", 5, "全削除")
        fnc(Me.BtnFnc07, "BtnFnc07", 6, "")
        fnc(Me.BtnFnc08, "BtnFnc08", 7, "更新")
        fnc(Me.BtnFnc09, "BtnFnc09", 8, "")
        fnc(Me.BtnFnc10, "BtnFnc10", 9, "閉じる")

        ' Captions, right-aligned in their cells.
        Dim cap = Sub(l As Label, name As String, text As String, p As TableLayoutPanel, col As Integer, row As Integer)
                      l.Name = name
                      l.AutoSize = True
                      l.Dock = System.Windows.Forms.DockStyle.Fill
                      l.Font = uiFont(12.0!)
                      l.ForeColor = System.Drawing.Color.Black
                      l.Text = text
                      l.TextAlign = System.Drawing.ContentAlignment.MiddleRight
                      p.Controls.Add(l, col, row)
                  End Sub
        cap(Me.Label2, "Label2", "入庫日", Me.TableLayoutPanel7, 0, 1)
        cap(Me.Label3, "Label3", "棚番CD", Me.TableLayoutPanel7, 0, 2)
        cap(Me.Label4, "Label4", "棚番名", Me.TableLayoutPanel7, 4, 2)
        cap(Me.Label5, "Label5", "物品CD", Me.TableLayoutPanel7, 0, 3)
        cap(Me.Label6, "Label6", "物品名", Me.TableLayoutPanel7, 4, 3)
        cap(Me.Label7, "Label7", "仕入先CD", Me.TableLayoutPanel7, 0, 4)
        cap(Me.Label8, "Label8", "仕入先名", Me.TableLayoutPanel7, 4, 4)
        cap(Me.Label9, "Label9", "LotNo.", Me.TableLayoutPanel7, 6, 1)
        cap(Me.Label10, "Label10", "入庫数", Me.TableLayoutPanel7, 6, 2)
        cap(Me.Label11, "Label11", "受入単価", Me.TableLayoutPanel7, 6, 3)
        cap(Me.Label12, "Label12", "残数", Me.TableLayoutPanel7, 6, 4)
        cap(Me.Label13, "Label13", "担当者CD", Me.TableLayoutPanel7, 0, 5)
        cap(Me.Label20, "Label20", "担当者名", Me.TableLayoutPanel7, 4, 5)
        cap(Me.Label14, "Label14", "出庫日", Me.TableLayoutPanel8, 0, 1)
        cap(Me.Label15, "Label15", "出荷先CD", Me.TableLayoutPanel8, 0, 2)
        cap(Me.Label16, "Label16", "出荷先名", Me.TableLayoutPanel8, 4, 2)
        cap(Me.Label17, "Label17", "出庫数", Me.TableLayoutPanel8, 6, 1)
        cap(Me.Label18, "Label18", "払出単価", Me.TableLayoutPanel8, 6, 2)
        cap(Me.Label19, "Label19", "出庫理由", Me.TableLayoutPanel8, 0, 3)

        ' Entry boxes: a tab index below 0 makes a read-only name box that Enter skips.
        Dim box = Sub(t As TextBox, name As String, maxLen As Integer, width As Integer, tabIdx As Integer, p As TableLayoutPanel, col As Integer, row As Integer, span As Integer)
                      t.Name = name
                      t.Font = boxFont
                      t.MaxLength = maxLen
                      t.Size = New System.Drawing.Size(width, 23)
                      t.ImeMode = If(maxLen >= 30, System.Windows.Forms.ImeMode.Hiragana, System.Windows.Forms.ImeMode.Close)
                      If tabIdx < 0 Then
                          t.ReadOnly = True
                          t.TabStop = False
                      Else
                          t.TabIndex = tabIdx
                      End If
                      p.Controls.Add(t, col, row)
                      If span > 1 Then p.SetColumnSpan(t, span)
                  End Sub
        box(Me.TextBox1, "TextBox1", 8, 90, 2, Me.TableLayoutPanel7, 1, 2, 1)
        box(Me.TextBox2, "TextBox2", 30, 280, -1, Me.TableLayoutPanel7, 5, 2, 1)
        box(Me.TextBox3, "TextBox3", 20, 184, 3, Me.TableLayoutPanel7, 1, 3, 1)
        box(Me.TextBox4, "TextBox4", 30, 280, -1, Me.TableLayoutPanel7, 5, 3, 1)
        box(Me.TextBox5, "TextBox5", 8, 90, 4, Me.TableLayoutPanel7, 1, 4, 1)
        box(Me.TextBox6, "TextBox6", 30, 280, -1, Me.TableLayoutPanel7, 5, 4, 1)
        box(Me.TextBox7, "TextBox7", 10, 110, 5, Me.TableLayoutPanel7, 7, 1, 1)
        box(Me.TextBox8, "TextBox8", 6, 70, 6, Me.TableLayoutPanel7, 7, 2, 1)
        box(Me.TextBox9, "TextBox9", 11, 110, 7, Me.TableLayoutPanel7, 7, 3, 1)
        box(Me.TextBox10, "TextBox10", 6, 70, -1, Me.TableLayoutPanel7, 7, 4, 1)
        box(Me.TextBox17, "TextBox17", 5, 60, 8, Me.TableLayoutPanel7, 1, 5, 1)
        box(Me.TextBox18, "TextBox18", 30, 280, -1, Me.TableLayoutPanel7, 5, 5, 1)
        box(Me.TextBox12, "TextBox12", 8, 90, 1, Me.TableLayoutPanel8, 1, 2, 1)
        box(Me.TextBox13, "TextBox13", 30, 280, -1, Me.TableLayoutPanel8, 5, 2, 1)
        box(Me.TextBox14, "TextBox14", 6, 70, 2, Me.TableLayoutPanel8, 7, 1, 1)
        box(Me.TextBox15, "TextBox15", 11, 110, 3, Me.TableLayoutPanel8, 7, 2, 1)
        box(Me.TextBox16, "TextBox16", 50, 520, 4, Me.TableLayoutPanel8, 1, 3, 5)
        For Each t As TextBox In {Me.TextBox1, Me.TextBox3, Me.TextBox5, Me.TextBox12, Me.TextBox17}
            t.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Next
        For Each t As TextBox In {Me.TextBox8, Me.TextBox9, Me.TextBox10, Me.TextBox14, Me.TextBox15}
            t.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Next

        ' Pickers, in the yyyy/MM/dd custom format.
        Dim picker = Sub(d As DateTimePicker, name As String, p As TableLayoutPanel)
                         d.Name = name
                         d.CustomFormat = "yyyy/MM/dd"
                         d.Format = System.Windows.Forms.DateTimePickerFormat.Custom
                         d.Font = boxFont
                         d.ImeMode = System.Windows.Forms.ImeMode.Close
                         d.Size = New System.Drawing.Size(124, 23)
                         d.TabIndex = 0
                         p.Controls.Add(d, 1, 1)
                     End Sub
        picker(Me.DateTimePicker1, "DateTimePicker1", Me.TableLayoutPanel7)
        picker(Me.DateTimePicker2, "DateTimePicker2", Me.TableLayoutPanel8)

        ' 検索 and マスタ buttons, left out of the Enter order.
        Dim btn = Sub(b As Button, name As String, text As String, p As TableLayoutPanel, col As Integer, row As Integer)
                      b.Name = name
                      b.Dock = System.Windows.Forms.DockStyle.Fill
                      b.Font = uiFont(12.0!)
                      b.ForeColor = System.Drawing.Color.FromArgb(192, 0, 192)
                      b.TabStop = False
                      b.Text = text
                      b.UseVisualStyleBackColor = True
                      p.Controls.Add(b, col, row)
                  End Sub
        btn(Me.Button1, "Button1", "検索", Me.TableLayoutPanel7, 2, 2)
        btn(Me.Button2, "Button2", "検索", Me.TableLayoutPanel7, 2, 3)
        btn(Me.Button5, "Button5", "マスタ", Me.TableLayoutPanel7, 3, 3)
        btn(Me.Button3, "Button3", "検索", Me.TableLayoutPanel7, 2, 4)
        btn(Me.Button6, "Button6", "マスタ", Me.TableLayoutPanel7, 3, 4)
        btn(Me.Button8, "Button8", "検索", Me.TableLayoutPanel7, 2, 5)
        btn(Me.Button4, "Button4", "検索", Me.TableLayoutPanel8, 2, 2)
        btn(Me.Button7, "Button7", "マスタ", Me.TableLayoutPanel8, 3, 2)

        'DataGridView1: read only, no user-added rows, whole-row selection; columns come from GridDT.
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(255, 224, 192)
        Me.DataGridView1.ColumnHeadersDefaultCellStyle.Font = gridFont
        Me.DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.DefaultCellStyle.Font = gridFont
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.TabIndex = 2
        Me.DataGridView1.TabStop = False

        'FrmPro10
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 736)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmPro10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "棚番１０"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
