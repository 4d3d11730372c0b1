Public Class FrmWin31
    Private CDbCtrl As ClassDbCtrl = Nothing
    Private GridDT As DataTable
    ''' <summary>
    ''' Holds the code of the row picked with the select button or by double-click, taken from grid
    ''' column 0. The close button resets it to empty, and closing the form any other way leaves it
    ''' as it was, initially empty.
    ''' </summary>
    Public HinCode As String = ""
    Public HinName As String = ""
    '------------------------------------------------------------------------------------------------------------------
    'フォームロード
    '------------------------------------------------------------------------------------------------------------------
    Private Sub FrmWin31_Load(sender As Object, e As EventArgs) Handles Me.Load
        'クラスのインスタンス作成
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        ' The search handler only runs DataFind once this instance exists, so TextChanged events
        ' raised while the form is still initializing do not query the database.
        CDbCtrl = New ClassDbCtrl()
    End Sub
    '------------------------------------------------------------------------------------------------------------------
    'フォーム表示完了時
    '------------------------------------------------------------------------------------------------------------------
    Private Sub FrmWin31_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '型式読み込み処理
        CategoryRead()

        '全クリア処理
        TextBox1.Text = ""
        ' Assigning these clears the filters, and with CDbCtrl already created, any TextChanged
        ' raised here goes straight to DataFind.
        TextBox2.Text = ""
        TextBox4.Text = ""
        ' Index 0 is the blank item CategoryRead adds first, so CategoryRead must run before this
        ' line or the index would not exist.
        ComboBox1.SelectedIndex = 0

        'テキストボックス１へカーソルを移す
        TextBox1.Focus()

        'デザイナーでRowHeadersVisibleをAutoSizeColumnsModeをFillにすると表示位置がおかしくなるのでその対策処理
        DataGridView1.RowHeadersVisible = False
        ' Undocking, shrinking the height and docking again makes the grid recompute its layout so
        ' it fills the form with the row headers hidden.
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        '検索実行
        DataFind()
    End Sub
    '------------------------------------------------------------------------------------------------------------------
    'フォームクローズ時
    '------------------------------------------------------------------------------------------------------------------
    Private Sub FrmWin31_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'レーコードバッファのデータテーブルのクリア処理
        If GridDT IsNot Nothing Then GridDT = Nothing
        'クラスの開放
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
    End Sub
    '------------------------------------------------------------------------------------------------------------------
    'キー入力時の処理
    '------------------------------------------------------------------------------------------------------------------
    Private Sub FrmWin31_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        '押下されたキーはENTERか？
        If e.KeyCode = Keys.Enter Then
            'ただ単にENTERなのか、それともSHIFTも一緒に押されているのか
            If e.Modifiers <> Keys.Shift Then
                'ENTERのみの場合は、カーソルを「次の」コントロールへ移す
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            Else
                'SHIFTが同時に押されている場合は、カーソルを「前の」コントロールに移す
                Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
            End If
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------------
    'コンボボックス内の文字が変わったときの処理
    '-------------------------------------------------------------------------------------------------------------------
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, TextBox4.TextChanged, ComboBox1.TextChanged
        ' This guard skips searches fired before Load has created CDbCtrl, such as text set during
        ' control initialization.
        If CDbCtrl Is Nothing = False Then
            DataFind()
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------------
    'グリッドキー入力時の処理
    '-------------------------------------------------------------------------------------------------------------------
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking Enter as handled stops the grid from applying its default Enter action of
            ' moving to the next row, so the current row stays on the one the user picked.
            e.Handled = True
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------------
    'グリッドダブルクリック時の処理
    '-------------------------------------------------------------------------------------------------------------------
    Private Sub DataGridView1_DoubleClick(sender As Object, e As EventArgs) Handles DataGridView1.DoubleClick
        ' Double-clicking a row takes the same path as the select button, including its checks and
        ' closing the form.
        BtnFnc01_Click(sender, e)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------
    '選択
    '-------------------------------------------------------------------------------------------------------------------
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        'データグリッド未検索状態ならリターン
        If GridDT Is Nothing = True Then
            ' GridDT stays Nothing when no search has produced a table yet.
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If
        'データテーブルに行が一つも無ければ操作は出来ない
        If GridDT.Rows.Count = 0 Then
            MsgBox("選択できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If
        '物品コード入力を求める場合は一覧グリッドから物品コードを取得します
        HinCode = DataGridView1.CurrentRow.Cells.Item(0).Value
        HinName = DataGridView1.CurrentRow.Cells.Item(1).Value

        '当フォームを閉じる
        Me.Close()
    End Sub
    '-------------------------------------------------------------------------------------------------------------------
    '閉じる
    '-------------------------------------------------------------------------------------------------------------------
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        ' Clearing both values tells the caller that nothing was chosen.
        HinCode = ""
        HinName = ""
        '当フォームを閉じる
        Me.Close()
    End Sub
    '-------------------------------------------------------------------------------------------------------------------
    'データーテーブルに物品テーブルの検索結果を発生させる
    '------------------------------------------------------------------------------------------------------------------
    Private Sub DataFind()
        '前回取得データをクリア
        If GridDT Is Nothing = False Then GridDT = Nothing
        ' Every search discards the previous table and database object and starts with a new
        ' ClassDbCtrl.
        If CDbCtrl Is Nothing = False Then CDbCtrl = Nothing

        'クラスのインスタンス作成
        CDbCtrl = New ClassDbCtrl

        '基本SQL文
        Dim SQL As String = "SELECT " +
                                    "物品コード, " +
                                    "物品名, " +
                                    "型式, " +
                                    "形状寸法, " +
                                    "在庫数, " +
                                    "単位, " +
                                    "CASE " +
                                      "WHEN 管理区分 =  0 THEN '全数管理'      " +
                                       "WHEN 管理区分 =  1 THEN 'ロット管理'      " +
                                       "WHEN 管理区分 =  2 THEN '単品管理' " +
                                    "END " +
                                    "管理区分 " +
                              "FROM 物品マスタ WHERE 物品コード IS NOT NULL"

        ' The fixed WHERE 物品コード IS NOT NULL lets every filter be appended with AND. Code, name and
        ' shape use %...% for substring matches, and single quotes are doubled to keep the text
        ' inside the literal, so "A'1" becomes AND 物品コード LIKE '%A''1%'.
        If Trim(TextBox1.Text) <> "" Then
            SQL += " AND 物品コード LIKE '%" + Replace(Trim(TextBox1.Text), "'", "''") + "%'"
        End If
        If Trim(TextBox2.Text) <> "" Then
            SQL += " AND 物品名 LIKE '%" + Replace(Trim(TextBox2.Text), "'", "''") + "%'"
        End If
        If Trim(ComboBox1.Text) <> "" Then
            ' The category filter has no % wildcards, so it matches the whole 型式 value from the
            ' combo box. The CASE above turns 管理区分 0, 1 and 2 into labels, and any other value
            ' yields NULL.
            SQL += " AND 型式 LIKE '" + Replace(Trim(ComboBox1.Text), "'", "''") + "'"
        End If
        If Trim(TextBox4.Text) <> "" Then
            SQL += " AND 形状寸法 LIKE '%" + Replace(Trim(TextBox4.Text), "'", "''") + "%'"
        End If

        ' Rows are always ordered by item code, and header clicks are disabled below, so this
        ' order is the only one the user sees.
        SQL += " ORDER BY 物品コード"
        'SELECTコマンド発行、結果を受け取る
        GridDT = CDbCtrl.SelectDbByCmdTable(SQL)
        ' Nothing from SelectDbByCmdTable marks a failed query, and the grid keeps showing its
        ' previous data source.
        If GridDT Is Nothing = True Then
            MsgBox("検索実行でエラーが発生しました。", vbCritical, "異常")
            Exit Sub
        End If
        DataGridView1.DataSource = GridDT
        ' Column indexes follow the SELECT order. Column 2 is 型式, shown under the heading カテゴリ,
        ' and column 4 is the stock count, right-aligned.
        DataGridView1.Columns(0).HeaderText = "物品CD　"
        DataGridView1.Columns(2).HeaderText = "カテゴリ　"
        DataGridView1.Columns(3).HeaderText = "形状・寸法　"
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim i As Integer
        For i = 0 To DataGridView1.ColumnCount - 1
            'ヘッダー部のクリック時の動きを禁止にする
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            'ヘッダーの文字を中央寄せ
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next i

        '手動に切り替えないと列幅の変更が効かない
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        ' DisplayedCells sizes each column to its visible content, and those widths are saved in
        ' Tag before the mode changes.
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next i
        ' After switching to None, the saved Tag widths are written back. Columns keep their
        ' fitted size but can now be resized by the user.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Width = DataGridView1.Columns(i).Tag
        Next i
        'ユーザーがカラムサイズを変えることは出来る
        DataGridView1.AllowUserToResizeColumns = True
    End Sub
    '-------------------------------------------------------------------------------------------------------------------
    'カテゴリーを読み込む
    '-------------------------------------------------------------------------------------------------------------------
    Private Sub CategoryRead()
        Dim Buff As String
        Dim DbDt As Collection = Nothing

        'コンボボックスをクリア
        ComboBox1.Items.Clear()
        ' The empty first entry stands for no category filter; the Shown handler selects it.
        ComboBox1.Items.Add("")

        '前回取得データをクリア
        If CDbCtrl Is Nothing = False Then CDbCtrl = Nothing
        'クラスのインスタンス作成
        CDbCtrl = New ClassDbCtrl
        Dim SQL3 As String = "SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番"
        'SELECT文を発行、存在しない場合そのレコードの型はなし
        If DbDt Is Nothing = False Then DbDt = Nothing
        ' Each element of the result is a Collection of one row's values, read by column name.
        DbDt = CDbCtrl.SelectDbByCmdArray(SQL3)
        If DbDt.Count <> 0 Then
            For Each R As Collection In DbDt
                Buff = Trim(R.Item("カテゴリ"))
                'コンボボックスは半角２文字分も横幅を取る為バッファの大きさを15で制限
                'SQLiteの文字数制限はただのヒントであり厳格なものではない
                If chkLength(Buff) > 30 Then
                    ComboBox1.Items.Add(getMidB(Buff, 0, 30))
                Else
                    ComboBox1.Items.Add(Buff)
                End If
            Next
        End If
    End Sub
End Class
