''' <summary>
''' A Windows Forms screen for keeping the stock records in 在庫マスタ for one item looked up in 物品マスタ.
''' Entering or picking an item code runs DataRead, which lists the item's stock rows in
''' DataGridView1 through GridDT and binds TextBox6–TextBox12 to the same table.
''' TableLayoutPanel8.Tag holds the mode: 0 browse, 1 add, 2 edit. DataIns, DataUpd and DataEnd
''' switch the mode, the function-key captions and which controls are enabled. The F1 handler
''' validates the boxes, uses LocCheck, SiiCheck and ZaiCheck for master and duplicate lookups, and
''' writes the row. Every write or delete ends in HinUpdate, which copies the item's summed stock
''' count back to 物品マスタ.
''' </summary>
Public Class FrmPro32
    ''' <summary>
    ''' Shared database helper. DataRead, LocCheck, SiiCheck, ZaiCheck and HinUpdate each replace it
    ''' with a new instance before querying, so no method keeps its own reference.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Stock rows of the loaded item. Nothing means no item has been read, and the F3–F6 handlers
    ''' refuse to run in that case.
    ''' </summary>
    Dim GridDT As DataTable

    '   *********************************
    '   *  フォームロード
    '   *********************************
    Private Sub FrmPro32_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' データベースControlクラスのインスタンスを作成します。
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        ' Created here so the first query in the Shown handler has an instance to use.
        CDbCtrl = New ClassDbCtrl()
    End Sub

    '   *********************************
    '   *  フォームロード完了
    '   *********************************
    Private Sub FrmPro32_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim SqlText As String
        Dim DbDataArray As Collection = Nothing

        ' Reads the settings row for system key 0. Item(1) is the first row, because a VB
        ' Collection is 1-based.
        SqlText = "SELECT * FROM 設定データ WHERE システムキー = 0"
        If DbDataArray IsNot Nothing Then DbDataArray = Nothing
        '   実行結果を取得
        DbDataArray = CDbCtrl.SelectDbByCmdArray(SqlText)

        ' A setting of 0 locks the receiving price box, so the price keeps whatever DataIns or the
        ' bound row gives it.
        If Integer.Parse(DbDataArray.Item(1).Item("受入単価入力扱い")) = 0 Then
            TextBox12.TabStop = False
            TextBox12.ReadOnly = True
        End If

        ' A setting of 0 locks supplier entry, both typing and the search button. DataUpd and the
        ' F1 handler then skip TextBox8 when they choose where to put focus.
        If Integer.Parse(DbDataArray.Item(1).Item("仕入先入力扱い")) = 0 Then
            TextBox8.TabStop = False
            TextBox8.ReadOnly = True
            Button3.Enabled = False
        End If

        '   ヘッダー部の幅を設定
        DataGridView1.RowHeadersWidth = 24
        ' The height is set while the grid is undocked. Fill then docks the grid back into its
        ' container.
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        '   最大化指示の時は最大化する
        If gMaxSize = 1 Then
            '   最大化
            Me.WindowState = FormWindowState.Maximized
        End If

        '   画面表示をクリアします。
        Call DispClear()
    End Sub
    '   *********************************
    '   *  フォームクローズ
    '   *********************************
    Private Sub FrmPro32_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        '   データグリッドビュールのデータテーブルの情報をクリアします。
        If GridDT IsNot Nothing Then GridDT = Nothing
        '   データベースControlクラスのインスタンスを破棄します。
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
    End Sub


    '   *********************************
    '   *  フォームキー操作
    '   *********************************
    Private Sub FrmPro32_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim pForward As Boolean

        ' 前方移動判定
        pForward = Not (e.Modifiers = Keys.Shift)

        ' Only a bare Shift counts as backward. With Shift+Ctrl, Modifiers is not equal to Shift,
        ' so focus still moves forward.
        Select Case e.KeyCode
            Case Keys.Enter                                 'Enterキーが押されたら、
                ' The arguments are tab stops only, nested containers included, and wrap around.
                ' Locked boxes whose TabStop was set to False are therefore skipped.
                Me.SelectNextControl(Me.ActiveControl, pForward, True, True, True)
                DataGridView1.Refresh()
        End Select
    End Sub
    '   *********************************
    '   *  物品コード入力
    '   *********************************
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr                            'Enterキーが押されたら、フォーカスを移動
                ' Enter on a blank code warns and keeps focus. Any other code goes to DataRead,
                ' which also checks the length and whether the item exists.
                If Trim(TextBox1.Text) = "" Then
                    MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
                    TextBox1.Focus()
                Else
                    Call DataRead()
                End If
            Case Else
        End Select
    End Sub

    '   *********************************
    '   *  棚番コード入力
    '   *********************************
    Private Sub TextBox6_LostFocus(sender As Object, e As EventArgs) Handles TextBox6.LostFocus
        ' Silent lookup (Check = False). It fills the location name and the current grid row but
        ' shows no message; the blocking check runs again when saving.
        Call LocCheck(False)
    End Sub
    '   *********************************
    '   *  仕入先コード入力
    '   *********************************
    Private Sub TextBox8_LostFocus(sender As Object, e As EventArgs) Handles TextBox8.LostFocus
        ' Silent supplier lookup, like the location box. It fills TextBox9 and cell 6 of the
        ' current row.
        Call SiiCheck(False)
    End Sub
    '   *********************************
    '   *  在庫入力
    '   *********************************
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress, TextBox12.KeyPress
        ' And binds tighter than Or. Rejected are space through comma, anything above "9", and
        ' "/". Control keys such as backspace, "-", "." and digits pass, so "a" beeps and "-3.5"
        ' can be typed.
        If e.KeyChar >= " "c And e.KeyChar < "-"c Or e.KeyChar > "9"c Or e.KeyChar = "/"c Then
            Call Beep()
            e.Handled = True
        End If
    End Sub
    '   *********************************
    '   *  キー入力時処理
    '   *********************************
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        ' Swallows Enter so the grid does not move down a row on its own.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub
    '   *********************************
    '   *  物品検索
    '   *********************************
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '   物品検索ダイアログのインスタンスを作成します。
        Dim IDlg = New FrmWin31

        '   物品検索ダイアログを表示します。
        IDlg.ShowDialog()

        '   物品検索ダイアログの復帰情報を取得します。
        If IDlg.HinCode <> "" Then
            ' Setting the code and calling DataRead runs the same path as typing the code and
            ' pressing Enter.
            Me.TextBox1.Text = IDlg.HinCode
            '   読込処理
            Call DataRead()
        End If
        ' Dispose is called after the dialog's return properties are read, whether or not a code
        ' was chosen.
        IDlg.Dispose()

    End Sub
    '   *********************************
    '   *  棚番検索
    '   *********************************
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        '   棚番検索ダイアログのインスタンスを作成します。
        Dim IDlg = New FrmWin33

        '   棚番検索ダイアログを表示します。
        IDlg.ShowDialog()
        '   棚番検索ダイアログの復帰情報を取得します。
        If IDlg.LocCode <> "" Then
            ' The box text changes only when a location was picked. Cancelling leaves the old code
            ' and name.
            Me.TextBox6.Text = IDlg.LocCode
            Me.TextBox7.Text = IDlg.LocName
        End If
        IDlg.Dispose()
        TextBox6.Focus()

        ' Cells 0 and 1 are 棚番コード and 棚番名, in DataRead's column order. This runs even when nothing
        ' was picked, copying whatever the boxes hold into the current row.
        DataGridView1.CurrentRow.Cells(0).Value = Me.TextBox6.Text
        DataGridView1.CurrentRow.Cells(1).Value = Me.TextBox7.Text
        DataGridView1.Refresh()
    End Sub
    '   *********************************
    '   *  仕入先検索
    '   *********************************
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        '   仕入先検索ダイアログのインスタンスを作成します。
        Dim IDlg = New FrmWin35

        '   仕入先検索ダイアログを表示します。
        IDlg.ShowDialog()

        '   仕入先検索ダイアログの復帰情報を取得します。
        If IDlg.SiiCode <> "" Then
            ' Only a picked supplier replaces the code and name.
            Me.TextBox8.Text = IDlg.SiiCode
            Me.TextBox9.Text = IDlg.SiiName
        End If
        IDlg.Dispose()
        TextBox8.Focus()

        ' Cells 5 and 6 are 仕入先コード and 仕入先名 in DataRead's column order.
        DataGridView1.CurrentRow.Cells(5).Value = Me.TextBox8.Text
        DataGridView1.CurrentRow.Cells(6).Value = Me.TextBox9.Text
        DataGridView1.Refresh()
    End Sub

    '   *********************************
    '   *  ファンクション１（登録）
    '   *********************************
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        Dim SqlText As String

        ' Length checks come first, so an over-long value never reaches a lookup query or the
        ' INSERT and UPDATE text.
        If chkMaxLength(TextBox6) = False Then
            MsgBox("棚番CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox8) = False Then
            MsgBox("仕入先CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox8.SelectAll()
            TextBox8.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox10) = False Then
            MsgBox("LotNo.の文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox10.SelectAll()
            TextBox10.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox11) = False Then
            MsgBox("在庫数の文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox12) = False Then
            MsgBox("在庫単価の文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox12.SelectAll()
            TextBox12.Focus()
            Exit Sub
        End If

        ' A location is required. An empty supplier is accepted, because SiiCheck returns True for
        ' a blank code.
        If Trim(TextBox6.Text) = "" Then
            MsgBox("棚番CDが未入力です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox6.Focus()
            Exit Sub
        End If

        ' With Check = True, an unknown location shows a warning, focuses TextBox6 and stops the
        ' save.
        If LocCheck(True) = False Then Exit Sub

        If SiiCheck(True) = False Then Exit Sub

        ' Under 全数管理 the lot may stay blank, and DataIns locks its box. ロット管理 and 単品管理 require a
        ' lot number.
        If TextBox5.Text <> "全数管理" And Trim(TextBox10.Text) = "" Then
            MsgBox("LotNo.が未入力です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox10.Focus()
            Exit Sub
        End If

        '    （MDI関連）    在庫数が未入力なら0をセット
        If Trim(TextBox11.Text) = "" Then TextBox11.Text = "0"

        '   在庫数のフォーマット確認
        If Integer.TryParse(Trim(TextBox11.Text), 1) = False Then
            ' Reached when the count is not an Integer, such as 1.5 or 12a. A blank box was set to
            ' 0 just before and passes.
            MsgBox("在庫数の値が不正です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If

        '   在庫数の長さをチェック
        If Integer.Parse(Trim(TextBox11.Text)) > 999999 Then
            ' Reached for counts above 999999; for example, 1000000 fails. Text too large for
            ' Integer was already caught by TryParse.
            MsgBox("在庫数の値が不正です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If

        ' Negative counts pass the earlier checks. Under 単品管理 the count must be exactly 0 or 1, so
        ' -1 and 2 are both rejected.
        If TextBox5.Text = "単品管理" Then
            '   在庫数の範囲をチェック
            If Integer.Parse(Trim(TextBox11.Text)) < 0 Or Integer.Parse(Trim(TextBox11.Text)) > 1 Then
                MsgBox("在庫数の値が不正です。（単品管理）", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
                TextBox11.SelectAll()
                TextBox11.Focus()
                Exit Sub
            End If
        End If

        '    （MDI関連）    在庫単価が未入力なら0をセット
        If Trim(TextBox12.Text) = "" Then TextBox12.Text = "0.00"

        '    在庫単価のフォーマット確認
        If Double.TryParse(Trim(TextBox12.Text), 1) = False Then
            MsgBox("在庫単価の値が不正です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox12.SelectAll()
            TextBox12.Focus()
            Exit Sub
        End If

        '   在庫単価の範囲をチェック
        If Not (Double.Parse(Trim(TextBox12.Text)) >= 0 And Double.Parse(Trim(TextBox12.Text)) <= 99999999.99) Then
            ' The price must lie between 0 and 99999999.99 inclusive, so -0.01 and 100000000 fail.
            ' A blank box has already become 0.00 and passes.
            MsgBox("在庫単価の値が不正です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox12.SelectAll()
            TextBox12.Focus()
            Exit Sub
        End If

        ' Only add mode checks for an existing row with the same key. In edit mode the key boxes
        ' are locked, so the key cannot change.
        If TableLayoutPanel8.Tag = 1 Then
            If ZaiCheck(True) = False Then Exit Sub
        End If

        ' Declining keeps the current mode and puts focus back on the first editable box for that
        ' mode.
        If MsgBox("登録します。" & ControlChars.CrLf & ControlChars.CrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> vbYes Then
            If TableLayoutPanel8.Tag = 1 Then
                TextBox6.Focus()
            End If
            ' In edit mode DataUpd has locked TextBox10, so focus goes to TextBox8 when the
            ' supplier is editable and to TextBox11 otherwise.
            If TableLayoutPanel8.Tag = 2 Then
                If TextBox8.ReadOnly = True Then
                    If TextBox10.ReadOnly = True Then
                        TextBox11.Focus()
                    Else
                        TextBox10.Focus()
                    End If
                Else
                    TextBox8.Focus()
                End If
            End If
            Exit Sub
        End If

        If TableLayoutPanel8.Tag = 1 Then

            ' Text values have single quotes doubled; the price is bound and the count goes in
            ' unquoted, relying on the checks above. The 入庫, 出庫 and 返却 dates start as empty strings.
            SqlText = "INSERT INTO 在庫マスタ (" &
                    "物品コード, " &
                    "棚番コード, " &
                    "ロット番号, " &
                    "仕入先コード, " &
                    "受入単価, " &
                    "在庫数, " &
                    "登録日付, " &
                    "入庫日付, " &
                    "出庫日付, " &
                    "返却日付) VALUES( '" &
                    Replace(Trim(TextBox1.Text), "'", "''") & "','" &
                    Replace(Trim(TextBox6.Text), "'", "''") & "','" &
                    Replace(Trim(TextBox10.Text), "'", "''") & "','" &
                    Replace(Trim(TextBox8.Text), "'", "''") & "', " &
                    "?, " &
                    Trim(TextBox11.Text) & ",'" &
                    Format(Date.Now, "yyyy/MM/dd") & "','" &
                    "','" &
                    "','" &
                    "' )"

            '   SQLを実行します。
            If CDbCtrl.QueryDbByCmdExecute(SqlText, Double.Parse(Trim(TextBox12.Text))) < 0 Then
                ' A negative result from QueryDbByCmdExecute is treated as failure. The form stays
                ' in add mode with the entered values.
                MsgBox("在庫マスタ登録でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
                Exit Sub
            End If

            ' The bound boxes do not write into the grid row under Mono, so the grid is read back from
            ' 在庫マスタ. DataIns then appends a fresh blank row, so the screen stays in add mode.
            Call DataRead()
            Call DataIns()
        End If

        ' Edit mode changes only supplier, price and count. The row is found by item, location and
        ' lot, which DataUpd made read-only.
        If TableLayoutPanel8.Tag = 2 Then

            ' The price again goes through the ? placeholder, with the parsed Double passed as the
            ' extra argument. The count is placed in the text unquoted.
            SqlText = "UPDATE 在庫マスタ SET " &
                    "仕入先コード = '" & Replace(Trim(TextBox8.Text), "'", "''") & "'," &
                    "受入単価 = ?," &
                    "在庫数 = " & Trim(TextBox11.Text) & " WHERE " &
                    "物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "' AND " &
                    "棚番コード = '" & Replace(Trim(TextBox6.Text), "'", "''") & "' AND " &
                    "ロット番号 = '" & Replace(Trim(TextBox10.Text), "'", "''") & "'"
            '   SQLを実行します。
            If CDbCtrl.QueryDbByCmdExecute(SqlText, Double.Parse(Trim(TextBox12.Text))) < 0 Then
                MsgBox("在庫マスタ登録でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
                Exit Sub
            End If

            ' DataRead rebuilds the grid from the saved data, and DataEnd returns to browse mode.
            ' Tag is 2 here, so DataEnd removes no row.
            Call DataRead()
            Call DataEnd()
        End If

        ' Runs after a successful add or edit and rewrites the item's total stock in 物品マスタ.
        Call HinUpdate()
    End Sub
    '   *********************************
    '   *  ファンクション２（取消）
    '   *********************************
    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click


        ' TableLayoutPanel8 is enabled only in add or edit mode. F2 therefore cancels the entry
        ' there, and otherwise clears the whole screen.
        If TableLayoutPanel8.Enabled = True Then
            If TableLayoutPanel8.Tag = 1 Then
                ' Drops the blank row that DataIns appended. DataIns then appends a fresh one, so
                ' cancelling keeps the screen in add mode with empty values.
                DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)
                If DataGridView1.RowCount <> 0 Then
                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True
                End If
                ' The selection line above runs only if rows remain, because the current cell's
                ' row index is needed.
                Call DataIns()          '   DataIns()にてtagの更新を行う
            End If
            If TableLayoutPanel8.Tag = 2 Then
                Dim ii As Integer
                ' Restores each cell from the Tag snapshot that the F4 handler took before editing
                ' began.
                For ii = 0 To DataGridView1.CurrentRow.Cells.Count - 1
                    DataGridView1.CurrentRow.Cells(ii).Value = DataGridView1.CurrentRow.Cells(ii).Tag
                Next
                ' ReadValue reloads each bound box from the restored row, so the boxes match the
                ' grid again.
                TextBox6.DataBindings("TEXT").ReadValue()
                TextBox7.DataBindings("TEXT").ReadValue()
                TextBox8.DataBindings("TEXT").ReadValue()
                TextBox9.DataBindings("TEXT").ReadValue()
                TextBox10.DataBindings("TEXT").ReadValue()
                TextBox11.DataBindings("TEXT").ReadValue()
                TextBox12.DataBindings("TEXT").ReadValue()
                Call DataUpd()          '   DataUpd()にてtagの更新を行う
            End If
        Else
            ' No entry is open, so F2 resets the form to its state before an item code was read.
            Call DispClear()
        End If

    End Sub

    '   *********************************
    '   *  ファンクション３（追加）
    '   *********************************
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        ' Adding needs GridDT, because DataIns appends its new row to that table.
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If
        Call DataIns()          '   DataIns()にてtagの更新を行う
    End Sub
    '   *********************************
    '   *  ファンクション４（訂正）
    '   *********************************
    Private Sub BtnFnc04_Click(sender As Object, e As EventArgs) Handles BtnFnc04.Click
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("訂正できるデータが存在しません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If

        Dim ii As Integer
        ' Snapshots each cell value into the cell's Tag. The F2 and F10 handlers copy it back when
        ' the edit is cancelled.
        For ii = 0 To DataGridView1.CurrentRow.Cells.Count - 1
            DataGridView1.CurrentRow.Cells(ii).Tag = DataGridView1.CurrentRow.Cells(ii).Value
        Next
        Call DataUpd()          '   DataUpd()にてtagの更新を行う
    End Sub
    '   *********************************
    '   *  ファンクション５（削除）
    '   *********************************
    Private Sub BtnFnc05_Click(sender As Object, e As EventArgs) Handles BtnFnc05.Click
        Dim SqlText As String
        Dim tCode As String
        Dim sCode As String

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("削除できるデータが存在しません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If

        If MsgBox("選択されている行を削除します。" & ControlChars.CrLf &
                  ControlChars.CrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> vbYes Then
            DataGridView1.Focus()
            Exit Sub
        End If

        ' The row is identified by item code, by 棚番コード in cell 0 and by ロット番号 in cell 2 of the
        ' selected row.
        tCode = Trim(DataGridView1.CurrentRow.Cells(0).Value)
        sCode = Trim(DataGridView1.CurrentRow.Cells(2).Value)
        ' A lot-less (全数管理) row has an empty lot, so it is matched by item and location alone.
        SqlText = "DELETE FROM 在庫マスタ WHERE 物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "' AND 棚番コード = '" & Replace(tCode, "'", "''") & "' AND ロット番号 = '" & Replace(sCode, "'", "''") & "'"
        '   SQLを実行します。
        If CDbCtrl.QueryDbByCmdExecute(SqlText) < 0 Then
            MsgBox("在庫マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Exit Sub
        End If

        ' The grid is read back only when the total is rewritten (under Mono, Rows.RemoveAt on the
        ' bound grid left the wrong row). If that fails, the record is gone but stays listed.
        If HinUpdate() = True Then
            Call DataRead()
            If DataGridView1.RowCount <> 0 Then
                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True
            End If
        End If

    End Sub
    '   *********************************
    '   *  ファンクション６（全削除）
    '   *********************************
    Private Sub BtnFnc06_Click(sender As Object, e As EventArgs) Handles BtnFnc06.Click
        Dim SqlText As String

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("削除できるデータが存在しません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If

        If MsgBox("全て削除します。" & ControlChars.CrLf &
                   ControlChars.CrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> vbYes Then
            DataGridView1.Focus()
            Exit Sub
        End If

        ' Removes every stock row of the item whatever its location or lot. HinUpdate then finds
        ' no rows and writes a total of 0.
        SqlText = "DELETE FROM 在庫マスタ WHERE 物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
        '   SQLを実行します。
        If CDbCtrl.QueryDbByCmdExecute(SqlText) < 0 Then
            MsgBox("在庫マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Exit Sub
        End If

        ' The screen clears only after the total has been rewritten. If that fails, the deleted
        ' rows stay listed.
        If HinUpdate() = True Then
            Call DispClear()
        End If

    End Sub
    '   *********************************
    '   *  ファンクション１０（閉じる／中止）
    '   *********************************
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        ' F10 reads 中止 during entry and 閉じる otherwise, so the same key aborts the entry or closes
        ' the form.
        If TableLayoutPanel8.Enabled = True Then
            If TableLayoutPanel8.Tag = 2 Then
                Dim ii As Integer
                ' Same restore as F2 in edit mode: cells come back from their Tag snapshot, and
                ' the bound boxes are re-read.
                For ii = 0 To DataGridView1.CurrentRow.Cells.Count - 1
                    DataGridView1.CurrentRow.Cells(ii).Value = DataGridView1.CurrentRow.Cells(ii).Tag
                Next
                TextBox6.DataBindings("TEXT").ReadValue()
                TextBox7.DataBindings("TEXT").ReadValue()
                TextBox8.DataBindings("TEXT").ReadValue()
                TextBox9.DataBindings("TEXT").ReadValue()
                TextBox10.DataBindings("TEXT").ReadValue()
                TextBox11.DataBindings("TEXT").ReadValue()
                TextBox12.DataBindings("TEXT").ReadValue()
            End If
            ' In add mode DataEnd removes the appended blank row before returning to browse mode.
            Call DataEnd()
        Else
            ' Closing raises FormClosing, which drops GridDT and the database helper.
            Me.Close()
        End If
    End Sub

    '   *********************************
    '   *  画面クリア
    '   *********************************
    Private Sub DispClear()
        '   データグリッドビュールのデータテーブルの情報をクリアします。
        If GridDT IsNot Nothing Then
            ' Detaching the data source empties the grid. The bound text boxes keep their old
            ' bindings until the next DataRead clears them.
            GridDT = Nothing
            DataGridView1.DataSource = Nothing
        End If

        '物品コード入力項目
        Me.TextBox1.Text = ""

        Me.TextBox2.Text = ""
        '型式
        Me.TextBox3.Text = ""
        '形状寸法
        Me.TextBox4.Text = ""
        ' 全数管理 is the default type until DataRead maps 管理区分. DataIns reads this text to decide
        ' whether the lot box is editable.
        Me.TextBox5.Text = "全数管理"
        'LotNo    ※MDI関連    在庫数ではなくlotnoに変更
        Me.TextBox10.Text = ""

        '棚番
        Me.TextBox6.Text = ""
        Me.TextBox7.Text = ""
        '仕入先
        Me.TextBox8.Text = ""
        Me.TextBox9.Text = ""
        ' Count and price show the same defaults that the F1 handler substitutes for blank boxes.
        Me.TextBox11.Text = "0"
        '受入単価
        Me.TextBox12.Text = "0.00"

        Me.TextBox1.ReadOnly = False

        Me.Button1.Enabled = True

        BtnFnc01.Text = ""

        ' Every function key except F10 is disabled until DataRead succeeds, and F10 then acts as
        ' close.
        BtnFnc01.Enabled = False
        BtnFnc02.Enabled = False
        BtnFnc03.Enabled = False
        BtnFnc04.Enabled = False
        BtnFnc05.Enabled = False
        BtnFnc06.Enabled = False

        ' Both entry panels stay disabled until an item is loaded.
        TableLayoutPanel7.Enabled = False
        TableLayoutPanel8.Enabled = False

        '    （MDI関連）      カーソルセットを一番上に移動
        Me.TextBox1.Focus()
    End Sub
    '   *********************************
    '   *  追加可能
    '   *********************************
    Private Sub DataIns()
        '   データセットにデータ行を追加
        Dim tRow As DataRow
        ' The new row starts with empty codes and names, a count of 0 and a price of 0.00.
        tRow = GridDT.NewRow()
        tRow.Item("棚番コード") = ""
        tRow.Item("棚番名") = ""
        tRow.Item("仕入先コード") = ""
        tRow.Item("仕入先名") = ""
        tRow.Item("ロット番号") = ""
        tRow.Item("在庫数") = "0"
        tRow.Item("在庫単価") = "0.00"

        ' After the row is added, the cursor moves to the last grid row. Because the grid and the
        ' text boxes bind to the same GridDT, the boxes then show the new row's values.
        GridDT.Rows.Add(tRow)

        '   追加されたデータ行にカーソルを移動
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1)

        '   入力可能に変更
        TextBox6.TabStop = True
        TextBox6.ReadOnly = False
        ' The lot box opens only for ロット管理 and 単品管理. Under 全数管理 the lot stays empty, as the F1
        ' handler allows.
        If TextBox5.Text = "全数管理" Then
            TextBox10.TabStop = False
            TextBox10.ReadOnly = True
        Else
            TextBox10.TabStop = True
            TextBox10.ReadOnly = False
        End If
        Me.Button2.Enabled = True

        BtnFnc01.Text = "登録"
        BtnFnc03.Text = ""
        BtnFnc04.Text = ""
        BtnFnc05.Text = ""
        BtnFnc06.Text = ""
        BtnFnc10.Text = "中止"

        BtnFnc01.Enabled = True
        BtnFnc03.Enabled = False
        BtnFnc04.Enabled = False
        BtnFnc05.Enabled = False
        BtnFnc06.Enabled = False

        ' The grid is disabled during entry, so the current row, and the boxes bound to it, cannot
        ' change until DataEnd.
        DataGridView1.Enabled = False
        ' Mode 1 tells the F1, F2 and F10 handlers and DataEnd that the current row is an unsaved
        ' appended row.
        TableLayoutPanel8.Tag = 1
        TableLayoutPanel8.Enabled = True
        TextBox6.Focus()
    End Sub
    '   *********************************
    '   *  訂正可能
    '   *********************************
    Private Sub DataUpd()
        ' Location and lot form the row's key in the UPDATE's WHERE, so both are locked while
        ' editing.
        TextBox6.TabStop = False
        TextBox10.TabStop = False
        TextBox6.ReadOnly = True
        TextBox10.ReadOnly = True

        Me.Button2.Enabled = False

        BtnFnc01.Text = "登録"
        BtnFnc03.Text = ""
        BtnFnc04.Text = ""
        BtnFnc05.Text = ""
        BtnFnc06.Text = ""
        BtnFnc10.Text = "中止"

        BtnFnc01.Enabled = True
        BtnFnc03.Enabled = False
        BtnFnc04.Enabled = False
        BtnFnc05.Enabled = False
        BtnFnc06.Enabled = False

        DataGridView1.Enabled = False
        ' Mode 2 makes F1 run the UPDATE and makes F2 and F10 restore the Tag snapshot.
        TableLayoutPanel8.Tag = 2
        TableLayoutPanel8.Enabled = True
        ' Since the lot box was just locked, focus goes to TextBox8 when the supplier is editable
        ' and to TextBox11 otherwise.
        If TextBox8.ReadOnly = True Then
            If TextBox10.ReadOnly = True Then
                TextBox11.Focus()
            Else
                TextBox10.Focus()
            End If
        Else
            TextBox8.Focus()
        End If

    End Sub
    '   *********************************
    '   *  終了可能
    '   *********************************
    Private Sub DataEnd()

        ' Only an unsaved added row is removed. In edit mode the row already exists in 在庫マスタ.
        If TableLayoutPanel8.Tag = 1 Then
            DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)
            If DataGridView1.RowCount <> 0 Then
                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True
            End If
        End If

        ' The captions and enabled states here are the browse-mode mirror of the ones set in
        ' DataIns and DataUpd.
        BtnFnc01.Text = ""
        BtnFnc03.Text = "追加"
        BtnFnc04.Text = "訂正"
        BtnFnc05.Text = "削除"
        BtnFnc06.Text = "全削除"
        BtnFnc10.Text = "閉じる"

        BtnFnc01.Enabled = False
        BtnFnc03.Enabled = True
        BtnFnc04.Enabled = True
        BtnFnc05.Enabled = True
        BtnFnc06.Enabled = True

        DataGridView1.Enabled = True
        ' Mode 0 is browse. The panel is disabled again, so F2 and F10 take their no-entry
        ' branches.
        TableLayoutPanel8.Tag = 0
        TableLayoutPanel8.Enabled = False
        DataGridView1.Focus()

    End Sub
    '   *********************************
    '   *  読込（物品コード入力後　Enter）
    '   *********************************
    Private Sub DataRead()
        Dim SqlText As String
        Dim DbDataArray As Collection = Nothing

        ' The same length rule as the F1 handler, applied to the item code before it is used in a
        ' query.
        If chkMaxLength(TextBox1) = False Then
            MsgBox("物品CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        DbDataArray = Nothing
        ' Single quotes in the code are doubled before the code is placed inside the quoted
        ' literal.
        SqlText = "SELECT * FROM 物品マスタ WHERE " &
                  "物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
        '   実行結果を取得
        DbDataArray = CDbCtrl.SelectDbByCmdArray(SqlText)
        '   SQLが失敗したとき
        If DbDataArray Is Nothing Then
            ' Nothing from SelectDbByCmdArray is treated as a failed query, and zero rows as an
            ' unknown item.
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Exit Sub
        End If
        '   物品CDに該当するデータがない時
        If DbDataArray.Count = 0 Then
            MsgBox("物品CDはマスタに未登録です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            TextBox1.Focus()
            Exit Sub
        End If

        ' Once an item is found, its code is locked and its search button disabled until
        ' DispClear. All later SQL keys on TextBox1.
        Me.TextBox1.ReadOnly = True
        Me.Button1.Enabled = False
        BtnFnc02.Enabled = True
        BtnFnc03.Enabled = True
        BtnFnc04.Enabled = True
        BtnFnc05.Enabled = True
        BtnFnc06.Enabled = True
        TableLayoutPanel7.Enabled = True

        '-----物品名・型式・形状寸法・区分
        Me.TextBox2.Text = DbDataArray.Item(1).Item("物品名")
        Me.TextBox3.Text = DbDataArray.Item(1).Item("型式")
        Me.TextBox4.Text = DbDataArray.Item(1).Item("形状寸法")

        ' 管理区分 0, 1 and 2 map to 全数管理, ロット管理 and 単品管理. Any other value leaves TextBox5 unchanged.
        Select Case DbDataArray.Item(1).Item("管理区分")
            Case 0
                Me.TextBox5.Text = "全数管理"
            Case 1
                Me.TextBox5.Text = "ロット管理"
            Case 2
                Me.TextBox5.Text = "単品管理"
        End Select

        ' GridDT is dropped before the stock query. If that query fails, it stays Nothing and F3
        ' to F6 report that no search has run.
        If GridDT IsNot Nothing Then GridDT = Nothing

        '   データベースControlクラスのインスタンスを破棄します。
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing

        '   データベースControlクラスのインスタンスを再度作成します。
        CDbCtrl = New ClassDbCtrl()

        ' Column order fixes the grid indexes used elsewhere: 0 location, 1 location name, 2 lot,
        ' 3 count, 4 price, 5 supplier, 6 supplier name, then the four dates.
        SqlText = "SELECT " &
                "A.棚番コード, " &      '   在庫マスタの棚番コード
                "B.棚番名, " &          '   棚番マスタの棚番名
                "A.ロット番号, " &    '   在庫マスタのlotno    ※MDI関連
                "IFNULL(A.在庫数, 0) 在庫数, " &          '   在庫マスタの在庫数
                "CAST(IFNULL(A.受入単価, 0) AS REAL) 在庫単価, " &            '   在庫マスタの受入単価
                "A.仕入先コード, " &
                "C.仕入先名, " &
                "A.登録日付, " &
                "A.入庫日付, " &
                "A.出庫日付, " &
                "A.返却日付" &
                " FROM 在庫マスタ A" &              '   在庫マスタ
                " LEFT OUTER JOIN 棚番マスタ B" &   'LEFT OUTER JOIN はLEFT OUTER JOIN以降の指定条件に該当するデータがない時に全てのデータを取得
                " ON (A.棚番コード = B.棚番コード)" & '   在庫マスタにのみ存在する棚番コードを取得
                " LEFT OUTER JOIN 仕入先マスタ C" & '   仕入先マスタ
                " ON (A.仕入先コード = C.仕入先コード)" & '   在庫マスタにのみ存在する仕入先コードを取得
                " WHERE " &                         '   検索条件（在庫マスタの物品コードを条件とする）
                "A.物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'" &
                " ORDER BY " &                      '   並び順
                "A.棚番コード, " &                      '   第１キーは棚番コード
                "A.ロット番号"                      '   第２キーはlotno       ※MDI関連

        '   実行結果を取得
        GridDT = CDbCtrl.SelectDbByCmdTable(SqlText)
        '   SQLが失敗したとき
        If GridDT Is Nothing Then
            ' The item fields above are already filled and locked. Only the stock list is missing.
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT

        ' The ideographic space (U+3000) is appended to these three header texts.
        DataGridView1.Columns(0).HeaderText = "棚番CD" + ChrW(&H3000)
        DataGridView1.Columns(2).HeaderText = "LotNo." + ChrW(&H3000)
        DataGridView1.Columns(5).HeaderText = "仕入先CD" + ChrW(&H3000)
        ' The count and price columns are right-aligned.
        DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim ii As Integer
        For ii = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ii).SortMode = DataGridViewColumnSortMode.NotSortable
            '   ヘッダーの書式を設定
            DataGridView1.Columns(ii).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        ' Widths are measured once with auto-size, stored in each column's Tag, and then applied
        ' with auto-size off. The user can then resize columns freely.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        For ii = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ii).Tag = DataGridView1.Columns(ii).Width
        Next

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For ii = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ii).Width = DataGridView1.Columns(ii).Tag
        Next
        DataGridView1.AllowUserToResizeColumns = True

        ' Existing bindings are cleared first, because adding a second binding to the same
        ' property raises an exception when DataRead runs again.
        TextBox6.DataBindings.Clear()
        TextBox7.DataBindings.Clear()
        TextBox8.DataBindings.Clear()
        TextBox9.DataBindings.Clear()
        TextBox10.DataBindings.Clear()
        TextBox11.DataBindings.Clear()
        TextBox12.DataBindings.Clear()

        ' Each box follows the grid's current row. OnPropertyChanged writes every change of the
        ' box text into the row's column.
        TextBox6.DataBindings.Add("TEXT", GridDT, "棚番コード", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox7.DataBindings.Add("TEXT", GridDT, "棚番名", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox8.DataBindings.Add("TEXT", GridDT, "仕入先コード", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox9.DataBindings.Add("TEXT", GridDT, "仕入先名", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox10.DataBindings.Add("TEXT", GridDT, "ロット番号", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox11.DataBindings.Add("TEXT", GridDT, "在庫数", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox12.DataBindings.Add("TEXT", GridDT, "在庫単価", True, DataSourceUpdateMode.OnPropertyChanged)

        DataGridView1.Focus()
    End Sub


    ''   *********************************
    ''   *  棚番存在確認
    ''   *********************************
    Private Function LocCheck(Check As Boolean) As Boolean
        Dim SqlText As String
        Dim DbDataArray As Collection = Nothing

        ' A blank location skips the lookup, clears the name and returns True. The F1 handler
        ' rejects blank locations separately.
        If Trim(TextBox6.Text) <> "" Then
            '   データベースControlクラスのインスタンスを破棄します。
            If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
            '   データベースControlクラスのインスタンスを作成します。
            CDbCtrl = New ClassDbCtrl()
            SqlText = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE " &
                   "棚番コード = '" & Replace(Trim(TextBox6.Text), "'", "''") & "'"
            If DbDataArray IsNot Nothing Then DbDataArray = Nothing
            '   実行結果を取得
            DbDataArray = CDbCtrl.SelectDbByCmdArray(SqlText)

            '   棚番コードに該当するデータがない時
            If DbDataArray.Count = 0 Then
                ' Only the save path (Check = True) shows the warning and moves focus. The
                ' LostFocus call fails silently.
                If Check = True Then
                    MsgBox("棚番CDはマスタに未登録です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
                    TextBox6.SelectAll()
                    TextBox6.Focus()
                End If
                ' The name is cleared both in the box and in cell 1, so the grid never shows a
                ' stale name for an unknown code.
                TextBox7.Text = ""
                DataGridView1.CurrentRow.Cells(1).Value = Me.TextBox7.Text
                DataGridView1.Refresh()
                Return False
            Else
                ' The master's name replaces whatever the box held, so the typed code decides the
                ' name shown.
                TextBox7.Text = DbDataArray.Item(1).Item("棚番名")
            End If

        Else
            TextBox7.Text = ""
        End If
        ' Found and blank codes both end here: the resolved name is copied into cell 1 and True is
        ' returned.
        DataGridView1.CurrentRow.Cells(1).Value = Me.TextBox7.Text
        DataGridView1.Refresh()
        Return True
    End Function
    ''   *********************************
    ''   *  仕入先存在確認
    ''   *********************************
    Private Function SiiCheck(Check As Boolean) As Boolean
        Dim SqlText As String
        Dim DbDataArray As Collection = Nothing

        ' A blank supplier is valid. The name is cleared and True is returned, so the supplier is
        ' optional.
        If Trim(TextBox8.Text) <> "" Then
            '   データベースControlクラスのインスタンスを破棄します。
            If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
            '   データベースControlクラスのインスタンスを作成します。
            CDbCtrl = New ClassDbCtrl()
            SqlText = "SELECT 仕入先コード, 仕入先名 FROM 仕入先マスタ WHERE " &
                   "仕入先コード = '" & Replace(Trim(TextBox8.Text), "'", "''") & "'"
            If DbDataArray IsNot Nothing Then DbDataArray = Nothing
            '   実行結果を取得
            DbDataArray = CDbCtrl.SelectDbByCmdArray(SqlText)

            '   仕入先コードに該当するデータがない時
            If DbDataArray.Count = 0 Then
                If Check = True Then
                    MsgBox("仕入先CDはマスタに未登録です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
                    TextBox8.SelectAll()
                    TextBox8.Focus()
                End If
                ' An unknown supplier clears the name in the box and in grid cell 6 before
                ' returning False.
                TextBox9.Text = ""
                DataGridView1.CurrentRow.Cells(6).Value = Me.TextBox9.Text
                DataGridView1.Refresh()
                Return False
            Else
                TextBox9.Text = DbDataArray.Item(1).Item("仕入先名")
            End If

        Else
            ' Cell 6 is refreshed below as well, so the grid matches the box after any outcome.
            TextBox9.Text = ""
        End If
        DataGridView1.CurrentRow.Cells(6).Value = Me.TextBox9.Text
        DataGridView1.Refresh()
        Return True
    End Function
    ''   *********************************
    ''   *  在庫存在確認
    ''   *********************************
    Private Function ZaiCheck(Check As Boolean) As Boolean
        Dim SqlText As String
        Dim DbDataArray As Collection = Nothing

        '   データベースControlクラスのインスタンスを破棄します。
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        '   データベースControlクラスのインスタンスを作成します。
        CDbCtrl = New ClassDbCtrl()

        '    （MDI関連）在庫マスタにおいて、管理区分によって主キーが異なるのでそれに対応した読込処理へと変更
        If TextBox5.Text = "単品管理" Then
            ' Under 単品管理 the key is item plus lot, whatever the location. For example, lot A1
            ' stored under location X blocks adding A1 under location Y.
            SqlText = "SELECT 物品コード, 棚番コード, ロット番号 FROM 在庫マスタ WHERE " &
                            "物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "' AND " &
                        "ロット番号 = '" & Replace(Trim(TextBox10.Text), "'", "''") & "'"
        Else
            ' Other types key on item, location and lot. With 全数管理 the lot is empty, so only one
            ' row per location is allowed.
            SqlText = "SELECT 物品コード, 棚番コード, ロット番号 FROM 在庫マスタ WHERE " &
                "物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "' AND " &
                "棚番コード = '" & Replace(Trim(TextBox6.Text), "'", "''") & "' AND " &
                "ロット番号 = '" & Replace(Trim(TextBox10.Text), "'", "''") & "'"
        End If
        If DbDataArray IsNot Nothing Then DbDataArray = Nothing
        '   実行結果を取得
        DbDataArray = CDbCtrl.SelectDbByCmdArray(SqlText)

        '   物品コードおよび棚番コードに該当するデータが既に存在
        If DbDataArray.Count Then
            ' A nonzero Count converts to True, so any matching row is treated as a duplicate and
            ' the add is refused.
            If Check = True Then
                If TextBox5.Text = "全数管理" Then
                    MsgBox("指定された棚番には既に登録済みです。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
                Else
                    MsgBox("指定されたLotNo.は既に登録済みです。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
                End If
                ' Focus always returns to the location box, including when the lot caused the
                ' clash.
                TextBox6.SelectAll()
                TextBox6.Focus()
            End If
            Return False
        End If

        Return True
    End Function

    ''   *********************************
    ''   *  データ更新処理
    ''   *********************************
    Private Function HinUpdate() As Boolean
        Dim SqlText As String
        Dim DbDataArray As Collection = Nothing
        Dim Kosuu As Integer

        '   データベースControlクラスのインスタンスを破棄します。
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        '   データベースControlクラスのインスタンスを再度作成します。
        CDbCtrl = New ClassDbCtrl()

        ' If the item has no stock rows left, GROUP BY returns no row, so the total written is 0.
        ' This happens after F6.
        Kosuu = 0
        '   物品マスタの更新
        SqlText = "SELECT " &
                "物品コード, " &     '   在庫マスタの物品コード
                "IFNULL(SUM(在庫数), 0) 在庫合計" &     '   在庫マスタの在庫数合計
                " FROM 在庫マスタ" &
                " WHERE " &                         '   検索条件（在庫マスタの物品コードを条件とする）
                "物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'" &
                " GROUP BY " &
                "物品コード"
        ' The sum covers every location and lot of the item; for example, rows of 3 and 5 give 8.
        If DbDataArray IsNot Nothing Then DbDataArray = Nothing
        '   実行結果を取得
        DbDataArray = CDbCtrl.SelectDbByCmdArray(SqlText)

        '   合計数の取得
        If DbDataArray.Count Then
            ' The total is parsed as an Integer. Each row is limited to 999999 by the F1 handler.
            Kosuu = Integer.Parse(DbDataArray.Item(1).Item("在庫合計"))
        End If


        ' Writes the total together with a date, a time and a combined timestamp, each taken from
        ' its own Date.Now call.
        SqlText = "UPDATE 物品マスタ SET " &
                   "在庫数 = " & Kosuu.ToString & "," &
                   "更新日付 = '" & Format(Date.Now, "yyyy/MM/dd") & "'," &
                   "更新時刻 = '" & Format(Date.Now, "HH:mm:ss") & "'," &
                   "更新日時 = '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' WHERE " &
                   "物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
        '   SQLを実行します。
        If CDbCtrl.QueryDbByCmdExecute(SqlText) < 0 Then
            ' Returning False lets the delete handlers skip refreshing the screen. The F1 handler
            ' ignores the result.
            MsgBox("物品マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Return False
        End If

        Return True

    End Function

End Class
