''' <summary>
''' Lists items whose stock has fallen below their minimum stock level, filtered by item code, item
''' name and category, and exports the list to Excel or CSV. When the form is shown, the category
''' combo box is filled before its blank first entry is selected. The search button builds the SQL,
''' fills the shared GridDT and binds it to the grid. The export button works only on that GridDT,
''' so a search must run first. The search and category load each replace the shared ClassDbCtrl
''' with a new instance, and closing the form drops both references.
''' </summary>
Public Class FrmPro22
    ''' <summary>
    ''' Database helper shared by the search and the category load; each of them replaces it with a
    ''' new instance before querying.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing    'クラスのインスタンス化
    ''' <summary>
    ''' Result of the last search; the export button reads it, and Nothing means no search has run
    ''' yet.
    ''' </summary>
    Dim GridDT As DataTable                 'データグリッド

    ''' <summary>
    ''' FrmPro22 Form_Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmPro22_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'メンバー変数の初期化
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' Any earlier instance is dropped first, so the form always holds exactly one helper after
        ' loading.
        CDbCtrl = New ClassDbCtrl

    End Sub

    ''' <summary>
    ''' FrmPro22 Form_Shown
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmPro22_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        'カテゴリ取得・表示
        Call CategoryRead()

        '検索項目の初期化
        TextBox1.Text = ""
        TextBox2.Text = ""
        ' Index 0 is the blank entry that CategoryRead adds, which means no category filter;
        ' CategoryRead must run first, or the combo box would have no item at index 0.
        ComboBox1.SelectedIndex = 0
        TextBox1.Focus()

        'DataGridView1の初期化
        DataGridView1.RowHeadersVisible = False
        ' Undocks the grid and sets its height to 50 before docking it to fill again, so the fill
        ' is applied starting from a small grid.
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        If gMaxSize = 1 Then                                            '最大化指定=1の場合(ウィンドウサイズ←Zaiko10.Ini_[MAXSIZE]=1)
            WindowState = FormWindowState.Maximized                     '最大化
        End If

        'ファイル種別
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO22")) = 0 Then   '0:Excel  1:CSV

            'Excel出力
            BtnFnc08.Text = "Excel出力"

        Else

            'Csv出力
            BtnFnc08.Text = "Csv出力"

        End If

    End Sub

    ''' <summary>
    ''' FrmPro22 Form_Closing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmPro22_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        'データグリッドのクリア
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        'メンバー変数の破棄
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If

    End Sub

    ''' <summary>
    ''' FrmPro22 Form KeuDown
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 検索画面の[Enter]KeyDownは次のフォーカスに移動する。[Shift]とともに押された場合は前のフォーカスに移動する
    ''' 移動対象はForm上のすべてのコントロールとする 対象外にする場合は引数第4にFALSEを指定する
    ''' </remarks>
    Private Sub FrmPro22_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        '入力Keyコードが[Enter]の場合
        If e.KeyCode = Keys.Enter Then
            ' Moves forward normally and backward when Shift is held; the remaining arguments
            ' visit tab stops only, include nested controls and wrap around at the ends.
            Me.SelectNextControl(Me.ActiveControl, Not (e.Modifiers = Keys.Shift), True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' 物品コード抽出ボタン Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click

        Dim Fw31 As New FrmWin31
        Fw31.ShowDialog()

        ' An empty HinCode means the picker closed without a choice, so the code box keeps its
        ' current text.
        If Fw31.HinCode <> "" Then                      '物品コードが存在する場合

            '抽出ボタン(物品コード検索)Click
            TextBox1.Text = Fw31.HinCode

        End If
        ' A form opened with ShowDialog is not disposed when it closes, so it is released here
        ' after HinCode has been read.
        Fw31.Dispose()

    End Sub

    ''' <summary>
    ''' ファンクション[検索]ボタン Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click

        Dim DBCmd As String

        'データグリッドのクリア
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        'メンバー変数の破棄
        If CDbCtrl IsNot Nothing Then
            ' Each search starts from a fresh helper, whatever state the previous query left
            ' behind.
            CDbCtrl = Nothing
        End If

        'メンバー変数の初期化
        CDbCtrl = New ClassDbCtrl

        'SQLコマンドの設定
        If gDemoMode = 0 Then                                   '0:通常モード  1:デモモード
            ' In normal mode, stock is summed per item from 在庫マスタ. The left join with IFNULL turns
            ' an item with no stock rows into a total of 0. For example, a minimum of 10 with
            ' stock rows of 3 and 4 gives 在庫数 7 and 不足数 3.
            DBCmd = "SELECT A.物品コード, A.物品名, A.型式, A.形状寸法, A.最低在庫数, " &
                        "SUM(IFNULL(B.在庫数, 0)) 在庫数, " &
                        "A.最低在庫数 - SUM(IFNULL(B.在庫数, 0)) 不足数, " &
                        "A.単位 " &
                        "FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B ON (A.物品コード = B.物品コード) " &
                        "WHERE A.物品コード IS NOT NULL AND A.在庫数 < A.最低在庫数"
        Else
            ' In demo mode, stock is taken from the stock view and an extra 予定数 column is summed
            ' from the incoming view. 予定数 sits before 単位, which shifts 単位 to index 8.
            DBCmd = "SELECT A.物品コード, A.物品名, A.型式, A.形状寸法, A.最低在庫数, " &
                        "SUM(IFNULL(B.在庫数, 0)) 在庫数, " &
                        "A.最低在庫数 - SUM(IFNULL(B.在庫数, 0)) 不足数, " &
                        "SUM(IFNULL(C.入荷数, 0)) 予定数, " &
                        "A.単位 " &
                        "FROM 物品マスタ A LEFT OUTER JOIN View在庫数 B ON (A.物品コード = B.物品コード) " &
                        "LEFT OUTER JOIN View入荷数 C ON (A.物品コード = C.物品コード) " &
                        "WHERE A.物品コード IS NOT NULL AND A.在庫数 < A.最低在庫数"
        End If

        '検索[物品コード]項目のチェック
        If Trim(TextBox1.Text) <> "" Then
            ' Single quotes are doubled so the text stays inside the SQL literal; for example,
            ' O'Ring becomes O''Ring. The surrounding % signs make this a substring match.
            DBCmd = DBCmd & " AND A.物品コード LIKE '%" & Replace(Trim(TextBox1.Text), "'", "''") & "%'"
        End If

        '検索[物品名]項目のチェック
        If Trim(TextBox2.Text) <> "" Then
            DBCmd = DBCmd & " AND A.物品名 LIKE '%" & Replace(Trim(TextBox2.Text), "'", "''") & "%'"
        End If

        '検索[カテゴリー]項目のチェック
        If Trim(ComboBox1.Text) <> "" Then
            ' Unlike the code and name filters, the category has no % signs, so it must match the
            ' whole 型式 value.
            DBCmd = DBCmd & " AND A.型式 LIKE '" & Replace(Trim(ComboBox1.Text), "'", "''") & "'"
        End If

        'グループ順の指定
        DBCmd = DBCmd & " GROUP BY A.物品コード, A.物品名, A.型式, A.形状寸法, " &
                                    "A.最低在庫数, A.単位"

        '出力順の指定
        DBCmd = DBCmd & " ORDER BY A.物品コード"

        'データテーブルの取得
        GridDT = CDbCtrl.SelectDbByCmdTable(DBCmd)

        '検索結果のチェック
        If GridDT Is Nothing Then
            ' Only a Nothing result counts as an error; an empty table is still bound, and the
            ' export button rejects it separately.
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        'データグリッドへの表示
        DataGridView1.DataSource = GridDT
        ' Column 1 (物品名) keeps its SQL name as its header; only columns 0, 2 and 3 are relabelled.
        DataGridView1.Columns(0).HeaderText = "物品CD　"           'DataGridViewの見出し設定(物品CD)
        DataGridView1.Columns(2).HeaderText = "カテゴリ　"         'DataGridViewの見出し設定(種別:型式)
        DataGridView1.Columns(3).HeaderText = "形状・寸法　"       'DataGridViewの見出し設定(形状寸法)

        ' Columns 4 to 6 are the numeric minimum, stock and shortage columns, so they are
        ' right-aligned.
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        If gDemoMode = 1 Then
            ' Only demo mode has the numeric 予定数 column at index 7; in normal mode index 7 is 単位,
            ' which stays left-aligned.
            DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        Dim Cnt As Integer
        For Cnt = 0 To DataGridView1.ColumnCount - 1                                '各カラムの表示設定

            ' Header clicks are disabled for every column here; column 0 is switched back to
            ' sortable at the end.
            DataGridView1.Columns(Cnt).SortMode = DataGridViewColumnSortMode.NotSortable           'カラムヘッダークリックは機能しない
            DataGridView1.Columns(Cnt).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        Next
        ' Lets the grid size each column from the cells currently displayed, so the widths can be
        ' recorded below.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells      '表示されているセルのデータを元に計算

        For Cnt = 0 To DataGridView1.ColumnCount - 1
            ' Stores each computed width in the column's Tag.
            DataGridView1.Columns(Cnt).Tag = DataGridView1.Columns(Cnt).Width
        Next

        ' Turns automatic sizing off so the user can resize columns; the loop below restores the
        ' recorded widths so the columns keep their computed sizes.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None                 'サイズ調整の無効化

        For Cnt = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(Cnt).Width = CInt(DataGridView1.Columns(Cnt).Tag)
        Next

        DataGridView1.AllowUserToResizeColumns = True
        ' The item code column is the only one whose header click sorts the grid.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic

    End Sub

    ''' <summary>
    ''' Excel・Csv出力ボタン Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click

        '検索が実行されているかチェック
        If GridDT Is Nothing Then
            ' GridDT stays Nothing until a search succeeds.
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        '出力データが存在するかチェック
        If GridDT.Rows.Count = 0 Then
            ' The ini file is read again so the message names the same output type that the branch
            ' below will use.
            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO22")) = 0 Then   '0:Excel  1:CSV
                MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Else
                MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            End If
            Exit Sub
        End If
        '-----------------------------------------------------------
        '表頭の設定
        '-----------------------------------------------------------
        GridDT.Columns(0).Caption = "物品CD "          'DataTableの見出し設定(物品CD)
        ' These captions are set on the DataTable itself, separately from the grid headers set in
        ' the search.
        GridDT.Columns(2).Caption = "カテゴリ"        'DataTableの見出し設定(種別:型式)
        GridDT.Columns(3).Caption = "形状・寸法"      'DataTableの見出し設定(形状寸法)

        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO22")) = 0 Then   '0:Excel  1:CSV

            'Excel出力
            '-----------------------------------------------------------
            ' Excel出力処理
            ' 　ダイヤログ選択
            '-----------------------------------------------------------
            Dim dialog As New SaveFileDialog With {
                .Title = "Excel出力",
                .FileName = "最低在庫割れ一覧表",
                .DefaultExt = "Xlsx",
                .Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*",
                .InitialDirectory = strDisktopPathName
            }

            '[OK]選択時の処理
            If dialog.ShowDialog() = DialogResult.OK Then

                '★注意★
                '-----------------------------------------------------------
                ' Excelを表示させない状態で出力するとファイルの内容が
                ' 一部クリアされてしまいます
                ' ただし対象ファイルが「xlsx」の場合にこうした問題が発生します
                ' ダイアログの「ファイルの種類」でxlsファイルを選択し保存する事で
                ' 改善されます
                '-----------------------------------------------------------
                XlsFileMake(GridDT, dialog.FileName, 0) 'Excelファイルの出力

            End If

            ' The dialog is disposed whether or not the user pressed OK.
            dialog.Dispose()
        Else

            'Csv出力
            '-----------------------------------------------------------
            ' Csv出力処理
            ' 　ダイヤログ選択
            '-----------------------------------------------------------
            Dim dialog As New SaveFileDialog With {
                .Title = "CsvFile出力",
                .FileName = "最低在庫割れ一覧表",
                .DefaultExt = "Csv",
                .Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*",
                .InitialDirectory = strDisktopPathName
            }

            '[OK]選択時の処理
            If dialog.ShowDialog() = DialogResult.OK Then

                ' Receives the whole GridDT, not only the rows visible in the grid.
                CsvFileMake(GridDT, dialog.FileName, 0) 'Csvファイルの出力

            End If
            ' Disposed on both the OK and cancel paths, as in the Excel branch.
            dialog.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' 閉じるボタン Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        '閉じる
        Close()
    End Sub

    ''' <summary>
    ''' カテゴリデータの読込
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CategoryRead()

        'コンボボックスのクリア
        ComboBox1.Items.Clear()
        ' The blank first entry lets the user clear the category filter, because the search skips
        ' the filter when the trimmed text is empty.
        ComboBox1.Items.Add("")

        Dim DBCol As String
        Dim DBCmd As String
        Dim Col As Collection = Nothing             'データコレクション

        'メンバー変数の破棄
        If CDbCtrl IsNot Nothing Then
            ' Like the search, the category load always queries through a newly created helper.
            CDbCtrl = Nothing
        End If

        'メンバー変数の初期化
        CDbCtrl = New ClassDbCtrl

        'SQLコマンドの設定
        DBCmd = "SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番"

        'コレクションの初期化
        If Col IsNot Nothing Then
            Col = Nothing
        End If

        '該当レコードの検索
        Col = CDbCtrl.SelectDbByCmdArray(DBCmd)

        '該当レコードの件数が１件以上ある場合、カテゴリコンボボックスにセット
        If Col.Count <> 0 Then
            ' Each row is a Collection whose items are keyed by column name, so カテゴリ is looked up
            ' by name.
            For Each Row As Collection In Col
                DBCol = Trim(CStr(Row.Item("カテゴリ")))
                ' Categories longer than 30 by chkLength are cut with getMidB; shorter ones are
                ' added after trimming only.
                If chkLength(DBCol) > 30 Then

                    'コンボボックスにセット
                    ComboBox1.Items.Add(getMidB(DBCol, 0, 30))

                Else

                    'コンボボックスにセット
                    ComboBox1.Items.Add(DBCol)

                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' DataGridView1 MouseDoubleClick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 選択されたセルの内容をクリップボードにコピーする
    ''' </remarks>
    Private Sub DataGridView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDoubleClick

        'グリッドに行が存在し、セルの内容が入力済みの場合
        If DataGridView1.RowCount <> 0 AndAlso DataGridView1.CurrentCell.Value.ToString() <> "" Then

            '選択されたセルの内容をクリップボードにコピーする
            Clipboard.SetText(DataGridView1.CurrentCell.Value.ToString())

        End If

    End Sub

    ''' <summary>
    ''' DataGridView ツールチップテキストが必要な時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView1.CellToolTipTextNeeded

        ' Every cell shows the same hint, which points to the double-click copy handler above.
        e.ToolTipText = "セル上でダブルクリックを行うと、クリップボードにコピーします。"

    End Sub
End Class
