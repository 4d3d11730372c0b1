' Records stock issue lines for one terminal by staging them in the Temp入出登録 table and showing
' them in DataGridView1. On show, it reads the settings row with システムキー 0 to decide which entry
' fields can be edited. Lookup buttons open selection dialogs and copy the chosen code and name
' back, and the same check routines also run when a code box loses focus. The entry panel
' TableLayoutPanel8 has two modes, Tag 1 for adding and Tag 2 for changing, switched through
' DataIns and DataUpd. BtnFnc01 validates the input, writes the staging row, reloads the grid
' through DataRead and refreshes the stock figure through ZaiSuuDisp. The other function buttons
' refuse to act until GridDT has been set.
Option Explicit On

Partial Public Class FrmPro10
    Inherits System.Windows.Forms.Form

    '表示グリッド用バインド

    Private Sub FrmPro10_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '呼出元から引数受け取り
        ' (特にナシ)

        If (Not (CDbCtrl Is Nothing)) Then CDbCtrl = Nothing
        ' CDbCtrl and CDbPost are two separate ClassDbCtrl instances, created fresh on each load
        ' and released in FormClosing. In this file only CDbCtrl runs queries: the settings read
        ' and every staging-table write.
        CDbCtrl = New ClassDbCtrl

        If (Not (CDbPost Is Nothing)) Then CDbPost = Nothing
        CDbPost = New ClassDbCtrl

    End Sub

    ''' <summary>
    ''' Runs once, when the form is first displayed, so it relies on CDbCtrl having been created in
    ''' Load.
    ''' </summary>
    Private Sub FrmPro10_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim SqlText As String
        Dim SetCmdArray As Collection = Nothing

        '設定抽出
        SqlText = "SELECT * FROM 設定データ WHERE システムキー = 0"
        If (Not (SetCmdArray Is Nothing)) Then SetCmdArray = Nothing
        ' Each result row is read from the collection at index 1 and indexed by column name. Every
        ' read below uses row 1, so the settings table must hold a row with システムキー 0 or the Item
        ' calls fail. The raw flag values are stored in the Tag of TextBox17, TextBox7 and
        ' TextBox9 for code that reads them later.
        SetCmdArray = CDbCtrl.SelectDbByCmdArray(SqlText)

        'ログイン入力,ロット区分を設定
        Me.TextBox17.Tag = SetCmdArray.Item(1).Item("ログイン入力扱い")
        Me.TextBox7.Tag = SetCmdArray.Item(1).Item("ロット区分")
        Me.TextBox9.Tag = SetCmdArray.Item(1).Item("在庫単価扱い")

        '入出画面の入力属性を設定
        If (Integer.Parse(CStr(SetCmdArray.Item(1).Item("担当者入力扱い"))) = 0) Then
            ' A flag of 0 makes the field read-only and takes it out of the tab order, so the
            ' Enter navigation in FrmPro10_KeyDown skips it. For staff, supplier and destination,
            ' the lookup button is also disabled. Any other integer keeps the designer state, and
            ' a value that is not an integer makes Integer.Parse throw.
            TextBox17.TabStop = False
            TextBox17.ReadOnly = True
            Button8.Enabled = False
        End If
        If (Integer.Parse(CStr(SetCmdArray.Item(1).Item("受入単価入力扱い"))) = 0) Then
            TextBox9.TabStop = False
            TextBox9.ReadOnly = True
        End If
        If (Integer.Parse(CStr(SetCmdArray.Item(1).Item("仕入先入力扱い"))) = 0) Then
            TextBox5.TabStop = False
            TextBox5.ReadOnly = True
            Button3.Enabled = False
        End If
        If (Integer.Parse(CStr(SetCmdArray.Item(1).Item("払出単価入力扱い"))) = 0) Then
            TextBox15.TabStop = False
            TextBox15.ReadOnly = True
        End If
        If (Integer.Parse(CStr(SetCmdArray.Item(1).Item("出荷先入力扱い"))) = 0) Then
            TextBox12.TabStop = False
            TextBox12.ReadOnly = True
            Button4.Enabled = False
        End If

        '表示グリッドIN
        DataGridView1.RowHeadersWidth = 24
        ' The grid is undocked, shrunk to 50 pixels and docked again, so its final size comes from
        ' the Fill docking against its container rather than from a designer height.
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        '画面を最大化する
        If (gMaxSize = 1) Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' TempTableClear runs here, on close and from the delete-all button, so each of these
        ' points starts the staging rows again from empty.
        Call TempTableClear()

    End Sub

    ''' <summary>
    ''' Closing is refused without a prompt while the entry panel is enabled, which means an add or
    ''' change is still open.
    ''' </summary>
    Private Sub FrmPro10_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '入力中は画面を閉じさせない
        If (Me.TableLayoutPanel8.Enabled = True) Then
            e.Cancel = True
            Exit Sub
        End If

        ' Any row left in the grid counts as data that has not been posted. Any answer other than
        ' Yes keeps the form open.
        If (Me.DataGridView1.RowCount <> 0) Then
            If (MsgBox("更新されていないデータが存在します。" + vbCrLf + vbCrLf + "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes) Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        '入力用テーブルをクリア
        Call TempTableClear()

        'バインド開放
        If (Not (GridDT Is Nothing)) Then GridDT = Nothing

        'ＤＢ制御クラス開放
        If (Not (CDbCtrl Is Nothing)) Then CDbCtrl = Nothing
        If (Not (CDbPost Is Nothing)) Then CDbPost = Nothing

    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control and Shift+Enter to the previous one. SelectNextControl
    ''' is called with tab-stop-only, nested and wrap all True, so the read-only fields that Shown
    ''' removed from the tab order are skipped, and focus wraps at either end.
    ''' </summary>
    Private Sub FrmPro10_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Dim fowardFocusFlag As Boolean = True
        ' The comparison is an exact match on the modifiers, so Ctrl+Shift+Enter has modifiers
        ' other than Shift alone and moves forward.
        If e.Modifiers = Keys.Shift Then
            fowardFocusFlag = False     'ShiftキーとEnterキーが同時に押された
        Else
            fowardFocusFlag = True
        End If

        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, fowardFocusFlag, True, True, True)
                DataGridView1.Refresh()
        End Select

    End Sub

    '----------------------------------------------------------------------
    ' マスタチェック処理
    '----------------------------------------------------------------------
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        'ロケーションチェック
        LocCheck(False)
    End Sub
    ''' <summary>
    ''' Length is measured in Shift_JIS bytes, so a full-width character counts as 2. For example,
    ''' with MaxLength 10, five full-width characters give 10 bytes and trigger the Trim. Trim only
    ''' removes surrounding spaces and does not shorten the text. Setting Text re-enters this
    ''' handler, but the second Trim changes nothing, so the recursion stops there.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        '文字列長チェック
        Dim btw As Byte() = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(TextBox3.Text)
        If TextBox3.MaxLength <= btw.Length Then
            TextBox3.Text = Trim(TextBox3.Text)
        End If
    End Sub
    Private Sub TextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.LostFocus
        '品目チェック
        HinCheck(False)
    End Sub
    Private Sub TextBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.LostFocus
        '仕入先チェック
        SiiCheck(False)
    End Sub
    Private Sub TextBox8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.LostFocus
        '在庫数計算表示
        ZaiSuuDisp()
    End Sub
    Private Sub TextBox12_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.LostFocus
        '出荷先チェック
        TokCheck(False)
    End Sub
    ''' <summary>
    ''' The test rejects characters from space up to just below '-' (space through ','), anything
    ''' above '9', and '/'. That leaves '-', '.' and the digits, while control keys below space such
    ''' as Backspace pass through. For example, 'a' lies above '9', so it beeps and is discarded.
    ''' </summary>
    Private Sub TextBox8_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox8.KeyPress, TextBox9.KeyPress
        '半角数字・「-」・「.」以外は入力を許可しない
        If ((e.KeyChar >= CChar(" ") And e.KeyChar < CChar("-")) Or e.KeyChar > CChar("9") Or e.KeyChar = CChar("/")) Then
            Beep()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the TextBox8 handler, applied to the issue quantity and issue unit price
    ''' boxes.
    ''' </summary>
    Private Sub TextBox14_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox14.KeyPress, TextBox15.KeyPress
        '半角数字・「-」・「.」以外は入力を許可しない
        If ((e.KeyChar >= CChar(" ") And e.KeyChar < CChar("-")) Or e.KeyChar > CChar("9") Or e.KeyChar = CChar("/")) Then
            Beep()
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox17_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox17.LostFocus
        '社員チェック
        SyaCheck(False)
    End Sub

    ''' <summary>
    ''' Marking Enter as handled stops the grid's own Enter behaviour inside the grid.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A column index below 0 means the row header cell, and a row index of 0 or more excludes the
    ''' column header row. The default header is painted first, then the 1-based row number is drawn
    ''' right-aligned inside a rectangle inset by 2 pixels. Handled stops the default painting from
    ''' drawing over it. For example, grid row index 0 shows "1".
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        '行ヘッダーに行番号を描画する
        If e.ColumnIndex < 0 And 0 <= e.RowIndex Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            '行番号を描く範囲を決定する
            Dim indexRect As Rectangle = e.CellBounds
            indexRect.Inflate(-2, -2)
            '行番号を描画する
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.CellStyle.Font, indexRect, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End If
    End Sub

    '----------------------------------------------------------------------
    ' ボタンアクション
    '----------------------------------------------------------------------
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' The dialog returns an empty LocCode when nothing was chosen, and then the boxes are left
        ' untouched. Otherwise the code and name are copied in and LocCheck revalidates them.
        ' Focus returns to the code box in both cases.
        Dim fWin33 As New FrmWin33

        fWin33.ShowDialog()

        If fWin33.LocCode = "" Then
        Else
            TextBox1.Text = fWin33.LocCode
            TextBox2.Text = fWin33.LocName

            LocCheck(False)

        End If

        fWin33.Dispose()

        TextBox1.Focus()

    End Sub

    ''' <summary>
    ''' Same pick-and-check pattern for the item, using HinCode and HinName and then HinCheck.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim fWin31 As New FrmWin31

        fWin31.ShowDialog()

        If fWin31.HinCode = "" Then
        Else
            TextBox3.Text = fWin31.HinCode
            TextBox4.Text = fWin31.HinName

            HinCheck(False)

        End If

        fWin31.Dispose()

        TextBox3.Focus()

    End Sub
    ''' <summary>
    ''' Same pattern for the supplier. This button is disabled when the settings turn off supplier
    ''' entry.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Dim fWin35 As New FrmWin35

        fWin35.ShowDialog()

        If fWin35.SiiCode = "" Then
        Else
            TextBox5.Text = fWin35.SiiCode
            TextBox6.Text = fWin35.SiiName

            SiiCheck(False)

        End If

        fWin35.Dispose()

        TextBox5.Focus()

    End Sub
    ''' <summary>
    ''' Same pattern for the shipping destination. This button is disabled when the settings turn
    ''' off destination entry.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Dim fWin36 As New FrmWin36

        fWin36.ShowDialog()

        If fWin36.TokCode = "" Then
        Else
            TextBox12.Text = fWin36.TokCode
            TextBox13.Text = fWin36.TokName

            TokCheck(False)

        End If

        fWin36.Dispose()

        TextBox12.Focus()

    End Sub

    ''' <summary>
    ''' Opens FrmPro31 with the trimmed item code as its HinCode. Nothing is read back from it
    ''' afterwards.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Dim fPro31 As New FrmPro31

        fPro31.HinCode = Trim(Me.TextBox3.Text)

        fPro31.ShowDialog()
        fPro31.Dispose()

        Me.TextBox3.Focus()

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        Dim fPro35 As New FrmPro35

        fPro35.SiiCode = Trim(Me.TextBox5.Text)

        fPro35.ShowDialog()
        fPro35.Dispose()

        Me.TextBox5.Focus()

    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        Dim fPro36 As New FrmPro36

        fPro36.TokCode = Trim(Me.TextBox12.Text)

        fPro36.ShowDialog()
        fPro36.Dispose()

        Me.TextBox12.Focus()

    End Sub
    ''' <summary>
    ''' Staff lookup. This button is disabled when the settings turn off staff entry.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click

        Dim fWin34 As New FrmWin34

        fWin34.ShowDialog()

        If fWin34.SyaCode = "" Then
        Else
            TextBox17.Text = fWin34.SyaCode
            TextBox18.Text = fWin34.SyaName

            SyaCheck(False)

        End If

        fWin34.Dispose()

        TextBox17.Focus()

    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        '登録
        Dim SqlText As String

        ' Validation and posting run only while the entry panel is enabled. Otherwise the click
        ' just refreshes the stock figure at the end.
        If (Me.TableLayoutPanel8.Enabled = True) Then

            '入力チェック
            If (Not (chkMaxLength(TextBox12))) Then
                MsgBox("出荷先CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
                Me.TextBox12.SelectAll()
                Me.TextBox12.Focus()
                Exit Sub
            End If

            If (Not (chkMaxLength(TextBox14))) Then
                MsgBox("出庫数の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
                Me.TextBox14.SelectAll()
                Me.TextBox14.Focus()
                Exit Sub
            End If

            If (Not (chkMaxLength(TextBox15))) Then
                MsgBox("払出単価の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
                Me.TextBox15.SelectAll()
                Me.TextBox15.Focus()
                Exit Sub
            End If

            If (Not (chkMaxLength(TextBox16))) Then
                MsgBox("出庫理由の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
                Me.TextBox16.SelectAll()
                Me.TextBox16.Focus()
                Exit Sub
            End If

            ' A failed destination check jumps to Label1, which skips the rest of the method,
            ' including ZaiSuuDisp.
            If TokCheck(True) = False Then
                GoTo Label1
            End If

            Dim intNum As Integer = 1

            ' A blank quantity becomes "0", which then fails the 1–999999 range check, so a blank
            ' quantity is rejected with the same message as a bad value.
            If (Trim(TextBox14.Text) = "") Then
                TextBox14.Text = "0"
            End If
            If (Not (Integer.TryParse(Trim(TextBox14.Text), intNum))) Then
                MsgBox("出庫数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
                Me.TextBox14.SelectAll()
                Me.TextBox14.Focus()
                Exit Sub
            End If
            If (Integer.Parse(Trim(TextBox14.Text)) < 1 Or Integer.Parse(Trim(TextBox14.Text)) > 999999) Then
                MsgBox("出庫数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
                Me.TextBox14.SelectAll()
                Me.TextBox14.Focus()
                Exit Sub
            End If

            Dim dblNum As Double = 1

            ' A blank price becomes "0.00", which passes the 0–99999999.99 range, so a blank unit
            ' price is posted as zero.
            If (Trim(TextBox15.Text) = "") Then
                TextBox15.Text = "0.00"
            End If
            If (Not (Double.TryParse(Trim(TextBox15.Text), dblNum))) Then
                MsgBox("払出単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
                Me.TextBox15.SelectAll()
                Me.TextBox15.Focus()
                Exit Sub
            End If
            If Not (Double.Parse(Trim(TextBox15.Text)) >= 0 And Double.Parse(Trim(TextBox15.Text)) <= 99999999.99) Then
                MsgBox("払出単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
                Me.TextBox15.SelectAll()
                Me.TextBox15.Focus()
                Exit Sub
            End If

            If (MsgBox("登録します。" + vbCrLf + vbCrLf + "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes) Then
                TextBox12.Focus()
                Exit Sub
            End If

            ' In add mode, GridIndexMax is raised before the insert and becomes the row's 連番 for
            ' this terminal. The quantity is joined into the SQL as text only after the integer
            ' checks above. Text fields are quoted with each single quote doubled. The date comes
            ' from CStr of the picker value, so its format follows the current culture. The
            ' receipt columns are fixed at 0 or empty.
            If (Me.TableLayoutPanel8.Tag = CInt(1)) Then
                '入力中に"追加ボタン"or"Enter"を押すと
                GridIndexMax += 1
                'data table set
                SqlText = "INSERT INTO Temp入出登録 (端末番号, 連番, 入出庫日付, 物品コード, ロット番号, 入庫数, 受入単価, 出庫数, 払出単価, 仕入先コード, 出荷先コード, 出庫理由, Excel取込, 担当者コード) VALUES( " _
                            & " " & gTerminalNo.ToString & ", " _
                            & GridIndexMax.ToString & ",'" _
                            & Trim(CStr(DateTimePicker2.Value)) & "','','',0,0, " _
                            & Trim(TextBox14.Text) & ", " _
                            & "?,'','" _
                            & Replace(Trim(TextBox12.Text), "'", "''") & "','" _
                            & Replace(Trim(TextBox16.Text), "'", "''") & "','','' " _
                            & ")"
                ' The unit price fills the ? placeholder as the extra argument. A negative return
                ' is treated as failure, and the grid and panel are then left as they were.
                If (CDbCtrl.QueryDbByCmdExecute(SqlText, Double.Parse(Trim(TextBox15.Text))) < 0) Then
                    MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Exit Sub
                End If
                ' The bound boxes do not write into the grid row under Mono, so the grid is read back
                ' from Temp入出登録 before the next line; the posting reads the grid.
                Call DataRead()
                ' After DataRead refreshes the grid, DataIns prepares the entry panel for the next
                ' line.
                Call DataIns()
            End If
            ' In change mode, the row to update is found by terminal number and the 連番 held in the
            ' first cell of the current grid row.
            If (Me.TableLayoutPanel8.Tag = CInt(2)) Then
                '変更中に"変更ボタン"or"Enter"を押すと
                SqlText = "UPDATE Temp入出登録 SET 入出庫日付 = '" + Trim(CStr(DateTimePicker2.Value)) + "'" _
                                        & ",出庫数 = " + Trim(Me.TextBox14.Text) _
                                        & ",払出単価 = ?" _
                                        & ",出荷先コード = '" + Replace(Trim(Me.TextBox12.Text), "'", "''") + "'" _
                                        & ",出庫理由 = '" + Replace(Trim(Me.TextBox16.Text), "'", "''") + "'" _
                                        & " WHERE 端末番号 = " + gTerminalNo.ToString _
                                        & " AND 連番 = " + Trim(CStr(Me.DataGridView1.CurrentRow.Cells(0).Value))
                If (CDbCtrl.QueryDbByCmdExecute(SqlText, Double.Parse(Trim(TextBox15.Text))) < 0) Then
                    MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Exit Sub
                End If
                Call DataRead()
                Call DataEnd()
            End If

            DataGridView1.Refresh()

        End If

        ' Runs after any posting, and also when the panel was disabled, so the stock figure
        ' reflects the staging rows.
        Call ZaiSuuDisp()

Label1:

    End Sub
    ''' <summary>
    ''' In add mode, this removes the current grid row and restarts entry. In change mode, it
    ''' cancels the change by restoring the saved cell values.
    ''' </summary>
    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click
        '削除・取消
        If (Me.TableLayoutPanel8.Enabled = False) Then
            Exit Sub
        End If

        If (Me.TableLayoutPanel8.Tag = CInt(1)) Then
            '入力中に"削除ボタン"を押すと
            Me.DataGridView1.Rows.RemoveAt(Me.DataGridView1.CurrentCell.RowIndex)
            If Me.DataGridView1.RowCount <> 0 Then
                Me.DataGridView1.Rows(Me.DataGridView1.CurrentCell.RowIndex).Selected = True
            End If
            '画面項目クリア
            Call DataIns()
        End If
        If (Me.TableLayoutPanel8.Tag = CInt(2)) Then
            '変更中に"取消ボタン"を押すと
            For i As Integer = 0 To Me.DataGridView1.CurrentRow.Cells.Count - 1
                ' Restores values that BtnFnc04 copied into each cell's Tag before calling
                ' DataUpd, so this undo works only after that save.
                Me.DataGridView1.CurrentRow.Cells(i).Value = Me.DataGridView1.CurrentRow.Cells(i).Tag
            Next

            'データ再バインド
            Me.DateTimePicker2.DataBindings.Item("TEXT").ReadValue()
            Me.TextBox12.DataBindings.Item("TEXT").ReadValue()
            Me.TextBox13.DataBindings.Item("TEXT").ReadValue()
            Me.TextBox14.DataBindings.Item("TEXT").ReadValue()
            Me.TextBox15.DataBindings.Item("TEXT").ReadValue()
            Me.TextBox16.DataBindings.Item("TEXT").ReadValue()
            Call DataUpd()

        End If

    End Sub
    ''' <summary>
    ''' Adding needs a search to have set GridDT and the item check to pass.
    ''' </summary>
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        '追加
        If (Me.GridDT Is Nothing) Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If HinCheck(True) Then
            DataIns()
        End If

    End Sub
    Private Sub BtnFnc04_Click(sender As Object, e As EventArgs) Handles BtnFnc04.Click
        '訂正
        If (Me.GridDT Is Nothing) Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If (Me.DataGridView1.RowCount = 0) Then
            MsgBox("訂正できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        'カレント行の退避
        For i As Integer = 0 To Me.DataGridView1.CurrentRow.Cells.Count - 1
            ' Saves every cell of the current row into its Tag, so BtnFnc02 can undo the change.
            Me.DataGridView1.CurrentRow.Cells(i).Tag = Me.DataGridView1.CurrentRow.Cells(i).Value
        Next

        If HinCheck(True) Then
            DataUpd()
        End If

    End Sub
    Private Sub BtnFnc05_Click(sender As Object, e As EventArgs) Handles BtnFnc05.Click
        '削除
        If (Me.GridDT Is Nothing) Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If (Me.DataGridView1.RowCount = 0) Then
            MsgBox("削除できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If (MsgBox("選択されている行を削除します。" + vbCrLf + vbCrLf + "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes) Then
            Me.DataGridView1.Focus()
            Exit Sub
        End If

        'カレントレコードの削除
        Dim SqlText As String
        ' Deletes only the selected row by terminal number and 連番. The 連番 values of the remaining
        ' rows are left as they are.
        SqlText = "DELETE FROM Temp入出登録 WHERE 端末番号 = " + gTerminalNo.ToString _
                  & " AND 連番 = " + Trim(CStr(Me.DataGridView1.CurrentRow.Cells(0).Value))

        ' On failure the grid is not reloaded, so it still matches the staging table.
        If (CDbCtrl.QueryDbByCmdExecute(SqlText) < 0) Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        ' The grid is read back only after the table delete succeeds, which keeps the grid and the
        ' staging table in step (under Mono, Rows.RemoveAt on the bound grid left the wrong row).
        Call DataRead()
        If (Me.DataGridView1.RowCount <> 0) Then
            Me.DataGridView1.Rows(Me.DataGridView1.CurrentCell.RowIndex).Selected = True
        End If

        '残数を再計算
        Call ZaiSuuDisp()

        Me.DataGridView1.Focus()

    End Sub
    Private Sub BtnFnc06_Click(sender As Object, e As EventArgs) Handles BtnFnc06.Click
        '全削除
        If (Me.GridDT Is Nothing) Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If (Me.DataGridView1.RowCount = 0) Then
            MsgBox("削除できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' Any answer other than Yes returns focus to the grid and leaves the data in place.
        If (MsgBox("全て削除します。" + vbCrLf + vbCrLf + "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes) Then
            Me.DataGridView1.Focus()
            Exit Sub
        End If

        '入力用テーブルをクリア
        Call TempTableClear()

        '残数を再計算
        Call ZaiSuuDisp()

    End Sub

End Class
