''' <summary>
''' Lists shelf locations with a usage state, filtered by an optional code prefix and an empty-only
''' choice. Shown reads the settings row with system key 0 and stores its shelf-type flag in
''' TextBox1.Tag. That flag selects which search query BtnFnc03 builds and whether CellClick opens a
''' detail form. The database helper is created on Load and replaced on each search, and the result
''' table stays in GridDT as the grid's data source. Button1 opens a picker whose chosen code fills
''' the search box.
''' </summary>
Public Class FrmPro29

    Private CDbCtrl As ClassDbCtrl = Nothing
    Private GridDT As DataTable

    Private Sub FrmPro29_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not CDbCtrl Is Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
    End Sub

    Private Sub FrmPro29_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Dim SetData As Collection = Nothing
        '設定データの読込
        Dim QStr As String = "SELECT * FROM 設定データ WHERE システムキー = 0"
        If SetData IsNot Nothing Then
            SetData = Nothing
        End If
        SetData = CDbCtrl.SelectDbByCmdArray(QStr)

        ' Indexing item 1 assumes the settings query returned at least one row.
        TextBox1.Tag = SetData(1).Item("棚番区分") '1:商品コード,0:それ以外

        TextBox1.Text = ""
        ComboBox1.SelectedIndex = 0

        TextBox1.Focus()
        DataGridView1.RowHeadersVisible = False
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        If gMaxSize = 1 Then
            WindowState = FormWindowState.Maximized
        End If

    End Sub

    Private Sub FrmPro29_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not GridDT Is Nothing Then
            GridDT = Nothing
        End If
        If Not CDbCtrl Is Nothing Then
            CDbCtrl = Nothing
        End If
    End Sub

    Private Sub FrmPro29_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Dim focus As Boolean
        focus = True
        ' Only a bare Shift flips focus to False, so Shift+Enter moves backward through tab stops;
        ' with wrap on, the last control returns to the first.
        If e.Modifiers = Keys.Shift Then focus = Not focus
        Select Case e.KeyCode
            Case Keys.Enter
                SelectNextControl(ActiveControl, focus, True, True, True)
        End Select

    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

        ' Drill-down exists only when the flag is not 0; otherwise clicks do nothing.
        If TextBox1.Tag = 0 Then Exit Sub

        ' Header clicks have RowIndex -1 and are skipped, so sorting by header never opens a form.
        ' Column 3 holds the usage state; clicking it opens FrmPro33 modally for that row's shelf
        ' code.
        If e.RowIndex >= 0 Then
            Dim LocCode = DataGridView1.Rows(e.RowIndex).Cells(0).Value
            If e.ColumnIndex = 3 Then

                Dim Form As New FrmPro33
                Form.DispMode = 1
                Form.LocCode = LocCode
                Form.ShowDialog()
                Form.Dispose()

            End If
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim form As New FrmWin33
        form.ShowDialog()
        ' An empty code from the picker leaves the current search text unchanged.
        If Not form.LocCode = "" Then
            TextBox1.Text = form.LocCode
        End If
        form.Dispose()
    End Sub

    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' Every search drops the previous table and helper and starts from a new helper.
        CDbCtrl = New ClassDbCtrl

        '検索処理
        Dim QStr As String

        If TextBox1.Tag = 0 Then

            ' Stock is joined straight on shelf code. No matching rows give a NULL sum (not
            ' registered), and a total of 0 means no stock: rows of 3 and -3 sum to 0 and show as
            ' empty.
            QStr = "SELECT A.棚番コード, A.棚番名, 0 物品件数" &
                   ", CASE WHEN SUM(B.在庫数) IS NULL THEN '空き（物品未登録）'" &
                   "      WHEN SUM(B.在庫数)  = 0    THEN '空き（在庫なし）'" &
                   "      WHEN SUM(B.在庫数) <> 0    THEN '使用（在庫あり）' END 使用状態" &
                   " FROM 棚番マスタ A LEFT OUTER JOIN 在庫マスタ B ON (A.棚番コード = B.棚番コード)" &
                   " WHERE A.棚番コード IS NOT NULL"
            If Not Trim(TextBox1.Text) = "" Then
                ' Typing "A1" yields LIKE 'A1%'. Single quotes are doubled so the text stays
                ' inside the literal.
                QStr += " AND A.棚番コード LIKE '" & Replace(Trim(TextBox1.Text), "'", "''") & "%'"
            End If
            QStr += " GROUP BY A.棚番コード, A.棚番名"
            If ComboBox1.SelectedIndex = 1 Then
                ' A shelf with no stock rows or a stock total of 0 counts as empty, matching the
                ' 空き cases above.
                QStr += " HAVING SUM(B.在庫数) IS NULL OR SUM(B.在庫数) = 0"
            End If
            QStr += " ORDER BY A.棚番コード"

        Else

            ' Stock is reached through the item master. A shelf with two items but no stock rows
            ' has a NULL sum and a count of 2, so it shows as empty with no stock rather than not
            ' registered.
            QStr = "SELECT A.棚番コード, A.棚番名, COUNT(B.物品コード) 物品件数" &
                   ", CASE WHEN SUM(C.在庫数) IS NULL AND COUNT(B.物品コード)  = 0 THEN '空き（物品未登録）'" &
                   "      WHEN SUM(C.在庫数) IS NULL AND COUNT(B.物品コード) <> 0 THEN '空き（在庫なし）'" &
                   "      WHEN SUM(C.在庫数)  = 0    THEN '空き（在庫なし）'" &
                   "      WHEN SUM(C.在庫数) <> 0    THEN '使用（在庫あり）' END 使用状態" &
                   " FROM 棚番マスタ A LEFT OUTER JOIN 物品マスタ B ON (A.棚番コード = B.棚番コード)" &
                   " LEFT OUTER JOIN 在庫マスタ C ON (B.物品コード = C.物品コード)" &
                   " WHERE A.棚番コード IS NOT NULL"
            If Not Trim(TextBox1.Text) = "" Then
                QStr += " AND A.棚番コード LIKE '" & Replace(Trim(TextBox1.Text), "'", "''") & "%'"
            End If
            QStr += " GROUP BY A.棚番コード, A.棚番名"
            If ComboBox1.SelectedIndex = 1 Then
                QStr += " HAVING SUM(C.在庫数) IS NULL OR SUM(C.在庫数) = 0"
            End If
            QStr += " ORDER BY A.棚番コード"

        End If
        GridDT = CDbCtrl.SelectDbByCmdTable(QStr)

        ' A Nothing result means the query failed, and the grid keeps its previous contents.
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", vbCritical, "異常")
            Exit Sub
        End If
        DataGridView1.DataSource = GridDT
        DataGridView1.Columns(0).HeaderText = "棚番CD　"
        DataGridView1.Columns(2).Visible = False '物品件数は非表示

        '全てのカラムをソート禁止にする
        For ii = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ii).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(ii).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        ' Columns are sized once to the visible data. The widths are saved in each column's Tag,
        ' then reapplied after auto-size is turned off, so they stay fixed but user-resizable.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells 'データのカラム幅に合わせる用設定

        '現在のカラム幅を記録する
        For ii = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ii).Tag = DataGridView1.Columns(ii).Width
        Next ii

        '自動調整を解除
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        'カラム幅を復元
        For ii = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ii).Width = DataGridView1.Columns(ii).Tag
        Next ii
        DataGridView1.AllowUserToResizeColumns = True

        ' Only the code, name and state columns become sortable again; the hidden count column
        ' stays unsortable.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic '列ヘッダークリックで並べ替えできるようにする
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.Automatic '列ヘッダークリックで並べ替えできるようにする
        DataGridView1.Columns(3).SortMode = DataGridViewColumnSortMode.Automatic '列ヘッダークリックで並べ替えできるようにする

    End Sub


    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click

        ' Closing runs FormClosing, which releases GridDT and the helper.
        Close()

    End Sub
End Class
