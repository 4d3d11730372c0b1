' Lists inventory-count records (処理モード 41 or 42) from 実績データ, joined with the item, location and
' staff masters, in a grid, and exports the result to Excel or CSV. Shown fills the date combo
' with the distinct 処理日付 values. BtnFnc03 builds the filtered query and stores the result in
' GridDT. BtnFnc08 needs that GridDT and writes it out. CDbCtrl is recreated on Load, on Shown and
' before each extraction. The EXP-FILE-TYPE/PRO25 entry in Zaiko10.Ini decides, at both show and
' export time, whether the export is Excel (value 0) or CSV (any other value).
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Imports System.Data
Imports System.Data.SQLite


Public Class FrmPro25
    Private CDbCtrl As ClassDbCtrl = Nothing                    ' データベースコントロールクラス

    ''' <summary>
    ''' Result of the last successful extraction; it stays Nothing until BtnFnc03 succeeds, and
    ''' BtnFnc08 refuses to export while it is Nothing.
    ''' </summary>
    Private GridDT As DataTable

    Private Sub FrmPro25_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
    End Sub

    Private Sub FrmPro25_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' Replaces the instance created in Load, so every query made after the form appears uses
        ' this object.
        CDbCtrl = New ClassDbCtrl

        Dim strSql As String
        Dim Col As Collection = Nothing

        TextBox1.Text = ""                                              ' 物品コード
        TextBox2.Text = ""                                              ' 物品名
        TextBox4.Text = ""                                              ' 備考１
        TextBox5.Text = ""                                              ' 備考２
        TextBox6.Text = ""                                              ' 備考３
        TextBox7.Text = ""

        DateTimePicker1.Value = Today                                   ' 棚卸実績日
        DateTimePicker2.Value = Today

        DateTimePicker1.Checked = False
        DateTimePicker2.Checked = False

        TextBox1.Focus()                                                ' カーソルを物品コードにセット

        ComboBox2.Items.Clear()
        ' The blank first entry means no date filter: BtnFnc03 adds the 処理日付 equality condition
        ' only when the combo text is non-empty.
        ComboBox2.Items.Add("")

        ' GROUP BY yields one entry per distinct 処理日付 among count records, newest first, so the
        ' most recent date is listed right after the blank entry.
        strSql = "SELECT 処理日付"
        strSql = strSql & " FROM 実績データ"
        strSql = strSql & " WHERE 物品コード IS NOT NULL"
        strSql = strSql & " AND (処理モード = 41 OR 処理モード = 42)"
        strSql = strSql & " GROUP BY 処理日付"
        strSql = strSql & " ORDER BY 処理日付 DESC"                                     ' Where句、Group By句、Order By句 (項目の指定順に注意) 

        If Col IsNot Nothing Then
            Col = Nothing                                           ' コレクションのオブジェクトを破棄
        End If
        ' SQL文のコレクションが戻る(失敗の場合、要素数 = 0 が帰る)
        Col = CDbCtrl.SelectDbByCmdArray(strSql)
        If Col.Count <> 0 Then
            For Each n As Collection In Col
                ComboBox2.Items.Add(n("処理日付"))
            Next
        End If
        ' Index 0 is the blank entry, so no date is preselected.
        ComboBox2.SelectedIndex = 0
        ComboBox2.Focus()

        DataGridView1.RowHeadersVisible = False                         ' 行ヘッダーを非表示
        ' Switching Dock to None before setting a small height and back to Fill makes the grid
        ' re-layout to fill the form's client area.
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Integer.Parse throws if the INI value is not numeric; 0 selects Excel and anything else
        ' selects CSV, matching the branch in BtnFnc08.
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO25")) = 0 Then
            BtnFnc08.Text = "Excel出力"
        Else
            BtnFnc08.Text = "Csv出力"
        End If

    End Sub

    Private Sub FrmPro25_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If GridDT IsNot Nothing Then
            GridDT = Nothing                                         ' データテーブルのオブジェクトを破棄
        End If
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing                                       ' データベースコントロールクラスの破棄
        End If

    End Sub

    Private Sub FrmPro25_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Shift+Enter moves focus backwards; Enter alone or with any other modifier moves
        ' forwards.
        Dim f As Boolean = If((e.Modifiers <> Keys.Shift), True, False)
        Select Case e.KeyCode
            Case Keys.Enter           ' ENTER
                Me.SelectNextControl(Me.ActiveControl, f, True, True, True)
        End Select
    End Sub

    ' 物品コード検索
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Win As New FrmWin31
        Win.ShowDialog()
        ' An empty HinCode means nothing was chosen in the dialog, and the existing text is kept.
        If Win.HinCode = "" Then
        Else
            TextBox1.Text = Win.HinCode                     ' 物品コード
        End If
        Win.Dispose()
    End Sub

    ' 棚番コード検索
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim Win As New FrmWin33
        Win.ShowDialog()
        ' An empty LocCode means nothing was chosen, so TextBox7 is left unchanged.
        If Win.LocCode = "" Then
        Else
            TextBox7.Text = Win.LocCode                     ' 棚番コード
        End If
        Win.Dispose()
    End Sub

    ' データ抽出 
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        Dim strSql As String = ""

        If GridDT IsNot Nothing Then
            GridDT = Nothing                                                ' データテーブルのオブジェクトを破棄
        End If
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        strSql = "SELECT"
        strSql = strSql & " A.処理日付,"
        ' Modes 41 and 42 both display as '棚卸'; the WHERE clause limits rows to these two modes,
        ' so 処理 is never NULL.
        strSql = strSql & " CASE"
        strSql = strSql & " WHEN 処理モード = 41 THEN '棚卸'"
        strSql = strSql & "      WHEN 処理モード = 42 THEN '棚卸'"
        strSql = strSql & " END 処理,"
        strSql = strSql & " A.棚番コード, C.棚番名, A.物品コード, B.物品名, B.型式, B.形状寸法, A.ロット番号,"
        ' The whole sum sits inside IFNULL, so a NULL in any one operand makes the sum NULL and
        ' the result 0. Example: 返却数 10, 入庫数 3, 出庫数 1 gives 在庫数 10, 棚卸数 12 and 差異数 2.
        strSql = strSql & " IFNULL(A.返却数, 0) 在庫数,"
        strSql = strSql & " IFNULL(A.返却数 + A.入庫数 - A.出庫数, 0) 棚卸数,"
        strSql = strSql & " IFNULL(A.入庫数 - A.出庫数, 0) 差異数,"
        strSql = strSql & " B.単位,"
        strSql = strSql & " B.その他1, B.その他2, B.その他3,"
        strSql = strSql & " D.担当者名"
        strSql = strSql & " FROM 実績データ A LEFT OUTER JOIN 物品マスタ B"
        strSql = strSql & " ON (A.物品コード = B.物品コード)"
        strSql = strSql & " LEFT OUTER JOIN 棚番マスタ C"
        strSql = strSql & " ON (A.棚番コード = C.棚番コード)"
        strSql = strSql & " LEFT OUTER JOIN 担当者マスタ D"
        strSql = strSql & " ON (A.担当者コード = D.担当者コード)"
        strSql = strSql & " WHERE A.物品コード IS NOT NULL"
        strSql = strSql & " AND (A.処理モード = 41 OR A.処理モード = 42)"
        ' Text filters are substring LIKE matches, with single quotes doubled so they stay inside
        ' the SQL literal. All conditions are combined with AND.
        If Trim(TextBox1.Text) <> "" Then
            strSql = strSql & " AND A.物品コード LIKE '%" & Trim(TextBox1.Text).Replace("'", "''") & "%'"
        End If
        If Trim(TextBox2.Text) <> "" Then
            strSql = strSql & " AND B.物品名 LIKE '%" & Trim(TextBox2.Text).Replace("'", "''") & "%'"
        End If
        If Trim(TextBox4.Text) <> "" Then
            strSql = strSql & " AND B.その他1 LIKE '%" & Trim(TextBox4.Text).Replace("'", "''") & "%'"
        End If
        If Trim(TextBox5.Text) <> "" Then
            strSql = strSql & " AND B.その他2 LIKE '%" & Trim(TextBox5.Text).Replace("'", "''") & "%'"
        End If
        If Trim(TextBox6.Text) <> "" Then
            strSql = strSql & " AND B.その他3 LIKE '%" & Trim(TextBox6.Text).Replace("'", "''") & "%'"
        End If
        If Trim(TextBox7.Text) <> "" Then
            ' Exact match on the location master's code, so once this filter is set, rows whose
            ' 棚番コード has no 棚番マスタ entry drop out of the LEFT JOIN result.
            strSql = strSql & " AND C.棚番コード = '" & Trim(TextBox7.Text).Replace("'", "''") & "'"
        End If
        If DateTimePicker1.Checked = True Then
            ' The picker value is turned into text in the current culture's date format and
            ' compared with 処理日付 as a string. Both ends are inclusive.
            strSql = strSql & " AND A.処理日付 >= '" & Trim(DateTimePicker1.Value) & "'"
        End If
        If DateTimePicker2.Checked = True Then
            strSql = strSql & " AND A.処理日付 <= '" & Trim(DateTimePicker2.Value) & "'"
        End If
        If ComboBox2.Text <> "" Then
            ' Combined with AND with the range checks above, so a combo date outside a checked
            ' range returns no rows.
            strSql = strSql & " AND A.処理日付 = '" & CStr(ComboBox2.Text).Replace("'", "''") & "'"
        End If

        strSql = strSql & " ORDER BY A.処理日付, A.実績日時, A.物品コード"

        GridDT = CDbCtrl.SelectDbByCmdTable(strSql)

        ' SelectDbByCmdTable returns Nothing on failure. GridDT is left Nothing, which also blocks
        ' export.
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        ' データグリッドビューに検索データをセット 
        DataGridView1.DataSource = GridDT               ' 転送するデータテーブル
        ' Indexes follow the SELECT column order (0 処理日付 … 16 担当者名), so reordering the query
        ' requires updating every index here, in the alignment settings and in BtnFnc08.
        DataGridView1.Columns(2).HeaderText = "棚番CD　"
        DataGridView1.Columns(4).HeaderText = "物品CD　"
        DataGridView1.Columns(6).HeaderText = "カテゴリ　"
        DataGridView1.Columns(7).HeaderText = "形状・寸法　"
        DataGridView1.Columns(8).HeaderText = "LotNo.　"
        DataGridView1.Columns(13).HeaderText = "備考１　"
        DataGridView1.Columns(14).HeaderText = "備考２　"
        DataGridView1.Columns(15).HeaderText = "備考３　"

        ' 列の表示位置を変更する
        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Columns 9–11 hold the three computed quantities, 在庫数, 棚卸数 and 差異数.
        DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' 全ての列の並び替えをプログラムで行わないように設定する
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            ' Sorting is disabled for every column first, and only columns 0, 2 and 4 are turned
            ' back on at the end.
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        ' オートサイズにすることで最適な列幅を取得する
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        ' 最適な列幅を戻す
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            ' Each width is measured in DisplayedCells mode and kept in Tag, so it can be
            ' reapplied after autosizing is turned off.
            DataGridView1.Columns(i).Tag = CInt(DataGridView1.Columns(i).Width)
        Next

        ' With autosizing off, the measured widths become fixed starting widths that the user can
        ' then resize.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Width = CInt(DataGridView1.Columns(i).Tag)
        Next

        ' 列幅を変更できるように設定する
        DataGridView1.AllowUserToResizeColumns = True

        ' 自動ソートを設定する
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic         ' 処理日付
        DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.Automatic         ' 棚番コード
        DataGridView1.Columns(4).SortMode = DataGridViewColumnSortMode.Automatic         ' 物品コード

    End Sub

    ' Excel ファイル出力 ボタン処理 
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' An empty result still blocks export. The INI is read again only to choose the Excel or
        ' CSV wording of the message.
        If GridDT.Rows.Count = 0 Then                                   ' 表示データが 0件の場合以降の処理は行わない 
            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO25")) = 0 Then
                MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
                Exit Sub
            Else
                MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
                Exit Sub
            End If
        End If

        ' 変換したDataTableColumnのキャプションを戻す
        GridDT.Columns(2).Caption = "棚番CD "
        GridDT.Columns(4).Caption = "物品CD "
        GridDT.Columns(6).Caption = "カテゴリ"
        GridDT.Columns(7).Caption = "形状・寸法"
        GridDT.Columns(8).Caption = "LotNo."
        GridDT.Columns(13).Caption = "備考１"
        GridDT.Columns(14).Caption = "備考２"
        GridDT.Columns(15).Caption = "備考３"

        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO25")) = 0 Then
            ' OKならば保存
            Dim Dlg As New SaveFileDialog()
            ' ダイアログボックスのタイトル 
            Dlg.Title = "Excel出力"
            ' デフォルトの表示ファイル名称 
            Dlg.FileName = "棚卸実績一覧表"
            ' デフォルトの拡張子 
            Dlg.DefaultExt = "Xlsx"
            ' [ファイルの種類]に表示するフィルタ 
            Dlg.Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"
            ' 初期表示されるパス
            Dlg.InitialDirectory = strDisktopPathName
            ' ダイアログボックスを表示します
            If Dlg.ShowDialog() = DialogResult.OK Then
                ' Writes only when the user confirms the dialog; cancelling skips export, and the
                ' dialog is disposed either way.
                XlsFileMake(GridDT, Dlg.FileName, 0)
            End If
            Dlg.Dispose()
        Else
            ' OKならば保存
            Dim Dlg As New SaveFileDialog()
            ' ダイアログボックスのタイトル
            Dlg.Title = "CsvFile出力"
            ' デフォルトの表示ファイル名称
            Dlg.FileName = "棚卸実績一覧表"
            ' デフォルトの拡張子
            Dlg.DefaultExt = "Csv"
            ' [ファイルの種類]に表示するフィルタ 
            Dlg.Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
            ' 初期表示されるパス
            Dlg.InitialDirectory = strDisktopPathName
            ' ダイアログボックスを表示します
            If Dlg.ShowDialog() = DialogResult.OK Then
                ' Same flow as the Excel branch, but the file is written with CsvFileMake.
                CsvFileMake(GridDT, Dlg.FileName, 0)
            End If
            Dlg.Dispose()
        End If
    End Sub

    ' 閉じるボタン
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        Close()
    End Sub

    ' DataGridView1の選択したセルをクリップボードにコピー
    Private Sub DataGridView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        ' With no rows there is no current cell to read, so the handler exits first.
        If DataGridView1.RowCount = 0 Then
            Exit Sub
        Else
            If DataGridView1.CurrentCell.Value.ToString = "" Then
                Exit Sub
            Else
                ' Copies the displayed value as text; empty values are skipped, so the clipboard
                ' keeps its previous contents.
                Clipboard.SetText(DataGridView1.CurrentCell.Value.ToString)
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView1.CellToolTipTextNeeded
        ' Every cell shows the same hint about double-click copying.
        e.ToolTipText = "セル上でダブルクリックを行うと、クリップボードにコピーします。"
    End Sub

End Class
