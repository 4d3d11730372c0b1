''' <summary>
''' Builds a stocktaking judgment for this terminal and posts it to stock. A search compares counted
''' rows from Temp棚卸登録 with 在庫マスタ, writes marked rows into Temp棚卸判定 and shows that table in the
''' grid; it runs TempTableClear, TmpZaiChk, DataNotIns and DataRead in that order, and GridIndexMax
''' numbers the 連番 of every inserted row across both insert steps. Posting starts once FrmWin08
''' confirms: DataUpdate walks the grid rows, overwrites stock, replaces the 実績データ history,
''' refreshes the item total through HinUpdate and deletes each judgment row it has posted. Export
''' rebuilds the same join into SaveDT and writes it as Excel or CSV, chosen by the EXP-FILE-TYPE
''' setting in Zaiko10.Ini. Every query is scoped by gTerminalNo, and the connection objects are
''' replaced with new instances before most steps.
''' </summary>
Public Class FrmSub08

    ''' <summary>
    ''' Used for search, grid reading, export and temp-table deletes. DataRead, HinUpdate,
    ''' TmpZaiChk, DataNotIns and export each replace it with a fresh instance, so no step should
    ''' rely on state carried over from an earlier call.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing            '商品マスタクラス変数
    ''' <summary>
    ''' Carries the stock and history writes in DataUpdate. It is kept apart from CDbCtrl, which
    ''' HinUpdate replaces partway through each posting row.
    ''' </summary>
    Private CDbPost As ClassDbCtrl = Nothing

    ''' <summary>
    ''' Bound to the grid. It stays Nothing when the most recent DataRead failed or none has run,
    ''' and BtnFnc08 and BtnFnc09 refuse to proceed in that case.
    ''' </summary>
    Private GridDT As DataTable                         ' データテーブル（メニューグリッド）
    Private SaveDT As DataTable                         ' データテーブル（ファイル保存）

    ''' <summary>
    ''' Holds the last 連番 handed out in Temp棚卸判定 for this terminal. TempTableClear resets it to 0,
    ''' and each insert in TmpZaiChk and DataNotIns increments it first. For example, three counted
    ''' rows followed by two uncounted stock rows get 1, 2, 3, then 4, 5.
    ''' </summary>
    Private GridIndexMax As Integer = 0

    ''' <summary>
    ''' Set True only after a successful posting, just before the form closes, so the caller can
    ''' tell whether stock was changed.
    ''' </summary>
    Public RunMode As Boolean = False                   ' 実行状態

    Private Sub FrmSub08_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '------------------------------------------------------
        '   商品マスタクラス設定
        '------------------------------------------------------
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        ' Both instances must exist before Shown, because TempTableClear there uses CDbCtrl right
        ' away.
        CDbCtrl = New ClassDbCtrl

        If (CDbPost IsNot Nothing) Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl
    End Sub

    Private Sub FrmSub08_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        '------------------------------------------------------
        '   グリッド設定
        '------------------------------------------------------
        DataGridView1.RowHeadersVisible = False

        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        '------------------------------------------------------
        '   最大化設定
        '------------------------------------------------------
        If (gMaxSize = 1) Then
            WindowState = FormWindowState.Maximized
        End If

        ' The INI value must parse as an integer, otherwise Integer.Parse throws. 0 labels the
        ' export button for Excel, and any other number labels it for CSV.
        If (Integer.Parse(GetIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "SUB08")) = 0) Then
            BtnFnc09.Text = "Excel出力"
        Else
            BtnFnc09.Text = "Csv出力"
        End If

        ' Deletes this terminal's leftover judgment rows and binds the empty grid before the user
        ' starts, so a new search never mixes with earlier results. DispClear then resets the
        ' scope combo.
        TempTableClear()
        DispClear()
    End Sub

    Private Sub FrmSub08_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '------------------------------------------------------
        '   オブジェクト エリア解放
        '------------------------------------------------------
        If (GridDT IsNot Nothing) Then
            GridDT = Nothing
        End If

        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If

        If (CDbPost IsNot Nothing) Then
            CDbPost = Nothing
        End If
    End Sub

    Private Sub FrmSub08_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Only a modifier of exactly Shift reverses direction. Enter moves focus to the next
        ' tab-stop control and Shift+Enter to the previous one, wrapping at either end.
        Dim _sw As Boolean = Not (e.Modifiers = Keys.Shift)
        Select Case (e.KeyCode)
            Case Keys.Enter
                SelectNextControl(ActiveControl, _sw, True, True, True)
        End Select
    End Sub

    ''' <summary>
    ''' The order sets the numbering: clearing first restarts 連番 at 1, and counted rows take lower
    ''' numbers than the × rows added afterwards. The Boolean results of TmpZaiChk and DataNotIns
    ''' are not checked, so DataRead shows whatever rows were inserted before any failure.
    ''' </summary>
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click

        TempTableClear()
        TmpZaiChk()
        DataNotIns()
        DataRead()
    End Sub

    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click

        If (GridDT Is Nothing) Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If (DataGridView1.RowCount = 0) Then
            MsgBox("在庫更新できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' Posting continues only if the confirmation dialog, opened with DispMode 1 and a blank
        ' LocCode, sets its RunMode to True.
        With (New FrmWin08)
            .DispMode = 1
            .RunMode = False
            .LocCode = ""
            .ShowDialog()

            If (.RunMode = True) Then
                ' Re-reads the grid so DataUpdate, which takes its values from the grid cells
                ' rather than the database, works from the current judgment rows.
                DataRead()                              ' 棚卸判定データを読み直す

                ' DataUpdate deletes each judgment row as soon as that row is posted. Re-reading
                ' after a failure therefore leaves only the rows not yet posted on screen, and
                ' earlier rows stay posted.
                If (DataUpdate() = False) Then
                    DataRead()                          ' 棚卸判定データを読み直す
                    Exit Sub
                End If

                TempTableClear()
                DispClear()

                ' Set only on full success, so the caller sees True only when every row was
                ' posted.
                RunMode = True
                Me.Close()
            End If
            .Dispose()
        End With
    End Sub

    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click

        If (GridDT Is Nothing) Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If (DataGridView1.RowCount = 0) Then
            ' Uses the same INI check as Shown, so the warning names the same export format the
            ' button shows.
            If (Integer.Parse(GetIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "SUB08")) = 0) Then
                MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Else
                MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            End If
            Exit Sub
        End If

        '------------------------------------------------------
        '   データテーブル設定
        '------------------------------------------------------
        If (SaveDT IsNot Nothing) Then
            SaveDT = Nothing
        End If

        '------------------------------------------------------
        '   商品マスタクラス設定
        '------------------------------------------------------
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        ' Export uses a fresh instance, independent of whatever the last search or posting left in
        ' CDbCtrl.
        CDbCtrl = New ClassDbCtrl

        '------------------------------------------------------
        '   検索処理
        '------------------------------------------------------
        Dim _sqlrec2 As String = "SELECT A.判定, A.棚番コード, D.棚番名, A.物品コード, B.物品名, A.ロット番号, " _
            & "IFNULL(C.在庫数, 0) 在庫数, A.棚卸数, IFNULL(A.棚卸数 - IFNULL(C.在庫数, 0), 0) 差異数, A.担当者コード, E.担当者名 " _
            & "FROM Temp棚卸判定 A " _
            & "LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " _
            & "LEFT OUTER JOIN 在庫マスタ C ON (A.物品コード = C.物品コード AND A.棚番コード = C.棚番コード AND A.ロット番号 = C.ロット番号) " _
            & "LEFT OUTER JOIN 棚番マスタ D ON (A.棚番コード = D.棚番コード) " _
            & "LEFT OUTER JOIN 担当者マスタ E ON (A.担当者コード = E.担当者コード) " _
            & "WHERE A.端末番号 = " & gTerminalNo.ToString _
            & " ORDER BY A.棚番コード, A.物品コード, A.ロット番号, A.連番"
        ' This query mirrors DataRead's but leaves out 連番, 棚卸日付 and 管理区分, so its indexes differ:
        ' 判定 0, 棚番コード 1, 物品コード 3, ロット番号 5, 担当者コード 9. 差異数 is 棚卸数 minus stock, with stock taken as 0
        ' when there is no 在庫マスタ row: a count of 7 against stock of 10 gives -3, and a count of 7
        ' with no stock row gives 7.
        SaveDT = CDbCtrl.SelectDbByCmdTable(_sqlrec2)

        If (SaveDT Is Nothing) Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        ' Captions are set by position, so any change to the SELECT list above must move these
        ' indexes with it.
        SaveDT.Columns(0).Caption = "判定"
        SaveDT.Columns(1).Caption = "棚番CD "
        SaveDT.Columns(3).Caption = "物品CD "
        SaveDT.Columns(5).Caption = "LotNo."
        SaveDT.Columns(9).Caption = "担当者CD "

        ' The INI setting is read again here, so a change to the file between Shown and this click
        ' decides the format actually written.
        If (Integer.Parse(GetIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "SUB08")) = 0) Then

            With (New SaveFileDialog())
                .Title = "Excel出力"
                .FileName = "棚卸判定表"
                .DefaultExt = "Xlsx"
                .Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"
                .InitialDirectory = strDisktopPathName

                If .ShowDialog() = DialogResult.OK Then
                    XlsFileMake(SaveDT, .FileName, 0)
                End If
                .Dispose()
            End With
        Else
            With (New SaveFileDialog())
                .Title = "CsvFile出力"
                .FileName = "棚卸判定表"
                .DefaultExt = "Csv"
                .Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
                .InitialDirectory = strDisktopPathName

                If .ShowDialog() = DialogResult.OK Then
                    CsvFileMake(SaveDT, .FileName, 0)
                End If
                .Dispose()
            End With
        End If
    End Sub

    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Index 0 makes DataNotIns look only at locations that appear in this terminal's counted rows;
    ''' other indexes scan every location in 棚番マスタ. The combo must hold at least one item.
    ''' </summary>
    Private Sub DispClear()

        ComboBox1.SelectedIndex = 0

        ComboBox1.Focus()
    End Sub

    Private Sub TempTableClear()

        '------------------------------------------------------
        '   入力用テーブル（物品コード順）削除
        '------------------------------------------------------
        Dim _sqlrec As String = "DELETE FROM Temp棚卸判定 " _
            & "WHERE 端末番号 = " & gTerminalNo.ToString

        ' Removes only this terminal's rows. On failure it shows the database message and returns
        ' before resetting GridIndexMax or re-reading the grid.
        If (CDbCtrl.QueryDbByCmdExecute(_sqlrec) < 0) Then
            MsgBox("入力用テーブル削除でエラーが発生しました。" _
                    & ControlChars.CrLf & ControlChars.CrLf _
                    & "詳細: " & ClassDatabase.exceptionmsg, MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        ' Numbering restarts only after a successful delete, so new 連番 values cannot collide with
        ' rows still in the table.
        GridIndexMax = 0

        ' Binding the now-empty table gives the grid its columns and leaves GridDT set, so the
        ' button checks pass even before a search.
        DataRead()
    End Sub

    Private Sub DataRead()

        '------------------------------------------------------
        '   データテーブル設定
        '------------------------------------------------------
        If (GridDT IsNot Nothing) Then
            GridDT = Nothing
        End If

        '------------------------------------------------------
        '   商品マスタクラス設定
        '------------------------------------------------------
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        '------------------------------------------------------
        '   検索処理
        '------------------------------------------------------
        Dim _sqlrec As String = "SELECT A.連番, A.判定, A.棚卸日付, A.棚番コード, D.棚番名, A.物品コード, B.物品名, " _
            & "A.ロット番号, IFNULL(C.在庫数, 0) 在庫数, A.棚卸数, IFNULL(A.棚卸数 - IFNULL(C.在庫数, 0), 0) 差異数, " _
            & "B.管理区分, A.担当者コード, E.担当者名 FROM Temp棚卸判定 A " _
            & "LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " _
            & "LEFT OUTER JOIN 在庫マスタ C ON (A.物品コード = C.物品コード AND A.棚番コード = C.棚番コード AND A.ロット番号 = C.ロット番号) " _
            & "LEFT OUTER JOIN 棚番マスタ D ON (A.棚番コード = D.棚番コード) " _
            & "LEFT OUTER JOIN 担当者マスタ E ON (A.担当者コード = E.担当者コード) " _
            & "WHERE A.端末番号 = " & gTerminalNo.ToString _
            & " ORDER BY A.棚番コード, A.物品コード, A.ロット番号, A.連番"
        ' The column order of this SELECT fixes the cell indexes DataUpdate reads: 連番 0, 棚卸日付 2,
        ' 棚番コード 3, 物品コード 5, ロット番号 7, 棚卸数 9, 担当者コード 12. Keep both in step, and the header and
        ' alignment indexes below as well.
        GridDT = CDbCtrl.SelectDbByCmdTable(_sqlrec)

        If (GridDT Is Nothing) Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT

        '------------------------------------------------------
        ' リストビューヘッダー設定
        '------------------------------------------------------
        DataGridView1.Columns(1).HeaderText = "判定　"
        DataGridView1.Columns(2).HeaderText = "棚卸日　"
        DataGridView1.Columns(3).HeaderText = "棚番CD　"
        DataGridView1.Columns(5).HeaderText = "物品CD　"
        DataGridView1.Columns(7).HeaderText = "LotNo.　"
        DataGridView1.Columns(12).HeaderText = "担当者CD　"

        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' 連番, 棚卸日付 and 管理区分 are hidden but stay in each row, because DataUpdate reads the first
        ' two from the cells.
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(2).Visible = False
        DataGridView1.Columns(11).Visible = False

        ' Every column is first made unsortable and given a centered header; sorting is switched
        ' back on for three columns at the end.
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        '------------------------------------------------------
        ' グリッドビューカラムサイズ設定
        '------------------------------------------------------
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next i

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Width = DataGridView1.Columns(i).Tag
        Next i

        DataGridView1.AllowUserToResizeColumns = True

        ' Sorting by 判定, 棚番コード or 物品コード reorders the grid rows, and DataUpdate walks rows in
        ' displayed order, so the chosen sort decides the 実績順序 numbering.
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(3).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(5).SortMode = DataGridViewColumnSortMode.Automatic
    End Sub

    ''' <summary>
    ''' Recomputes an item's total stock across all locations and lots and writes it to 物品マスタ with
    ''' the current date and time stamps. For example, stock of 4 at one location and 6 at another
    ''' gives 10. If the item has no stock rows, the total written is 0.
    ''' </summary>
    Private Function HinUpdate(HinCode As String) As Boolean

        Dim _sqlrec As String
        Dim _RdReader As Collection = Nothing

        '------------------------------------------------------
        '   商品マスタクラス設定
        '------------------------------------------------------
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        Dim _ZaikoCount As Integer = 0

        '------------------------------------------------------
        '   検索処理
        '------------------------------------------------------
        _sqlrec = "SELECT 物品コード, IFNULL(SUM(在庫数), 0) 在庫合計 " _
            & "FROM 在庫マスタ " _
            & "WHERE 物品コード = '" & SqlText(HinCode) & "' " _
            & "GROUP BY 物品コード"
        If (_RdReader IsNot Nothing) Then
            _RdReader = Nothing
        End If
        _RdReader = CDbCtrl.SelectDbByCmdArray(_sqlrec)

        ' The Collection is 1-based, and grouping by a single code gives at most one row, so index
        ' 1 is that row.
        If (_RdReader.Count <> 0) Then
            _ZaikoCount = Integer.Parse(_RdReader(1).Item("在庫合計"))
        End If

        '------------------------------------------------------
        '   商品マスタ書込(受払い無しは調査ロケ)
        '------------------------------------------------------
        _sqlrec = "UPDATE 物品マスタ " _
            & "SET 在庫数 = " & _ZaikoCount.ToString & "," _
            & "更新日付 = '" & Format(Date.Now, "yyyy/MM/dd") & "'," _
            & "更新時刻 = '" & Format(Date.Now, "HH:mm:ss") & "'," _
            & "更新日時 = '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' " _
            & "WHERE 物品コード = '" & SqlText(HinCode) & "'"
        ' A failed write returns False, which ends DataUpdate's loop at the current row.
        If (CDbCtrl.QueryDbByCmdExecute(_sqlrec) < 0) Then
            MsgBox("物品マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Handles this terminal's counted rows in 連番 order, taking those whose Excel取込 is blank or
    ''' starts with 警告. Each row is matched to the stock row with the same item, location and lot:
    ''' no stock row gives ▲, an equal quantity gives ◎ and a different one gives △. For example,
    ''' stock of 10 counted as 10 gives ◎, and counted as 8 gives △. The first failed insert returns
    ''' False, and rows inserted before it remain.
    ''' </summary>
    Private Function TmpZaiChk() As Boolean

        '------------------------------------------------------
        '   商品マスタクラス設定
        '------------------------------------------------------
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        '------------------------------------------------------
        '   検索処理
        '------------------------------------------------------
        Dim _sqlrec As String
        Dim _RdReader As Collection = Nothing
        Dim _RdReader2 As Collection = Nothing

        ' DataNotIns uses the same Excel取込 filter. Keep the two identical so both steps work on
        ' the same set of counted rows.
        _sqlrec = "SELECT 連番, 棚卸日付, 物品コード, 棚番コード, 棚番コード, ロット番号, 棚卸数, 担当者コード, Excel取込 " _
            & "FROM Temp棚卸登録 " _
            & "WHERE 端末番号 = " & gTerminalNo.ToString _
            & " AND (Excel取込 = '' OR Excel取込 LIKE '警告%') " _
            & "  ORDER BY 連番"
        If (_RdReader IsNot Nothing) Then
            _RdReader = Nothing
        End If

        _RdReader = CDbCtrl.SelectDbByCmdArray(_sqlrec)

        If (_RdReader.Count <> 0) Then

            For Each _row As Collection In _RdReader

                Dim _HinCode As String = _row.Item("物品コード")
                Dim _ToCode As String = _row.Item("棚番コード")
                Dim _Lot As String = _row.Item("ロット番号")
                Dim _Zaiko As Integer = _row.Item("棚卸数")
                Dim _HantStr As String

                _sqlrec = "SELECT 物品コード, 棚番コード, ロット番号, 在庫数 " _
                    & "FROM 在庫マスタ " _
                    & "WHERE 物品コード = '" & SqlText(_HinCode) & "' " _
                    & "AND 棚番コード = '" & SqlText(_ToCode) & "' " _
                    & "AND ロット番号 = '" & SqlText(_Lot) & "'"
                If (_RdReader2 IsNot Nothing) Then
                    _RdReader2 = Nothing
                End If
                _RdReader2 = CDbCtrl.SelectDbByCmdArray(_sqlrec)

                If (_RdReader2.Count = 0) Then
                    _HantStr = "▲"
                Else

                    ' Compares the stored stock with the counted quantity as they stand. Equality
                    ' is the only case that yields ◎.
                    If (_RdReader2(1).Item("在庫数") = _Zaiko) Then
                        _HantStr = "◎"
                    Else
                        _HantStr = "△"
                    End If
                End If

                GridIndexMax += 1
                _sqlrec = "INSERT INTO Temp棚卸判定 (端末番号, 連番, 判定, 棚卸日付, 物品コード, 棚番コード, ロット番号, 棚卸数, 担当者コード) " _
                    & "VALUES(  " & gTerminalNo.ToString & ", " _
                    & GridIndexMax.ToString & ",'" _
                    & _HantStr & "','" _
                    & SqlText(_row.Item("棚卸日付")) & "','" _
                    & SqlText(_HinCode) & "','" _
                    & SqlText(_ToCode) & "','" _
                    & SqlText(_Lot) & "', " _
                    & _Zaiko.ToString & ",'" _
                    & SqlText(_row.Item("担当者コード")) & "' )"
                If (CDbCtrl.QueryDbByCmdExecute(_sqlrec) < 0) Then
                    MsgBox("判定用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Return False
                End If
            Next
        End If

        Return True

    End Function

    ''' <summary>
    ''' Finds stock that nobody counted. For each location in scope, every 在庫マスタ row with nonzero
    ''' stock and no matching counted row gets a × row with 棚卸数 0, today's date and a blank 担当者コード.
    ''' Posting later sets that stock to 0: an uncounted stock of 5 becomes 0 and is recorded as
    ''' mode 42 with 出庫数 5.
    ''' </summary>
    Private Function DataNotIns() As Boolean

        '------------------------------------------------------
        '   商品マスタクラス設定
        '------------------------------------------------------
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        '------------------------------------------------------
        '   検索処理
        '------------------------------------------------------
        Dim _sqlrec As String
        Dim _RdReader As Collection = Nothing
        Dim _RdReader2 As Collection = Nothing
        Dim _RdReader3 As Collection = Nothing

        If (ComboBox1.SelectedIndex = 0) Then
            _sqlrec = "SELECT 棚番コード FROM Temp棚卸登録 WHERE 端末番号 = " & gTerminalNo.ToString _
                & " AND (Excel取込 = '' OR Excel取込 LIKE '警告%') " _
                & " GROUP BY 棚番コード ORDER BY 棚番コード"
        Else
            _sqlrec = "SELECT 棚番コード FROM 棚番マスタ ORDER BY 棚番コード"
        End If
        If (_RdReader IsNot Nothing) Then
            _RdReader = Nothing
        End If
        _RdReader = CDbCtrl.SelectDbByCmdArray(_sqlrec)

        ' An empty location list is reported as a search error and returns False without inserting
        ' anything, for example at scope index 0 when this terminal has no counted rows.
        If (_RdReader.Count = 0) Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        For Each _row As Collection In _RdReader

            Dim _ToCode As String = _row.Item("棚番コード")

            _sqlrec = "SELECT 物品コード, 棚番コード, ロット番号, 在庫数 FROM 在庫マスタ " _
                & "WHERE 棚番コード = '" & SqlText(_ToCode) & "' " _
                & "ORDER BY 棚番コード, 物品コード, ロット番号"
            If (_RdReader2 IsNot Nothing) Then
                _RdReader2 = Nothing
            End If
            _RdReader2 = CDbCtrl.SelectDbByCmdArray(_sqlrec)

            If (_RdReader2.Count <> 0) Then

                For Each _row2 As Collection In _RdReader2

                    Dim _HinCode As String = _row2.Item("物品コード")
                    Dim _Lot As String = _row2.Item("ロット番号")

                    ' Rows with zero stock are skipped, so only quantities that posting would
                    ' change get a × row.
                    If (CInt(_row2.Item("在庫数")) <> 0) Then
                        _sqlrec = "SELECT 物品コード, 棚番コード, ロット番号 FROM Temp棚卸登録 " _
                            & "WHERE 端末番号 = " & gTerminalNo.ToString _
                            & " AND 物品コード = '" & SqlText(_HinCode) & "' " _
                            & "AND 棚番コード = '" & SqlText(_ToCode) & "' " _
                            & "AND ロット番号 = '" & SqlText(_Lot) & "' " _
                            & "AND (Excel取込 = '' OR Excel取込 LIKE '警告%') "
                        If (_RdReader3 IsNot Nothing) Then
                            _RdReader3 = Nothing
                        End If
                        _RdReader3 = CDbCtrl.SelectDbByCmdArray(_sqlrec)

                        ' Any matching counted row, whatever its quantity, means TmpZaiChk already
                        ' judged this item, location and lot.
                        If (_RdReader3.Count = 0) Then

                            GridIndexMax += 1
                            _sqlrec = "INSERT INTO Temp棚卸判定 (端末番号, 連番, 判定, 棚卸日付, 物品コード, 棚番コード, ロット番号, 棚卸数, 担当者コード) " _
                                & "VALUES(  " & gTerminalNo.ToString & ", " _
                                & GridIndexMax.ToString & ",'×','" _
                                & Format(Date.Now, "yyyy/MM/dd") & "','" _
                                & SqlText(_HinCode) & "','" _
                                & SqlText(_ToCode) & "','" _
                                & SqlText(_Lot) & "', " _
                                & "0" & ",'" _
                                & "" & "' )"
                            If (CDbCtrl.QueryDbByCmdExecute(_sqlrec) < 0) Then
                                MsgBox("判定用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                                Return False
                            End If
                        End If
                    End If

                Next 'table2
            End If
        Next 'table

        Return True
    End Function

    Private Function DataUpdate() As Boolean

        ' Stops before any write if CheckDemoLimit rejects the current row count.
        If (CheckDemoLimit("実績データ", DataGridView1.RowCount) = False) Then
            Return False
        End If

        '------------------------------------------------------
        '   商品マスタクラス設定
        '------------------------------------------------------
        Dim _sqlrec As String
        Dim _RdReader As Collection = Nothing

        If (CDbPost IsNot Nothing) Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl

        Dim _SeqNo As Integer = 0

        For i As Integer = 0 To DataGridView1.RowCount - 1

            ' Setting CurrentCell makes row i the CurrentRow, and the cells below are then read by
            ' the indexes fixed in DataRead's SELECT.
            DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(3)

            Dim _OldIndex As Integer = DataGridView1.CurrentRow.Cells(0).Value
            Dim _ToriDate As String = DataGridView1.CurrentRow.Cells(2).Value
            Dim _ToCode As String = DataGridView1.CurrentRow.Cells(3).Value
            Dim _HinCode As String = DataGridView1.CurrentRow.Cells(5).Value
            Dim _Lot As String = DataGridView1.CurrentRow.Cells(7).Value
            ' The counted quantity becomes the new stock figure, whatever the previous one was.
            Dim _Zaiko As Integer = DataGridView1.CurrentRow.Cells(9).Value
            Dim _TanCode As String = DataGridView1.CurrentRow.Cells(12).Value
            Dim _ZaikoBf As Integer = 0

            '------------------------------------------------------
            '   在庫マスタ検索
            '------------------------------------------------------
            _sqlrec = "SELECT 物品コード, 棚番コード, ロット番号, 在庫数, 受入単価 FROM 在庫マスタ " _
                & "WHERE 物品コード = '" & SqlText(_HinCode) & "' " _
                & "AND 棚番コード = '" & SqlText(_ToCode) & "' " _
                & "AND ロット番号 = '" & SqlText(_Lot) & "'"
            If (_RdReader IsNot Nothing) Then
                _RdReader = Nothing
            End If
            _RdReader = CDbPost.SelectDbByCmdArray(_sqlrec)

            ' With no stock row, a new one is inserted holding the counted quantity, and the
            ' previous quantity is taken as 0.
            If (_RdReader.Count = 0) Then

                '------------------------------------------------------
                '   在庫マスタ書込(新規)
                '------------------------------------------------------
                _ZaikoBf = 0

                _sqlrec = "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 仕入先コード, 受入単価, 在庫数, " _
                    & "登録日付, 入庫日付, 出庫日付, 返却日付) " _
                    & "VALUES( '" & SqlText(_HinCode) & "','" _
                    & SqlText(_ToCode) & "','" _
                    & SqlText(_Lot) & "','" _
                    & "" & "', " _
                    & "0" & ", " _
                    & _Zaiko.ToString & ",'" _
                    & Format(Date.Now, "yyyy/MM/dd") & "','','','' )"
                If (CDbPost.QueryDbByCmdExecute(_sqlrec) < 0) Then
                    MsgBox("在庫マスタ書込でエラーが発生しました。" _
                        & ControlChars.CrLf & ControlChars.CrLf _
                        & "詳細: " & ClassDatabase.exceptionmsg, MsgBoxStyle.Critical, "異常")
                    Return False
                End If
            Else

                '------------------------------------------------------
                '   在庫マスタ登録（更新）
                '------------------------------------------------------
                _ZaikoBf = Integer.Parse(_RdReader(1).Item("在庫数"))

                _sqlrec = "UPDATE 在庫マスタ " _
                    & "SET 在庫数 = " & _Zaiko.ToString & " " _
                    & "WHERE 物品コード = '" & SqlText(_HinCode) & "' " _
                    & "AND 棚番コード = '" & SqlText(_ToCode) & "' " _
                    & "AND ロット番号 = '" & SqlText(_Lot) & "'"
                If (CDbPost.QueryDbByCmdExecute(_sqlrec) < 0) Then
                    MsgBox("在庫マスタ登録でエラーが発生しました。" _
                            & ControlChars.CrLf & ControlChars.CrLf _
                            & "詳細: " & ClassDatabase.exceptionmsg, MsgBoxStyle.Critical, "異常")
                    Return False
                End If
            End If

            '------------------------------------------------------
            '   実績データ書込
            '------------------------------------------------------
            _sqlrec = "DELETE FROM 実績データ WHERE 処理日付 = '" & SqlText(_ToriDate) & "' " _
                & "AND ((処理モード = 41) OR (処理モード = 42)) " _
                & "AND 物品コード = '" & SqlText(_HinCode) & "' " _
                & "AND 棚番コード = '" & SqlText(_ToCode) & "' " _
                & "AND ロット番号 = '" & SqlText(_Lot) & "'"
            If (CDbPost.QueryDbByCmdExecute(_sqlrec) < 0) Then
                MsgBox("実績データ削除でエラーが発生しました。" _
                    & ControlChars.CrLf & ControlChars.CrLf _
                    & "詳細: " & ClassDatabase.exceptionmsg, MsgBoxStyle.Critical, "異常")
                Return False
            End If

            ' Counts posted rows from 1 in grid order and is written as 実績順序.
            _SeqNo += 1
            _sqlrec = "INSERT INTO 実績データ (実績日付, 実績時刻, 実績日時, 実績順序, 端末番号, 処理日付, 処理モード, " _
                & "物品コード, 棚番コード, ロット番号, 担当者コード, 仕入先コード, 出荷先コード, 受入単価, 払出単価, " _
                & "入庫数, 出庫数, 返却数, 入庫回数, 出庫回数, 返却回数, 出庫理由, 発注番号, 出荷番号, 備考) " _
                & "VALUES( '" & Format(Date.Now, "yyyy/MM/dd") & "','" _
                & Format(Date.Now, "HH:mm:ss") & "','" _
                & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "', " _
                & _SeqNo.ToString & ", " _
                & gTerminalNo.ToString & ",'" _
                & SqlText(_ToriDate) & "'"

            ' The mode follows the direction of change. With prior stock of 10: a count of 13
            ' writes mode 41 with 入庫数 3, a count of 7 writes mode 42 with 出庫数 3, and a count of 10
            ' writes mode 42 with 0. In both branches _ZaikoBf is written as the 返却数 value.
            If (_Zaiko > _ZaikoBf) Then
                _sqlrec = _sqlrec & ", 41,'" _
                        & SqlText(_HinCode) & "','" _
                        & SqlText(_ToCode) & "','" _
                        & SqlText(_Lot) & "','" _
                        & SqlText(_TanCode) & "','" _
                        & "" & "','" _
                        & "" & "', " _
                        & "0" & ", " _
                        & "0" & ", " _
                        & (_Zaiko - _ZaikoBf).ToString & ", " _
                        & "0" & ", " _
                        & _ZaikoBf.ToString & ", " _
                        & "0" & ", " _
                        & "0" & ", " _
                        & "0" & ",'" _
                        & "" & "','" _
                        & "" & "','" _
                        & "" & "','" _
                        & "" & "' )"
            Else

                _sqlrec = _sqlrec & ", 42,'" _
                        & SqlText(_HinCode) & "','" _
                        & SqlText(_ToCode) & "','" _
                        & SqlText(_Lot) & "','" _
                        & SqlText(_TanCode) & "','" _
                        & "" & "','" _
                        & "" & "', " _
                        & "0" & ", " _
                        & "0" & ", " _
                        & "0" & ", " _
                        & (_ZaikoBf - _Zaiko).ToString & ", " _
                        & _ZaikoBf.ToString & ", " _
                        & "0" & ", " _
                        & "0" & ", " _
                        & "0" & ",'" _
                        & "" & "','" _
                        & "" & "','" _
                        & "" & "','" _
                        & "" & "' )"
            End If

            If (CDbPost.QueryDbByCmdExecute(_sqlrec) < 0) Then
                MsgBox("実績データ書込でエラーが発生しました。" _
                        & ControlChars.CrLf & ControlChars.CrLf _
                        & "詳細: " & ClassDatabase.exceptionmsg, MsgBoxStyle.Critical, "異常")
                Return False
            End If

            '------------------------------------------------------
            '   商品マスタ書込(在庫数合計)
            '------------------------------------------------------
            If (HinUpdate(_HinCode) = False) Then
                Return False
            End If

            '------------------------------------------------------
            '   判定テーブル削除
            '------------------------------------------------------
            _sqlrec = "DELETE FROM Temp棚卸判定 " _
                & "WHERE 端末番号 = " & gTerminalNo.ToString _
                & " AND 連番 = " & _OldIndex.ToString
            ' Deletes the posted row by its 連番 through CDbCtrl, which HinUpdate has just replaced.
            ' A failure on a later row leaves the earlier rows posted and removed.
            If (CDbCtrl.QueryDbByCmdExecute(_sqlrec) < 0) Then
                MsgBox("入力用テーブル削除でエラーが発生しました。" _
                        & ControlChars.CrLf & ControlChars.CrLf _
                        & "詳細: " & ClassDatabase.exceptionmsg, MsgBoxStyle.Critical, "異常")
                Return False
            End If

        Next i

        Return True
    End Function

    ''' <summary>
    ''' Trims the value and doubles single quotes so it can sit inside a quoted SQL literal; " A'B "
    ''' becomes "A''B". Every string embedded in quotes in this form's SQL goes through it.
    ''' </summary>
    Private Function SqlText(value As String) As String

        Return Trim(value).Replace("'", "''")
    End Function

End Class
