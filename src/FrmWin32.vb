Public Class FrmWin32
    ''' <summary>
    ''' Shared by every query method: Load, DataFind and CategoryRead each replace it with a new
    ''' ClassDbCtrl. The change handlers search only when it is not Nothing, so no query runs before
    ''' Load has created it.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing 'データベース制御クラス
    Private GridDT As DataTable 'グリッド画面項目のデータテーブル
    ''' <summary>
    ''' Before showing the form, the caller can set LocCode and HinCode as initial filters. BtnFnc01
    ''' overwrites all three fields from the chosen row, and BtnFnc10 blanks them. Closing the
    ''' window any other way leaves them as they were.
    ''' </summary>
    Public LocCode As String = "" '選択棚番コード
    Public HinCode As String = "" '選択物品コード
    Public LotNo As String = "" '選択ロット番号

    Private Sub FrmWin32_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'データベース制御クラスの初期化
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

    End Sub

    Private Sub FrmWin32_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' CategoryRead runs first so that ComboBox1 has its blank item before SelectedIndex is set
        ' to 0. It also creates CDbCtrl, so from here on each text assignment that changes a box
        ' fires TextChanged and runs DataFind.
        CategoryRead() '分類マスタ読込（初期化）

        '画面初期表示
        TextBox1.Text = HinCode
        TextBox2.Text = ""
        TextBox4.Text = LocCode
        CheckBox1.Checked = False
        ComboBox1.SelectedIndex = 0
        TextBox1.Focus()

        DataGridView1.RowHeadersVisible = False
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50 '流し込み中にスクロールバーが表示されるのを回避
        DataGridView1.Dock = DockStyle.Fill

    End Sub

    Private Sub FrmWin32_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'グリットデータをクリア
        If Not (GridDT Is Nothing) Then
            GridDT = Nothing
        End If

        'データベース制御クラスの開放
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If

    End Sub

    Private Sub FrmWin32_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim sftf As Boolean

        ' Only Shift alone counts as backward. For example, Shift+Enter moves focus to the
        ' previous control, while Ctrl+Shift+Enter still moves forward, because Modifiers then
        ' differs from Keys.Shift.
        sftf = True
        If e.Modifiers = Keys.Shift Then
            sftf = False
        End If

        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, sftf, True, True, True)
        End Select

    End Sub

    ''' <summary>
    ''' One handler serves four controls, so every keystroke in any of them rebuilds the query and
    ''' reloads the grid.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, TextBox4.TextChanged, ComboBox1.TextChanged

        If Not (CDbCtrl Is Nothing) Then
            DataFind() 'データ検索
        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        If Not (CDbCtrl Is Nothing) Then
            DataFind() 'データ検索
        End If

    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown

        'Enterキーによる行移動を無効化
        If e.KeyCode = Keys.Enter Then
            ' Suppressing Enter keeps the current row where the user put it, so the row that
            ' BtnFnc01 reads is the highlighted one.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Double-click goes through the same checks as the decision button, including the empty-result
    ''' warnings.
    ''' </summary>
    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick

        '決定ボタン押下処理呼出し
        BtnFnc01_Click(sender, e)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '物品検索ボタン押下

        Dim wFrmWin As FrmWin31

        wFrmWin = New FrmWin31

        '物品検索を表示
        wFrmWin.ShowDialog()

        ' An empty HinCode means the search form closed without a pick, so the current filter is
        ' kept. The explicit DataFind still searches when the picked code equals the text already
        ' shown, because TextChanged does not fire for an unchanged value.
        If wFrmWin.HinCode <> "" Then
            TextBox1.Text = wFrmWin.HinCode
            If Not (CDbCtrl Is Nothing) Then
                DataFind() 'データ検索
            End If
        End If
        wFrmWin.Dispose()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        '棚番検索ボタン押下

        Dim wFrmWin As FrmWin33

        wFrmWin = New FrmWin33

        '棚番検索を表示
        wFrmWin.ShowDialog()

        ' Same flow as Button1, applied to the location filter in TextBox4.
        If wFrmWin.LocCode <> "" Then
            TextBox4.Text = wFrmWin.LocCode
            If Not (CDbCtrl Is Nothing) Then
                DataFind() 'データ検索
            End If
        End If
        wFrmWin.Dispose()

    End Sub

    Private Sub BtnFnc01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click

        '決定ボタン押下処理

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' CurrentRow is read only after this check, because an empty table has no row to take
        ' values from.
        If GridDT.Rows.Count = 0 Then
            MsgBox("選択できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' Cell indexes 0, 2 and 6 follow the SELECT list order: location code, item code and lot
        ' number.
        LocCode = CStr(DataGridView1.CurrentRow.Cells(0).Value)
        HinCode = CStr(DataGridView1.CurrentRow.Cells(2).Value)
        LotNo = CStr(DataGridView1.CurrentRow.Cells(6).Value)

        Me.Close()

    End Sub

    Private Sub BtnFnc10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFnc10.Click

        '閉じるボタン押下

        LocCode = ""
        HinCode = ""
        LotNo = ""

        Me.Close()

    End Sub

    ''' <summary>
    ''' Each call discards the previous table and connection object, then builds SQL from the
    ''' current filters. Only non-blank filters add conditions.
    ''' </summary>
    Private Sub DataFind()

        '処理は以下

        Dim cmd_select As String '検索用コマンド文字列
        Dim i As Integer

        '指定による検索を行う

        '既にデータセット化されているか調べ
        If Not (GridDT Is Nothing) Then
            '存在する場合は一旦消去
            GridDT = Nothing
        End If

        'データベース制御クラスの新規作成
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        ' A fresh ClassDbCtrl is created for every search.
        CDbCtrl = New ClassDbCtrl

        '検索用コマンドを作成
        cmd_select = _
        "SELECT A.棚番コード, C.棚番名, A.物品コード, B.物品名, B.型式, B.形状寸法, A.ロット番号, A.在庫数, B.単位, A.入庫日付 " & _
        "FROM 在庫マスタ A " & _
        "LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " & _
        "LEFT OUTER JOIN 棚番マスタ C ON (A.棚番コード = C.棚番コード) " & _
        "WHERE A.物品コード IS NOT NULL"

        If Trim(TextBox1.Text) <> "" Then
            ' Item code and item name match anywhere in the value. Doubling single quotes keeps
            ' the typed text inside the SQL literal. For example, "AB" with the checkbox off
            ' yields "... AND A.物品コード LIKE '%AB%' AND A.在庫数 <> 0 ORDER BY ...".
            cmd_select = cmd_select & " AND A.物品コード LIKE '%" & Replace(Trim(TextBox1.Text), "'", "''") & "%'"
        End If

        If Trim(TextBox2.Text) <> "" Then
            cmd_select = cmd_select & " AND B.物品名 LIKE '%" & Replace(Trim(TextBox2.Text), "'", "''") & "%'"
        End If

        If Trim(ComboBox1.Text) <> "" Then
            ' No % is added here, so a category matches only in full unless the user types
            ' wildcards.
            cmd_select = cmd_select & " AND B.型式 LIKE '" & Replace(Trim(ComboBox1.Text), "'", "''") & "'"
        End If

        If Trim(TextBox4.Text) <> "" Then
            ' The location code must match exactly.
            cmd_select = cmd_select & " AND A.棚番コード = '" & Replace(Trim(TextBox4.Text), "'", "''") & "'"
        End If

        ' Unless CheckBox1 is ticked, rows with zero stock are hidden.
        If CheckBox1.Checked = False Then
            cmd_select = cmd_select & " AND A.在庫数 <> 0"
        End If

        cmd_select = cmd_select & " ORDER BY A.棚番コード, A.物品コード, A.ロット番号"

        '検索を実行
        GridDT = CDbCtrl.SelectDbByCmdTable(cmd_select)

        If GridDT Is Nothing Then
            ' On failure GridDT stays Nothing and the grid keeps its previous DataSource. BtnFnc01
            ' then reports that no search has run.
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        'データグリッドに表示設定
        DataGridView1.DataSource = GridDT

        ' The indexes match the SELECT list. Columns 1, 3, 7 and 8 keep their database names as
        ' headers, and column 4 (型式) is labelled as the category chosen in ComboBox1.
        DataGridView1.Columns(0).HeaderText = "棚番CD　"
        DataGridView1.Columns(2).HeaderText = "物品CD　"
        DataGridView1.Columns(4).HeaderText = "カテゴリ　"
        DataGridView1.Columns(5).HeaderText = "形状・寸法　"
        DataGridView1.Columns(6).HeaderText = "LotNo.　"
        DataGridView1.Columns(9).HeaderText = "最終入庫日　"

        ' Column 7 is the stock quantity.
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'カラムヘッダの表示設定
        For i = 0 To DataGridView1.ColumnCount - 1
            'カラムソートを禁止設定
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            'ヘッダテキストをセンタリング
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        '全てのカラムの幅を自動調整
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        '自動調整の数値をTagに保持し、幅を変更不可に
        For i = 0 To DataGridView1.ColumnCount - 1
            ' Tag stores the width computed from the rows currently displayed. Switching the mode
            ' to None and writing the width back then fixes each column at that size, so scrolling
            ' does not resize it.
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Width = CInt(DataGridView1.Columns(i).Tag)
        Next
        DataGridView1.AllowUserToResizeColumns = True

    End Sub

    Private Sub CategoryRead()

        Dim sCate As String

        Dim CuDT As Collection = Nothing
        Dim row As Collection

        Dim sqltext As String

        ' The leading blank item is index 0, which Shown selects to mean that no category filter
        ' is applied.
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("")

        'データベース制御クラスの新規作成
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl


        'SQL文の設定
        sqltext = "SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番"

        'コンボボックス表示
        If Not (CuDT Is Nothing) Then
            CuDT = Nothing
        End If
        ' Rows come back ordered by 連番, so the list follows that sequence.
        CuDT = CDbCtrl.SelectDbByCmdArray(sqltext)


        'CuDTで１行ごとの処理をループさせる
        If CuDT.Count <> 0 Then
            For Each row In CuDT
                sCate = Trim(CStr(row("カテゴリ")))
                ' Categories longer than 30 by chkLength are added as getMidB(sCate, 0, 30)
                ' instead of the full text.
                If chkLength(sCate) > 30 Then
                    ComboBox1.Items.Add(getMidB(sCate, 0, 30))
                Else
                    ComboBox1.Items.Add(sCate)
                End If
            Next
        End If

    End Sub

End Class
