''' <summary>
''' Searches the transaction results table joined with its master tables, shows the matches in a
''' grid, and exports them to Excel or CSV. Load creates the database control, and Shown fills the
''' category list, resets the criteria and picks the export label from the ini file. BtnFnc03 builds
''' the SQL from whichever criteria are filled in and stores the result in GridDT; BtnFnc08 exports
''' that same table, so a search has to succeed first. The lookup buttons copy a code chosen in a
''' dialog into the matching criteria box.
''' </summary>
Public Class FrmPro23
    ''' <summary>
    ''' Replaced with a fresh instance on Load, in CategoryRead and on every search; it is only set
    ''' to Nothing when the form closes.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Holds the last search result, which both the grid and the export use; it stays Nothing until
    ''' a search succeeds, and is cleared at the start of each search.
    ''' </summary>
    Private GridDT As DataTable
    Private Sub FrmPro23_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'データベースコントロールクラス
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' On the first load the Nothing check above does nothing, so this simply creates the
        ' control that CategoryRead then replaces.
        CDbCtrl = New ClassDbCtrl()
    End Sub

    Private Sub FrmPro23_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'カテゴリデータ読込み
        CategoryRead()
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        TextBox11.Text = ""
        TextBox12.Text = ""
        DateTimePicker1.Value = Today()
        DateTimePicker2.Value = Today()
        ' Start date is on and set to today and the end date is off, so a default search returns
        ' records from today onward with no upper limit.
        DateTimePicker1.Checked = True
        DateTimePicker2.Checked = False
        ComboBox1.SelectedIndex = 0
        ' Index 0 matches no Case in the search's mode filter, so no processing-mode condition is
        ' added.
        ComboBox2.SelectedIndex = 0
        TextBox1.Focus()

        'DataGridView1の設定
        DataGridView1.RowHeadersVisible = False
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill
        ' Only the value 1 maximizes the form; any other value leaves the designer size.
        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' Integer.Parse throws if the ini value is not numeric; 0 means Excel and any other number
        ' means CSV, and BtnFnc08 reads the setting again rather than relying on this label.
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO23")) = 0 Then
            BtnFnc08.Text = "Excel出力"
        Else
            BtnFnc08.Text = "Csv出力"
        End If
    End Sub

    Private Sub FrmPro23_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If
        'データベースコントロールクラス
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
    End Sub

    Private Sub FrmPro23_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim shiftF As Boolean = True
        ' Only Shift on its own reverses the direction; Shift combined with another modifier still
        ' moves forward.
        If e.Modifiers = Keys.Shift Then
            shiftF = False
        End If
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter moves focus to the next control in tab order, or to the previous one with
                ' Shift, wrapping at the ends.
                Me.SelectNextControl(Me.ActiveControl, shiftF, True, True, True)
        End Select
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '物品コード物品名一覧表
        Dim wFrmWin31 As New FrmWin31
        wFrmWin31.ShowDialog()
        ' An empty code means nothing was chosen, so the current text is kept; the same pattern is
        ' used by the other three lookup buttons.
        If wFrmWin31.HinCode <> "" Then
            TextBox1.Text = wFrmWin31.HinCode
        End If
        wFrmWin31.Dispose()
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        '棚番一覧表
        Dim wFrmWin33 As New FrmWin33
        wFrmWin33.ShowDialog()
        If wFrmWin33.LocCode <> "" Then
            TextBox8.Text = wFrmWin33.LocCode
        End If
        wFrmWin33.Dispose()
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        '仕入先一覧表
        Dim wFrmWin35 As New FrmWin35
        wFrmWin35.ShowDialog()
        If wFrmWin35.SiiCode <> "" Then
            TextBox11.Text = wFrmWin35.SiiCode
        End If
        wFrmWin35.Dispose()
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        '出荷先一覧表
        Dim wFrmWin36 As New FrmWin36
        wFrmWin36.ShowDialog()
        If wFrmWin36.TokCode <> "" Then
            TextBox12.Text = wFrmWin36.TokCode
        End If
        wFrmWin36.Dispose()
    End Sub
    Private Function EscSql(ByVal strValue As String) As String
        'SQL文字列リテラル用に単一引用符を二重化する
        Return Replace(strValue, "'", "''")
    End Function
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        'データー検索
        Dim strSQL As String

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If
        'データベースコントロールクラス
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' A new control is made for each search, so nothing is carried over from CategoryRead or
        ' an earlier search.
        CDbCtrl = New ClassDbCtrl()

        '検索データ取得
        strSQL = "SELECT A.処理日付, " &
                 "CASE WHEN A.処理モード =  1 THEN '入庫' " &
                 "     WHEN A.処理モード =  2 THEN '出庫' " &
                 "     WHEN A.処理モード =  3 THEN '返却' " &
                 "     WHEN A.処理モード = 21 THEN '即入庫' " &
                 "     WHEN A.処理モード = 22 THEN '即出庫' " &
                 "     WHEN A.処理モード = 31 THEN '移動(入)' " &
                 "     WHEN A.処理モード = 32 THEN '移動(出)' " &
                 "     WHEN A.処理モード = 41 THEN '棚卸差異' " &
                 "     WHEN A.処理モード = 42 THEN '棚卸差異' END 処理, " &
                 "A.棚番コード, C.棚番名, " &
                 "A.物品コード, B.物品名, B.型式, B.形状寸法, A.ロット番号, " &
                 "CASE WHEN A.処理モード =  41 OR A.処理モード =  42 THEN IFNULL(A.入庫数 - A.出庫数, 0) ELSE IFNULL(A.入庫数 + A.出庫数 + A.返却数, 0) END 数量, " &
                 "B.単位, A.受入単価, A.払出単価, A.出庫理由 出庫返却理由, D.仕入先名, E.出荷先名, B.その他1, B.その他2, B.その他3, " &
                 "A.発注番号, A.出荷番号, F.担当者名 " &
                 "FROM 実績データ A " &
                 "LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " &
                 "LEFT OUTER JOIN 棚番マスタ C ON (A.棚番コード = C.棚番コード) " &
                 "LEFT OUTER JOIN 仕入先マスタ D ON (A.仕入先コード = D.仕入先コード) " &
                 "LEFT OUTER JOIN 出荷先マスタ E ON (A.出荷先コード = E.出荷先コード) " &
                 "LEFT OUTER JOIN 担当者マスタ F ON (A.担当者コード = F.担当者コード) " &
                 "WHERE A.物品コード IS NOT NULL AND " &
                 "(A.処理モード = 1 OR A.処理モード = 2 OR A.処理モード = 3 OR " &
                  "     A.処理モード = 21 OR A.処理モード = 22 OR " &
                  "     A.処理モード = 31 OR A.処理モード = 32 OR " &
                  "    ((A.処理モード = 41 OR A.処理モード = 42) AND (A.入庫数 <> 0 OR A.出庫数 <> 0)))"
        ' The base query keeps modes 1, 2, 3, 21, 22, 31 and 32, plus stocktake modes 41 and 42
        ' only when 入庫数 or 出庫数 is non-zero; for stocktake the quantity is 入庫数 − 出庫数 (in 5, out 0
        ' gives 5), otherwise in + out + return, and IFNULL turns a NULL result into 0. Each
        ' criterion below is trimmed and only added when not blank.
        If Trim(TextBox1.Text) <> "" Then
            strSQL = strSQL & " AND A.物品コード LIKE '%" & EscSql(Trim(TextBox1.Text)) & "%'"
        End If
        If Trim(TextBox2.Text) <> "" Then
            strSQL = strSQL & " AND B.物品名 LIKE '%" & EscSql(Trim(TextBox2.Text)) & "%'"
        End If
        If Trim(ComboBox1.Text) <> "" Then
            ' Unlike the other text fields, no % is added here, so the category must match exactly
            ' unless the user types wildcards; the blank combo entry skips the filter.
            strSQL = strSQL & " AND B.型式 LIKE '" & EscSql(Trim(ComboBox1.Text)) & "'"
        End If
        If Trim(TextBox4.Text) <> "" Then
            strSQL = strSQL & " AND A.ロット番号 LIKE '%" & EscSql(Trim(TextBox4.Text)) & "%'"
        End If
        If Trim(TextBox5.Text) <> "" Then
            strSQL = strSQL & " AND B.その他1 LIKE '%" & EscSql(Trim(TextBox5.Text)) & "%'"
        End If
        If Trim(TextBox6.Text) <> "" Then
            strSQL = strSQL & " AND B.その他2 LIKE '%" & EscSql(Trim(TextBox6.Text)) & "%'"
        End If
        If Trim(TextBox7.Text) <> "" Then
            strSQL = strSQL & " AND B.その他3 LIKE '%" & EscSql(Trim(TextBox7.Text)) & "%'"
        End If
        If Trim(TextBox8.Text) <> "" Then
            strSQL = strSQL & " AND C.棚番コード LIKE '%" & EscSql(Trim(TextBox8.Text)) & "%'"
        End If
        If DateTimePicker1.Checked Then
            ' The Date is turned into text by Trim's string conversion, so the literal follows the
            ' current culture's date format and is compared against 処理日付 as text.
            strSQL = strSQL & " AND A.処理日付 >= '" & Trim(DateTimePicker1.Value) & "'"
        End If
        If DateTimePicker2.Checked Then
            strSQL = strSQL & " AND A.処理日付 <= '" & Trim(DateTimePicker2.Value) & "'"
        End If
        If Trim(TextBox9.Text) <> "" Then
            ' Order number, shipment number, supplier code and destination code are exact matches,
            ' not the partial LIKE matches used above.
            strSQL = strSQL & " AND A.発注番号 = '" & EscSql(Trim(TextBox9.Text)) & "'"
        End If
        If Trim(TextBox10.Text) <> "" Then
            strSQL = strSQL & " AND A.出荷番号 = '" & EscSql(Trim(TextBox10.Text)) & "'"
        End If
        If Trim(TextBox11.Text) <> "" Then
            strSQL = strSQL & " AND A.仕入先コード = '" & EscSql(Trim(TextBox11.Text)) & "'"
        End If
        If Trim(TextBox12.Text) <> "" Then
            strSQL = strSQL & " AND A.出荷先コード = '" & EscSql(Trim(TextBox12.Text)) & "'"
        End If
        ' 1 is receipts (1, 21), 2 is issues (2, 22), 3 is returns, 4 is both move directions and
        ' 5 is stocktake; any other index adds no filter.
        Select Case ComboBox2.SelectedIndex
            Case 1
                strSQL = strSQL & " AND (A.処理モード = 1 OR A.処理モード = 21)"
            Case 2
                strSQL = strSQL & " AND (A.処理モード = 2 OR A.処理モード = 22)"
            Case 3
                strSQL = strSQL & " AND (A.処理モード = 3)"
            Case 4
                strSQL = strSQL & " AND (A.処理モード = 31 OR A.処理モード = 32)"
            Case 5
                strSQL = strSQL & " AND (A.処理モード = 41 OR A.処理モード = 42)"
        End Select
        strSQL = strSQL & " ORDER BY A.処理日付, A.実績日時, A.物品コード"
        GridDT = CDbCtrl.SelectDbByCmdTable(strSQL)
        ' A Nothing result means the query failed; GridDT then stays Nothing and the grid keeps
        ' whatever it showed before.
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        DataGridView1.DataSource = GridDT
        ' Column indexes follow the SELECT list order: 0 date, 1 process, 2 location code, 4 item
        ' code, 6 category, 9 quantity, 11 and 12 unit prices, 13 reason, 14 supplier, 15
        ' destination, 16 to 18 remarks; reordering the SELECT shifts all of these.
        DataGridView1.Columns(2).HeaderText = "棚番CD　"
        DataGridView1.Columns(4).HeaderText = "物品CD　"
        DataGridView1.Columns(6).HeaderText = "カテゴリ　"
        DataGridView1.Columns(7).HeaderText = "形状・寸法　"
        DataGridView1.Columns(8).HeaderText = "LotNo.　"
        DataGridView1.Columns(13).HeaderText = "出庫・返却理由　"
        DataGridView1.Columns(16).HeaderText = "備考１　"
        DataGridView1.Columns(17).HeaderText = "備考２　"
        DataGridView1.Columns(18).HeaderText = "備考３　"

        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Sorting is turned off on every column here and re-enabled further down only for the key
        ' columns.
        For intCnt As Integer = 0 To DataGridView1.ColumnCount - 1 Step 1
            DataGridView1.Columns(intCnt).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(intCnt).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        ' Widths are first fitted to the displayed cells, saved in each column's Tag, then
        ' reapplied after auto-sizing is switched off, so columns start fitted but stay resizable
        ' by the user.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        For intCnt As Integer = 0 To DataGridView1.ColumnCount - 1 Step 1
            DataGridView1.Columns(intCnt).Tag = DataGridView1.Columns(intCnt).Width
        Next
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For intCnt As Integer = 0 To DataGridView1.ColumnCount - 1 Step 1
            DataGridView1.Columns(intCnt).Width = DataGridView1.Columns(intCnt).Tag
        Next
        DataGridView1.AllowUserToResizeColumns = True
        ' Only date, process, location code, item code, category, supplier and destination get
        ' click-to-sort.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(6).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(14).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(15).SortMode = DataGridViewColumnSortMode.Automatic
    End Sub
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        'ダウンロード
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' The warning wording follows the same ini setting that picks the export format.
        If GridDT.Rows.Count = 0 Then
            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO23")) = 0 Then
                MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Else
                MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            End If
            Exit Sub
        End If

        '列ヘッダーキャプチャーの再定義
        GridDT.Columns(2).Caption = "棚番CD "
        ' These captions are set on the DataTable itself and use the same indexes as the grid
        ' headers; column 13 gets no caption here, so it keeps its query alias 出庫返却理由.
        GridDT.Columns(4).Caption = "物品CD "
        GridDT.Columns(6).Caption = "カテゴリ"
        GridDT.Columns(7).Caption = "形状・寸法"
        GridDT.Columns(8).Caption = "LotNo."
        GridDT.Columns(16).Caption = "備考１"
        GridDT.Columns(17).Caption = "備考２"
        GridDT.Columns(18).Caption = "備考３"
        ' Because the ini file is read again here, the format used follows the file's current
        ' value even if it changed after the button label was set.
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO23")) = 0 Then
            ' If the dialog is cancelled, no file is written and the dialog is still disposed.
            Dim svFD As New SaveFileDialog With {
                .Title = "Excel出力",
                .FileName = "入出庫実績一覧表",
                .DefaultExt = "Xlsx",
                .Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*",
                .InitialDirectory = strDisktopPathName
            }
            'ダイアログを表示する
            If svFD.ShowDialog() = DialogResult.OK Then
                'Excelファイル作成 
                XlsFileMake(GridDT, svFD.FileName, 0)
            End If
            'リソースを解放する
            svFD.Dispose()
        Else
            ' Same flow as the Excel branch, but with CSV and text filters.
            Dim svFD As New SaveFileDialog With {
                .Title = "CsvFile出力",
                .FileName = "入出庫実績一覧表",
                .DefaultExt = "Csv",
                .Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*",
                .InitialDirectory = strDisktopPathName
            }
            'ダイアログを表示する
            If svFD.ShowDialog() = DialogResult.OK Then
                'Csvファイル作成 
                CsvFileMake(GridDT, svFD.FileName, 0)
            End If
            'リソースを解放する
            svFD.Dispose()
        End If
    End Sub
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        '閉じる
        Me.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds the category list from the category master, ordered by 連番, with a blank first entry
    ''' that means no category filter.
    ''' </summary>
    Private Sub CategoryRead()
        Dim strValue As String
        Dim cCol As Collection = Nothing
        Dim strSQL As String

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("")
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' This replaces the instance created in Load before the query runs.
        CDbCtrl = New ClassDbCtrl()
        strSQL = "SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番"
        If cCol IsNot Nothing Then
            cCol = Nothing
        End If
        cCol = CDbCtrl.SelectDbByCmdArray(strSQL)
        If cCol.Count <> 0 Then
            ' Each row comes back as its own Collection keyed by column name.
            For Each pHit As Microsoft.VisualBasic.Collection In cCol
                strValue = Trim(pHit.Item("カテゴリ"))
                ' Values whose chkLength is over 30 are cut with getMidB to 30, so a long category
                ' shows shortened, and because the search matches 型式 exactly, the shortened text
                ' is what gets sent.
                If chkLength(strValue) > 30 Then
                    ComboBox1.Items.Add(getMidB(strValue, 0, 30))
                Else
                    ComboBox1.Items.Add(strValue)
                End If
            Next
        End If
    End Sub
    Private Sub DataGridView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        'セルの内容をクリップボード領域にコピーする
        If DataGridView1.RowCount <> 0 Then
            ' A DBNull cell gives an empty string from ToString, so it is skipped and the
            ' clipboard is left as it was.
            If DataGridView1.CurrentCell.Value.ToString() <> "" Then
                Clipboard.SetText(DataGridView1.CurrentCell.Value.ToString())
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView1.CellToolTipTextNeeded
        'セルにマウスポインタを一定時間置くか長押しすると、ToolTipが表示される
        'ToolTip にセルの内容を表示する
        e.ToolTipText = "セル上でダブルクリックを行うと、クリップボードにコピーします。"
    End Sub

End Class
