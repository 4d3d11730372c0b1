''' <summary>
''' A maintenance form for the カテゴリマスタ table that lists categories in a grid and lets the user add,
''' correct and delete them through two bound text boxes. DataFind loads the table into GridDT,
''' binds it to the grid and text boxes, and is rerun after every insert. TableLayoutPanel7 acts as
''' the mode switch: its Tag is 0 while browsing, 1 while adding and 2 while correcting, and its
''' Enabled flag marks an open edit. DataIns and DataUpd enter an edit mode, DataEnd leaves it, and
''' BtnFnc01 writes the edit to the database with SQL built from the text box. While the panel is
''' enabled, closing the form is blocked, so the user must register or cancel first.
''' </summary>
Public Class FrmPro37

    '=========================================================================================================================================
    Private CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Holds the result of the last search. Nothing means no search is loaded, which DataIns,
    ''' BtnFnc03 and BtnFnc04 check before doing anything.
    ''' </summary>
    Private GridDT As DataTable
    '=========================================================================================================================================

    Private Sub FrmPro37_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' The connection helper must exist before the Shown event, because DataFind uses it there.
        CDbCtrl = New ClassDbCtrl

    End Sub

    Private Sub FrmPro37_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        DataGridView1.RowHeadersWidth = 24               'ＤｇＶ１の行ヘッダ幅を２４に設定する
        DataGridView1.Dock = DockStyle.None              'ＤｇＶ１のドック設定をNONEに設定する
        DataGridView1.Height = 50                        'ＤｇＶ１の高さを50に設定する
        DataGridView1.Dock = DockStyle.Fill              'ＤｇＶ１のドック設定をFILLに設定する

        DispClear()
        DataFind()

    End Sub

    Private Sub FrmPro37_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        If TableLayoutPanel7.Enabled = True Then
            ' An edit is still open, so the form stays open until the user registers or cancels.
            e.Cancel = True
            Exit Sub
        End If

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If

    End Sub

    Private Sub FrmPro37_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        ' Enter moves focus forward through the controls; Shift+Enter moves it backward. Tab-stop
        ' controls only are visited, nested containers are included, and the order wraps around.
        Dim move As Boolean = True

        Select Case e.Modifiers
            Case Keys.Shift : move = False
            Case Else : move = True
        End Select

        Select Case e.KeyCode
            Case Keys.Enter
                SelectNextControl(ActiveControl, move, True, True, True)
            Case Else
        End Select

    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Stops the grid from moving to the next row on Enter, which would change the current
            ' row that the text boxes are bound to.
            e.Handled = True                     'ＥＮＴＥＲキーによる反応を無効にする
        End If

    End Sub

    Private Sub DataGridView1_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting

        '行番号
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            ' Paints the default header first, then draws the 1-based row number right-aligned
            ' inside the header cell, inset by 2 pixels on each side. For example, RowIndex 4
            ' shows "5".
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim r As Rectangle = e.CellBounds
            r.Inflate(-2, -2)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.CellStyle.Font, r, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End If

    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click

        If TableLayoutPanel7.Enabled = True Then
            Dim strSQL As String

            If chkMaxLength(TextBox2) = False Then
                MsgBox("カテゴリの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
                TextBox2.SelectAll()
                TextBox2.Focus()
                Exit Sub
            End If

            If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
                TextBox2.Focus()
                Exit Sub
            End If

            ' Tag 1 means the row on screen is a new one added by DataIns.
            If TableLayoutPanel7.Tag = 1 Then

                ' Single quotes in the category are doubled so the text stays inside its SQL
                ' literal. The date and time columns are stored as formatted strings.
                strSQL = "INSERT INTO カテゴリマスタ " & _
                         "(カテゴリ, 登録日付, 更新日付, 更新時刻, 更新日時) " & _
                         "VALUES( " & _
                         "'" & Replace(Trim(TextBox2.Text), "'", "''") & "'," & _
                         "'" & Format(Date.Now, "yyyy/MM/dd") & "'," & _
                         "'" & Format(Date.Now, "yyyy/MM/dd") & "'," & _
                         "'" & Format(Date.Now, "HH:mm:ss") & "'," & _
                         "'" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' )"

                ' A negative result from QueryDbByCmdExecute is treated as failure. The edit stays
                ' open so the user can retry or cancel.
                If CDbCtrl.QueryDbByCmdExecute(strSQL) < 0 Then
                    MsgBox("カテゴリマスタ登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Exit Sub
                End If

                ' Reloads the table so the saved row appears with its database 連番. DataIns then
                ' opens another blank row, so several categories can be entered in a row.
                DataFind()
                DataIns()

            End If

            ' Tag 2 means the current row is being corrected. Its key is taken from the hidden
            ' column 0.
            If TableLayoutPanel7.Tag = 2 Then

                strSQL = "UPDATE カテゴリマスタ SET " & _
                         "カテゴリ = '" & Replace(Trim(TextBox2.Text), "'", "''") & "'," & _
                         "更新日付 = '" & Format(Date.Now, "yyyy/MM/dd") & "'," & _
                         "更新時刻 = '" & Format(Date.Now, "HH:mm:ss") & "'," & _
                         "更新日時 = '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' "
                strSQL = strSQL & "WHERE 連番 = " & Trim(DataGridView1.CurrentRow.Cells(0).Value)

                If CDbCtrl.QueryDbByCmdExecute(strSQL) < 0 Then
                    MsgBox("カテゴリマスタ登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Exit Sub
                End If

                ' The corrected text is already in the grid row through the OnPropertyChanged
                ' binding, so no reload is needed before leaving edit mode.
                DataEnd()

            End If

            DataGridView1.Refresh()                'ＤｇＶ１を更新する
        End If

    End Sub

    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click

        DataIns()

    End Sub

    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("訂正できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        Dim intLoopCounter As Integer

        ' Stores each cell's current value in its Tag as a snapshot. BtnFnc05 uses it to restore
        ' the row if the correction is cancelled.
        For intLoopCounter = 0 To DataGridView1.CurrentRow.Cells.Count - 1
            DataGridView1.CurrentRow.Cells(intLoopCounter).Tag = DataGridView1.CurrentRow.Cells(intLoopCounter).Value
        Next

        DataUpd()

    End Sub

    Private Sub BtnFnc04_Click(sender As Object, e As EventArgs) Handles BtnFnc04.Click

        Dim strSQL As String

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("削除できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If MsgBox("選択されている行を削除します。" & vbCrLf & vbCrLf & _
                  "よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            DataGridView1.Focus()
            Exit Sub
        End If

        ' Column 0 is the hidden 連番 key loaded by DataFind.
        strSQL = "DELETE FROM カテゴリマスタ WHERE 連番 = " & Trim(DataGridView1.CurrentRow.Cells(0).Value)
        If CDbCtrl.QueryDbByCmdExecute(strSQL) < 0 Then
            MsgBox("カテゴリマスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        ' The grid row is removed only after the database delete succeeds. The row that then
        ' becomes current is reselected.
        DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)

        If DataGridView1.RowCount <> 0 Then
            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True
        End If

        DataGridView1.Focus()

    End Sub

    Private Sub BtnFnc05_Click(sender As Object, e As EventArgs) Handles BtnFnc05.Click

        ' While an edit is open, this button acts as cancel; otherwise it closes the form.
        If TableLayoutPanel7.Enabled = True Then
            If TableLayoutPanel7.Tag = 2 Then
                Dim intLoopCounter As Integer

                For intLoopCounter = 0 To DataGridView1.CurrentRow.Cells.Count - 1
                    ' Puts back the values saved by BtnFnc03, undoing what the bound text box
                    ' wrote into the row. ReadValue then refreshes both text boxes from the
                    ' restored row.
                    DataGridView1.CurrentRow.Cells(intLoopCounter).Value = DataGridView1.CurrentRow.Cells(intLoopCounter).Tag
                Next
                TextBox1.DataBindings("TEXT").ReadValue()
                TextBox2.DataBindings("TEXT").ReadValue()
            End If

            DataEnd()
            Exit Sub
        End If

        Close()

    End Sub

    Private Sub DispClear()


        If GridDT IsNot Nothing Then
            GridDT = Nothing
            ' Detaching the data source empties the grid.
            DataGridView1.DataSource = Nothing                       'ＤｇＶの行を全て消去
        End If

        TextBox1.Text = ""
        TextBox2.Text = ""

        BtnFnc01.Text = ""
        BtnFnc01.Enabled = False
        ' With the panel disabled, BtnFnc01 and BtnFnc05 behave as browse-mode buttons, and
        ' closing is allowed.
        TableLayoutPanel7.Enabled = False

        DataGridView1.Focus()

    End Sub

    Private Sub DataIns()

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' Adds a blank row with 連番 0 as a placeholder. The real key comes back only when DataFind
        ' reloads after the insert.
        Dim crow As DataRow = GridDT.NewRow

        crow("連番") = 0
        crow("カテゴリ") = ""

        GridDT.Rows.Add(crow)

        ' Making the new last row current moves the bound text boxes onto it, so typing in
        ' TextBox2 fills the new row.
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1)

        BtnFnc01.Text = "登録"
        BtnFnc02.Text = ""
        BtnFnc03.Text = ""
        BtnFnc04.Text = ""
        BtnFnc05.Text = "中止"
        BtnFnc01.Enabled = True
        BtnFnc02.Enabled = False
        BtnFnc03.Enabled = False
        BtnFnc04.Enabled = False
        ' The grid is disabled during the edit so the current row, and with it the text box
        ' binding, cannot change.
        DataGridView1.Enabled = False
        TableLayoutPanel7.Tag = 1
        TableLayoutPanel7.Enabled = True

        TextBox2.Focus()

    End Sub

    Private Sub DataUpd()

        BtnFnc01.Text = "登録"
        BtnFnc02.Text = ""
        BtnFnc03.Text = ""
        BtnFnc04.Text = ""
        BtnFnc05.Text = "中止"
        BtnFnc01.Enabled = True
        BtnFnc02.Enabled = False
        BtnFnc03.Enabled = False
        BtnFnc04.Enabled = False
        DataGridView1.Enabled = False
        TableLayoutPanel7.Tag = 2
        TableLayoutPanel7.Enabled = True

        TextBox2.Focus()

    End Sub

    Private Sub DataEnd()

        If TableLayoutPanel7.Tag = 1 Then
            ' When adding, the unsaved placeholder row is dropped. When correcting (Tag 2), the
            ' row stays.
            DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)
            If DataGridView1.RowCount <> 0 Then
                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True
            End If
        End If

        BtnFnc01.Text = ""
        BtnFnc02.Text = "追加"
        BtnFnc03.Text = "訂正"
        BtnFnc04.Text = "削除"
        BtnFnc05.Text = "閉じる"
        BtnFnc01.Enabled = False
        BtnFnc02.Enabled = True
        BtnFnc03.Enabled = True
        BtnFnc04.Enabled = True

        DataGridView1.Enabled = True
        ' Tag returns to 0, browse mode, which neither BtnFnc01 branch matches.
        TableLayoutPanel7.Tag = 0
        TableLayoutPanel7.Enabled = False
        DataGridView1.Focus()

    End Sub

    Private Sub DataFind()

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        Dim strSQL As String
        strSQL = "SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番"

        ' Rows are ordered by 連番, so rows added earlier appear first after each reload.
        GridDT = CDbCtrl.SelectDbByCmdTable(strSQL)
        ' On failure GridDT stays Nothing, and 追加, 訂正 and 削除 then refuse to run.
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT                                               'ＤｇＶとデータソース作成したテーブルを結びつける
        DataGridView1.Columns(1).HeaderText = "カテゴリ　"                                  'ヘッダー見出し設定

        ' The key column stays in the data for the UPDATE and DELETE statements but is hidden from
        ' the user.
        DataGridView1.Columns(0).Visible = False

        Dim intColumnSelectCounter As Integer                                           '列インデックス
        For intColumnSelectCounter = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(intColumnSelectCounter).SortMode = DataGridViewColumnSortMode.NotSortable         'ソート禁止
            DataGridView1.Columns(intColumnSelectCounter).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Grid cells are read-only; edits are made only through the bound text boxes.
            DataGridView1.Columns(intColumnSelectCounter).ReadOnly = True
        Next

        'AutoSizeモードを変えると列の幅が自動的に変更されます
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

        '自動調整された列幅を退避する
        Dim intCounter As Integer
        For intCounter = 0 To DataGridView1.ColumnCount - 1
            ' Each column's auto-sized width is saved in its Tag so that it survives the switch
            ' back to manual sizing below.
            DataGridView1.Columns(intCounter).Tag = DataGridView1.Columns(intCounter).Width
        Next

        '自動調整した列幅を固定にしたい場合

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None     'ＤｇV1の列幅の計算方法をNONEにする
        For intCounter = 0 To DataGridView1.ColumnCount - 1
            ' Restores the saved widths after autosizing is turned off, so the columns keep their
            ' fitted size but can then be resized by hand.
            DataGridView1.Columns(intCounter).Width = DataGridView1.Columns(intCounter).Tag
        Next

        DataGridView1.AllowUserToResizeColumns = True

        ' DataFind runs again after each insert. Adding a second binding to the same Text property
        ' without clearing would throw.
        TextBox1.DataBindings.Clear()
        TextBox2.DataBindings.Clear()

        ' OnPropertyChanged writes each change in the text box into the current row at once, so
        ' the grid shows edits as they are typed.
        TextBox1.DataBindings.Add("TEXT", GridDT, "連番", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox2.DataBindings.Add("TEXT", GridDT, "カテゴリ", True, DataSourceUpdateMode.OnPropertyChanged)

        If DataGridView1.RowCount <> 0 Then
            ' Selects the first visible column of the first row, since column 0 is hidden, so the
            ' text boxes start on the first category.
            DataGridView1.CurrentCell = DataGridView1.Item(1, 0)             'ＤｇＶ１の先頭行の選択状態を設定する（先頭行をカレント行にする）
        End If

    End Sub

End Class
