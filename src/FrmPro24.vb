''' <summary>
''' Searches the item master joined with the stock and shelf tables, shows the matches in a grid
''' with a total stock amount, and exports them to Excel or CSV. It can also export a stocktaking
''' sheet, then re-runs the search. Shown must run before any search, because it loads the
''' unit-price setting into TextBox1.Tag and fills the category list. Each query block makes a fresh
''' ClassDbCtrl. GridDT keeps the last search result, and both export buttons require it. Settings
''' read from Zaiko10.Ini choose Excel or CSV for each export, and the button captions follow the
''' same settings.
''' </summary>
Public Class FrmPro24
    ''' <summary>
    ''' Replaced with a new instance before each query: at Load, in CategoryRead, in the search, and
    ''' in the stocktaking export. It is cleared on close.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing

    ''' <summary>
    ''' Result of the last successful search. It is bound to the grid and exported by BtnFnc08. It
    ''' stays Nothing until a search succeeds, and a failed search leaves it Nothing.
    ''' </summary>
    Private GridDT As DataTable
    ''' <summary>
    ''' Result of the stocktaking query in BtnFnc09. Its columns differ from GridDT, and it is used
    ''' only for that export.
    ''' </summary>
    Private SaveDT As DataTable

    Private Sub FrmPro24_Load(sender As Object, e As EventArgs) Handles Me.Load
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        ' Created at Load so that Shown can read the settings row before anything else queries.
        CDbCtrl = New ClassDbCtrl
    End Sub

    Private Sub FrmPro24_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '-- 画面上の項目初期化
        Dim SelectSql As String
        Dim cBuf1 As Collection = Nothing

        '----- 設定データ（在庫単価の扱い）
        SelectSql = "SELECT * FROM 設定データ WHERE システムキー = 0"

        If (cBuf1 IsNot Nothing) Then
            cBuf1 = Nothing
        End If

        ' The returned Collection holds row Collections. VB Collections start at 1, so cBuf1(1) is
        ' the first row, and the code expects at least one row with システムキー = 0.
        cBuf1 = CDbCtrl.SelectDbByCmdArray(SelectSql)

        ' The setting is kept in Tag rather than Text, so clearing TextBox1 below does not lose
        ' it. BtnFnc03 compares it with 0 to choose where the unit price comes from.
        TextBox1.Tag = cBuf1(1).Item("在庫単価扱い")

        ' CategoryRead puts a blank entry first, so SelectedIndex = 0 below selects the blank,
        ' which means no category filter.
        CategoryRead()

        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        CheckBox1.Checked = False
        ComboBox1.SelectedIndex = 0

        TextBox1.Focus()

        '-- グリッドの初期化
        DataGridView1.RowHeadersVisible = False
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        ' gMaxSize is a shared setting; only the value 1 maximizes the window.
        If gMaxSize = 1 Then                                                    '0: MaximumSizeさせない, 1: MaximumSizeさせる
            Me.WindowState = FormWindowState.Maximized
        End If

        '----- Excel出力出力ボタン設定(Excel/CsvFile) ----------------------------------------------------------------------
        If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO24")) = 0) Then
            BtnFnc08.Text = "Excel出力"
        Else
            BtnFnc08.Text = "Csv出力"
        End If

        '----- Excel出力入力ボタン設定(Excel/CsvFile) ----------------------------------------------------------------------
        If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO08")) = 0) Then
            BtnFnc09.Text = "棚卸処理Excel作成"
        Else
            BtnFnc09.Text = "棚卸処理Csv作成"
        End If
    End Sub

    Private Sub FrmPro24_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If (GridDT IsNot Nothing) Then
            GridDT = Nothing
        End If

        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
    End Sub

    Private Sub FrmPro24_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Holding Shift makes Enter move focus backwards, like Shift+Tab.
        Dim bTab As Boolean = (e.Modifiers <> Keys.Shift)

        Select Case e.KeyCode
            Case Keys.Return
                ' Enter moves focus like Tab, wrapping at the end. A form's KeyDown sees keys
                ' typed into child controls only when KeyPreview is enabled.
                Me.SelectNextControl(Me.ActiveControl, bTab, True, True, True)
        End Select
    End Sub

    '-- 物品の検索
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Modal item picker. An empty HinCode means nothing was chosen, so the current code is
        ' kept.
        Dim ExSrvGdShinasyu As New FrmWin31

        ExSrvGdShinasyu.ShowDialog()

        If (ExSrvGdShinasyu.HinCode <> "") Then
            TextBox1.Text = ExSrvGdShinasyu.HinCode
        End If

        ExSrvGdShinasyu.Dispose()
    End Sub

    '-- 棚番の検索
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Modal shelf picker. An empty LocCode leaves TextBox7 unchanged.
        Dim ExSrvGdTanaban As New FrmWin33

        ExSrvGdTanaban.ShowDialog()

        If (ExSrvGdTanaban.LocCode <> "") Then
            TextBox7.Text = ExSrvGdTanaban.LocCode
        End If

        ExSrvGdTanaban.Dispose()
    End Sub

    '-- 検索実行
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        Dim ColumnNum As Integer
        Dim SelectSql As String

        If (GridDT IsNot Nothing) Then
            GridDT = Nothing
        End If

        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If

        CDbCtrl = New ClassDbCtrl

        ' Tag holds an Object, compared with 0 through late binding. When it is 0, the price is
        ' the stock row's B.受入単価; otherwise it is the item master's A.受入単価. 在庫金額 is 在庫数 × price,
        ' for example 12 × 150 = 1800. IFNULL turns the missing side of the LEFT JOINs into 0.
        If (TextBox1.Tag = 0) Then                                              '----- 単価０(If 0)
            SelectSql = "SELECT B.棚番コード, C.棚番名, A.物品コード, A.物品名, A.型式, A.形状寸法, "
            SelectSql = SelectSql & "B.ロット番号, IFNULL(B.在庫数, 0) 在庫数, A.単位, A.その他1, A.その他2, A.その他3, "
            SelectSql = SelectSql & "CAST(IFNULL(B.受入単価, 0) AS REAL) 在庫単価, CAST(IFNULL(B.在庫数, 0) * IFNULL(B.受入単価, 0) AS REAL) 在庫金額 "
            SelectSql = SelectSql & "FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B "
            SelectSql = SelectSql & "ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C "
            SelectSql = SelectSql & "ON (B.棚番コード = C.棚番コード) "
            SelectSql = SelectSql & "WHERE A.物品コード IS NOT NULL"
        Else                                                                    '----- 物品マスタの単価(If 0)
            SelectSql = "SELECT B.棚番コード, C.棚番名, A.物品コード, A.物品名, A.型式, A.形状寸法, "
            SelectSql = SelectSql & "B.ロット番号, IFNULL(B.在庫数, 0) 在庫数, A.単位, A.その他1, A.その他2, A.その他3, "
            SelectSql = SelectSql & "CAST(IFNULL(A.受入単価, 0) AS REAL) 在庫単価, CAST(IFNULL(B.在庫数, 0) * IFNULL(A.受入単価, 0) AS REAL) 在庫金額 "
            SelectSql = SelectSql & "FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B "
            SelectSql = SelectSql & "ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C "
            SelectSql = SelectSql & "ON (B.棚番コード = C.棚番コード) "
            SelectSql = SelectSql & "WHERE A.物品コード IS NOT NULL"
        End If                                                                  '----- EndIf

        ' A partial match on either side through %…%. Single quotes are doubled so the literal
        ' stays closed, for example O'Neil becomes O''Neil.
        If (Trim(TextBox1.Text) <> "") Then
            SelectSql = SelectSql & " AND A.物品コード LIKE '%" & Trim(TextBox1.Text).Replace("'", "''") & "%'"
        End If

        If (Trim(TextBox2.Text) <> "") Then
            SelectSql = SelectSql & " AND A.物品名 LIKE '%" & Trim(TextBox2.Text).Replace("'", "''") & "%'"
        End If

        ' No % is added here, so the category must match exactly unless the user types wildcards.
        If (Trim(ComboBox1.Text) <> "") Then
            SelectSql = SelectSql & " AND A.型式 LIKE '" & Trim(ComboBox1.Text).Replace("'", "''") & "'"
        End If

        If (Trim(TextBox4.Text) <> "") Then
            SelectSql = SelectSql & " AND A.その他1 LIKE '%" & Trim(TextBox4.Text).Replace("'", "''") & "%'"
        End If

        If (Trim(TextBox5.Text) <> "") Then
            SelectSql = SelectSql & " AND A.その他2 LIKE '%" & Trim(TextBox5.Text).Replace("'", "''") & "%'"
        End If

        If (Trim(TextBox6.Text) <> "") Then
            SelectSql = SelectSql & " AND A.その他3 LIKE '%" & Trim(TextBox6.Text).Replace("'", "''") & "%'"
        End If

        ' The search filters the shelf on C.棚番コード, while the stocktaking query in BtnFnc09 uses
        ' B.棚番コード because it has no shelf-master join.
        If (Trim(TextBox7.Text) <> "") Then
            SelectSql = SelectSql & " AND C.棚番コード LIKE '%" & Trim(TextBox7.Text).Replace("'", "''") & "%'"
        End If

        ' When unchecked, rows with zero stock are dropped. Items with no stock row are dropped
        ' too, since NULL <> 0 is not true in SQL.
        If (CheckBox1.Checked = False) Then
            SelectSql = SelectSql & " AND B.在庫数 <> 0"                        '----- If文 条件追加
        End If

        SelectSql = SelectSql & " ORDER BY A.物品コード, B.棚番コード, B.ロット番号"

        ' Returns Nothing on a query error, which is handled below.
        GridDT = CDbCtrl.SelectDbByCmdTable(SelectSql)

        If (GridDT Is Nothing) Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT           '//表示データーソースの代入

        ' The indexes follow the SELECT column order: 0 棚番コード, 2 物品コード, 4 型式, 5 形状寸法, 6 ロット番号, 9
        ' to 11 その他1 to 3. Reordering the SELECT means updating these lines and the captions in
        ' BtnFnc08.
        DataGridView1.Columns(0).HeaderText = "棚番CD　"
        DataGridView1.Columns(2).HeaderText = "物品CD　"
        DataGridView1.Columns(4).HeaderText = "カテゴリ　"
        DataGridView1.Columns(5).HeaderText = "形状・寸法　"
        DataGridView1.Columns(6).HeaderText = "LotNo.　"
        DataGridView1.Columns(9).HeaderText = "備考１　"
        DataGridView1.Columns(10).HeaderText = "備考２　"
        DataGridView1.Columns(11).HeaderText = "備考３　"

        ' Columns 7, 12 and 13 are 在庫数, 在庫単価 and 在庫金額, the numeric columns.
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        '----- Grid Column Sort 禁止
        For ColumnNum = 0 To DataGridView1.ColumnCount - 1
            '------ Grid Column Sort 禁止
            DataGridView1.Columns(ColumnNum).SortMode = DataGridViewColumnSortMode.NotSortable

            '------ Grid列ヘッダーの挿入位置を中央に設定
            DataGridView1.Columns(ColumnNum).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next ColumnNum

        ' Widths are first fitted to the visible cells and saved in each column's Tag. Auto-sizing
        ' is then turned off and the saved widths are restored, so the columns keep the fitted
        ' widths but the user can still resize them.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

        For ColumnNum = 0 To DataGridView1.ColumnCount - 1                      '----- For ColumnNum
            DataGridView1.Columns(ColumnNum).Tag = DataGridView1.Columns(ColumnNum).Width
        Next ColumnNum

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        For ColumnNum = 0 To DataGridView1.ColumnCount - 1                      '----- For ColumnNum
            DataGridView1.Columns(ColumnNum).Width = DataGridView1.Columns(ColumnNum).Tag
        Next ColumnNum

        DataGridView1.AllowUserToResizeColumns = True               '/サイズ調節を可能にする

        '-- 合計金額の表示
        Label10.Text = ""

        ' Sums 在庫金額 (column 13) over every grid row by moving CurrentCell row by row. For example,
        ' rows of 1800 and 2500.4 give 4300.4, which is shown as 4,300.
        If (DataGridView1.RowCount > 0) Then
            Dim cuRecNum As Integer = 0
            Dim cuAmt As Double = 0                                             '-- 在庫金額計算用

            '-- 在庫金額の合計を計算する
            While True
                If (cuRecNum >= DataGridView1.RowCount) Then
                    Exit While
                End If

                '-- カーソル移動
                DataGridView1.CurrentCell = DataGridView1.Rows(cuRecNum).Cells(1)

                '-- 在庫金額を加算する
                cuAmt = cuAmt + DataGridView1.CurrentRow.Cells(13).Value

                '-- 処理レコード位置設定
                cuRecNum = cuRecNum + 1
            End While

            Label10.Text = Format(Double.Parse(cuAmt), "###,###,##0")

            ' Puts the cursor back on the first row after the summing loop moved it to the last.
            If (DataGridView1.RowCount > 0) Then
                DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
            End If
        End If
    End Sub

    '-- ExcelFile出力
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        ' Export needs a search to have run and filled GridDT.
        If (GridDT Is Nothing) Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' The message wording follows the same ini setting that picks the file format.
        If (GridDT.Rows.Count = 0) Then
            '----- Excel出力するデータが存在しない
            If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO24")) = 0) Then
                MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Else
                MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            End If

            Exit Sub
        End If

        ' The captions mirror the grid headers; the column names themselves are unchanged.
        GridDT.Columns(0).Caption = "棚番CD "
        GridDT.Columns(2).Caption = "物品CD "
        GridDT.Columns(4).Caption = "カテゴリ"
        GridDT.Columns(5).Caption = "形状・寸法"
        GridDT.Columns(6).Caption = "LotNo."
        GridDT.Columns(9).Caption = "備考１"
        GridDT.Columns(10).Caption = "備考２"
        GridDT.Columns(11).Caption = "備考３"

        ' The ini value is read again at click time, so the format follows the file's current
        ' content.
        If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO24")) = 0) Then

            Dim SaveFileDlg As New SaveFileDialog

            SaveFileDlg.Title = "Excel出力"                 '//タイトル
            SaveFileDlg.FileName = "棚卸一覧表"
            SaveFileDlg.DefaultExt = "Xlsx"                 '//拡張子
            SaveFileDlg.Filter = _
                "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"                  '//フィルタ
            SaveFileDlg.InitialDirectory = strDisktopPathName                                               '//初期化ディレクトリ
            If (SaveFileDlg.ShowDialog() = DialogResult.OK) Then

                '-- Excel出力
                XlsFileMake(GridDT, SaveFileDlg.FileName, 0)
            End If
            ' The dialog is disposed whether or not the user confirmed.
            SaveFileDlg.Dispose()
        Else

            Dim SaveFileDlg As New SaveFileDialog

            SaveFileDlg.Title = "CsvFile出力"                                   '//タイトル
            SaveFileDlg.FileName = "棚卸一覧表"
            SaveFileDlg.DefaultExt = "Csv"                                      '//拡張子
            SaveFileDlg.Filter = _
                "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"       '//フィルタ
            SaveFileDlg.InitialDirectory = strDisktopPathName                   '//初期化ディレクトリ

            If (SaveFileDlg.ShowDialog() = DialogResult.OK) Then

                '-- CsvFile出力
                CsvFileMake(GridDT, SaveFileDlg.FileName, 0)
            End If

            SaveFileDlg.Dispose()
        End If
    End Sub

    '-- ExcelFile出力
    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click
        ' Requires a non-empty search result even though the stocktaking data comes from its own
        ' query below.
        If (GridDT Is Nothing) Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If (GridDT.Rows.Count = 0) Then
            '----- Excel出力するデータが存在しない
            If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO08")) = 0) Then
                MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Else
                MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            End If

            Exit Sub
        End If

        If (SaveDT IsNot Nothing) Then
            SaveDT = Nothing
        End If

        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If

        CDbCtrl = New ClassDbCtrl

        Dim SelectSql As String = ""

        ' The same item and stock join as the search, without the shelf master and price columns.
        ' The constant '' adds an empty 担当者CD column to the sheet.
        SelectSql = "SELECT B.棚番コード, A.物品コード, A.物品名, B.ロット番号, IFNULL(B.在庫数, 0) 在庫数, '' 担当者CD "
        SelectSql = SelectSql & "FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B "
        SelectSql = SelectSql & "ON (A.物品コード = B.物品コード) "
        SelectSql = SelectSql & "WHERE A.物品コード IS NOT NULL"

        If (Trim(TextBox1.Text) <> "") Then
            SelectSql = SelectSql & " AND A.物品コード LIKE '%" & Trim(TextBox1.Text).Replace("'", "''") & "%'"
        End If

        If (Trim(TextBox2.Text) <> "") Then
            SelectSql = SelectSql & " AND A.物品名 LIKE '%" & Trim(TextBox2.Text).Replace("'", "''") & "%'"
        End If

        If (Trim(ComboBox1.Text) <> "") Then
            SelectSql = SelectSql & " AND A.型式 LIKE '" & Trim(ComboBox1.Text).Replace("'", "''") & "'"
        End If

        If (Trim(TextBox4.Text) <> "") Then
            SelectSql = SelectSql & " AND A.その他1 LIKE '%" & Trim(TextBox4.Text).Replace("'", "''") & "%'"
        End If

        If (Trim(TextBox5.Text) <> "") Then
            SelectSql = SelectSql & " AND A.その他2 LIKE '%" & Trim(TextBox5.Text).Replace("'", "''") & "%'"
        End If

        If (Trim(TextBox6.Text) <> "") Then
            SelectSql = SelectSql & " AND A.その他3 LIKE '%" & Trim(TextBox6.Text).Replace("'", "''") & "%'"
        End If

        If (Trim(TextBox7.Text) <> "") Then
            ' The shelf filter is on B.棚番コード here, since 棚番マスタ is not joined.
            SelectSql = SelectSql & " AND B.棚番コード LIKE '%" & Trim(TextBox7.Text).Replace("'", "''") & "%'"
        End If

        If (CheckBox1.Checked = False) Then
            SelectSql = SelectSql & " AND B.在庫数 <> 0"
        End If

        SelectSql = SelectSql & " ORDER BY A.物品コード, B.棚番コード, B.ロット番号"

        SaveDT = CDbCtrl.SelectDbByCmdTable(SelectSql)

        If (SaveDT Is Nothing) Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        ' The indexes follow this SELECT: 0 棚番コード, 1 物品コード, 3 ロット番号, 4 在庫数 (captioned 棚卸数), 5
        ' 担当者CD.
        SaveDT.Columns(0).Caption = "棚番CD "
        SaveDT.Columns(1).Caption = "物品CD "
        SaveDT.Columns(3).Caption = "LotNo."
        SaveDT.Columns(4).Caption = "棚卸数"
        SaveDT.Columns(5).Caption = "担当者CD"

        If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO08")) = 0) Then
            Dim SaveFileDlg As New SaveFileDialog

            SaveFileDlg.Title = "Excel出力"                 '//タイトル
            SaveFileDlg.FileName = "棚卸処理用"
            SaveFileDlg.DefaultExt = "Xlsx"                 '//拡張子
            SaveFileDlg.Filter = _
                "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"                  '//フィルタ
            SaveFileDlg.InitialDirectory = strDisktopPathName                                               '//初期化ディレクトリ

            If (SaveFileDlg.ShowDialog() = DialogResult.OK) Then

                '-- Excel出力
                XlsFileMake(SaveDT, SaveFileDlg.FileName, 0)
            End If

            SaveFileDlg.Dispose()
        Else
            Dim SaveFileDlg As New SaveFileDialog

            SaveFileDlg.Title = "CsvFile出力"                                   '//タイトル
            SaveFileDlg.FileName = "棚卸処理用"
            SaveFileDlg.DefaultExt = "Csv"                                      '//拡張子
            SaveFileDlg.Filter = _
                "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"       '//フィルタ
            SaveFileDlg.InitialDirectory = strDisktopPathName                   '//初期化ディレクトリ

            If (SaveFileDlg.ShowDialog() = DialogResult.OK) Then

                '-- CsvFile出力
                CsvFileMake(SaveDT, SaveFileDlg.FileName, 0)
            End If

            SaveFileDlg.Dispose()
        End If

        ' Re-runs the search so the grid and GridDT are refreshed. This happens even when the save
        ' dialog was cancelled.
        BtnFnc03_Click(sender, e)
    End Sub

    '-- 閉じる
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds ComboBox1 from カテゴリマスタ in 連番 order. The first item is blank, so index 0 means no
    ''' category filter in either query.
    ''' </summary>
    Private Sub CategoryRead()
        Dim InputCategory As String
        Dim SelectSql As String
        Dim cBuf1 As Collection = Nothing

        ComboBox1.Items.Clear()

        ComboBox1.Items.Add("")

        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If

        ' Replaces the shared CDbCtrl; callers that query afterwards use this new instance.
        CDbCtrl = New ClassDbCtrl

        SelectSql = "SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番"

        If (cBuf1 IsNot Nothing) Then
            cBuf1 = Nothing
        End If

        cBuf1 = CDbCtrl.SelectDbByCmdArray(SelectSql)

        If (cBuf1.Count <> 0) Then                                              '----- Data有り(If文)
            For Each dr As Collection In cBuf1                                      '----- LOOP
                InputCategory = Trim(dr("カテゴリ"))

                ' Categories whose chkLength is over 30 are cut to getMidB(…, 0, 30) before being
                ' listed. Because the combo text is then used as an exact LIKE pattern, a cut name
                ' must match 型式 as stored.
                If (chkLength(InputCategory) > 30) Then
                    ComboBox1.Items.Add(getMidB(InputCategory, 0, 30))
                Else
                    ComboBox1.Items.Add(InputCategory)
                End If
            Next dr                                                                 '----- NEXT 
        End If                                                                  '----- End If
    End Sub

    Private Sub DataGridView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        If (DataGridView1.RowCount = 0) Then
            Exit Sub
        End If

        ' Clipboard.SetText throws on an empty string, so empty cells are skipped. DBNull values
        ' also give "" from ToString and are skipped.
        If (DataGridView1.CurrentCell.Value.ToString() <> "") Then
            Clipboard.SetText(DataGridView1.CurrentCell.Value.ToString())
        End If
    End Sub

    ''' <summary>
    ''' The same tooltip is shown for every cell, describing the double-click copy.
    ''' </summary>
    Private Sub DataGridView1_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView1.CellToolTipTextNeeded
        '//セルの上にカーソルを合わせたとき表示
        e.ToolTipText = "セル上でダブルクリックを行うと、クリップボードにコピーします。"
    End Sub
End Class
