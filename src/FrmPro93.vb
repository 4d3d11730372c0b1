''' <summary>
''' Searches stock transaction records (実績データ) by item, location, date, slip number and transaction
''' type, shows them in a grid, and lets the user correct or delete the selected record. BtnFnc03
''' builds one SELECT that joins the record table to its master tables, binds the result to
''' DataGridView1 through GridDT, and hides the four key columns at indices 22 to 25. BtnFnc06 and
''' BtnFnc07 read those hidden keys from the current row to find the record, so both first check
''' that a search has filled GridDT. Corrections come back from FrmSub93 through the shared
''' cSelectListJis collection, and a deletion removes the matching DataRow from GridDT so the bound
''' grid follows.
''' </summary>
Public Class FrmPro93
    'データクレンジング

    Private CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Result of the last search and the data source of DataGridView1; it stays Nothing until
    ''' BtnFnc03 succeeds, which is how BtnFnc06 and BtnFnc07 tell that no search has run yet.
    ''' </summary>
    Private GridDT As DataTable

    Private Sub FrmPro93_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()
    End Sub

    Private Sub FrmPro93_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' CategoryRead must run before ComboBox1.SelectedIndex is set below, because the blank
        ' item it adds is index 0; on an empty list, setting index 0 would throw.
        Call CategoryRead()
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        DateTimePicker1.Value = Today()
        DateTimePicker2.Value = Today()
        ' The start date is on and set to today, while the end date is off, so the first search
        ' has no upper date bound.
        DateTimePicker1.Checked = True
        DateTimePicker2.Checked = False
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0
        TextBox1.Focus()

        DataGridView1.RowHeadersVisible = False

        ' The grid is undocked, given a small height and then docked to fill, so it takes up
        ' whatever space the other controls leave.
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        ' gMaxSize is a shared setting; the value 1 opens this screen maximized.
        If gMaxSize = 1 Then
            WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub FrmPro93_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If GridDT IsNot Nothing Then GridDT = Nothing
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
    End Sub

    Private Sub FrmPro93_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim bForward As Boolean = True
        ' Only plain Shift counts as backward: Shift+Enter moves focus back, while
        ' Ctrl+Shift+Enter has other modifiers as well and still moves forward.
        If e.Modifiers = Keys.Shift Then bForward = False
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, bForward, True, True, True)
        End Select
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim NewWin31 As New FrmWin31
        NewWin31.ShowDialog()
        ' An empty HinCode means the lookup closed without a choice, so the text already in the
        ' box is kept.
        If NewWin31.HinCode <> "" Then TextBox1.Text = NewWin31.HinCode
        NewWin31.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim NewWin33 As New FrmWin33
        NewWin33.ShowDialog()
        ' As with the item lookup, an empty LocCode leaves the location box unchanged.
        If NewWin33.LocCode <> "" Then TextBox8.Text = NewWin33.LocCode
        NewWin33.Dispose()
    End Sub

    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        Dim sql As String
        Dim i As Integer

        If GridDT IsNot Nothing Then GridDT = Nothing
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()

        ' The column order here fixes the grid indices used by all the handlers below: 0 date, 1
        ' mode label, 2 to 21 the visible fields, and 22 to 25 the record key (date, time,
        ' sequence, terminal).
        sql = "SELECT " &
              "A.処理日付, " &
              "CASE " &
                    "WHEN A.処理モード =  1 THEN '入庫' " &
                    "     WHEN A.処理モード =  2 THEN '出庫' " &
                    "     WHEN A.処理モード =  3 THEN '返却' " &
                    "     WHEN A.処理モード = 21 THEN '即入庫' " &
                    "     WHEN A.処理モード = 22 THEN '即出庫' " &
                    "     WHEN A.処理モード = 31 THEN '移動(入)' " &
                    "     WHEN A.処理モード = 32 THEN '移動(出)' " &
              "END 処理, " &
              "A.棚番コード, " &
              "C.棚番名, " &
              "A.物品コード, " &
              "B.物品名, " &
              "B.型式, " &
              "B.形状寸法, " &
              "A.ロット番号, " &
              "IFNULL(A.入庫数 + A.出庫数 + A.返却数, 0) 数量, " &
              "B.単位, " &
              "A.受入単価, " &
              "A.払出単価, " &
              "A.出庫理由 出庫返却理由, " &
              "CASE " &
                    "WHEN (A.処理モード = 1 OR A.処理モード = 21) AND A.仕入先コード = '' THEN G.仕入先名 " &
                    "ELSE D.仕入先名 " &
              "END AS 仕入先名, " &
              "E.出荷先名, " &
              "B.その他1, " &
              "B.その他2, " &
              "B.その他3, " &
              "A.発注番号, " &
              "A.出荷番号, " &
              "F.担当者名, " &
              "A.実績日付, " &
              "A.実績時刻, " &
              "A.実績順序, " &
              "A.端末番号 " &
            "FROM " &
              "実績データ A " &
              "LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " &
              "LEFT OUTER JOIN 棚番マスタ C ON (A.棚番コード = C.棚番コード) " &
              "LEFT OUTER JOIN 仕入先マスタ D ON (A.仕入先コード = D.仕入先コード) " &
              "LEFT OUTER JOIN 出荷先マスタ E ON (A.出荷先コード = E.出荷先コード) " &
              "LEFT OUTER JOIN 担当者マスタ F ON (A.担当者コード = F.担当者コード) " &
              "LEFT OUTER JOIN 仕入先マスタ G ON (B.仕入先コード = G.仕入先コード) " &
            "WHERE " &
              "A.物品コード IS NOT NULL AND " &
              "(A.処理モード = 1 OR A.処理モード = 2 OR A.処理モード = 3 OR " &
                "     A.処理モード = 21 OR A.処理モード = 22 OR " &
                "     A.処理モード = 31 OR A.処理モード = 32)"

        ' Each text filter is added only when the box is not blank; single quotes are doubled so
        ' the value stays inside its SQL literal, and most filters match as substrings through
        ' %...% on both sides.
        If Trim(TextBox1.Text) <> "" Then
            sql = sql & " AND A.物品コード LIKE '%" & Replace(Trim(TextBox1.Text), "'", "''") & "%'"
        End If

        If Trim(TextBox2.Text) <> "" Then
            sql += " AND B.物品名 LIKE '%" & Replace(Trim(TextBox2.Text), "'", "''") & "%'"
        End If

        ' Unlike the other text filters, the category has no % wildcards, so it matches the whole
        ' 型式 value; the blank first entry from CategoryRead means no category filter.
        If Trim(ComboBox1.Text) <> "" Then
            sql = sql & " AND B.型式 LIKE '" & Replace(Trim(ComboBox1.Text), "'", "''") & "'"
        End If

        If Trim(TextBox4.Text) <> "" Then
            sql = sql & " AND A.ロット番号 LIKE '%" & Replace(Trim(TextBox4.Text), "'", "''") & "%'"
        End If

        If Trim(TextBox5.Text) <> "" Then
            sql = sql & " AND B.その他1 LIKE '%" & Replace(Trim(TextBox5.Text), "'", "''") & "%'"
        End If

        If Trim(TextBox6.Text) <> "" Then
            sql = sql & " AND B.その他2 LIKE '%" & Replace(Trim(TextBox6.Text), "'", "''") & "%'"
        End If

        If Trim(TextBox7.Text) <> "" Then
            sql = sql & " AND B.その他3 LIKE '%" & Replace(Trim(TextBox7.Text), "'", "''") & "%'"
        End If

        If Trim(TextBox8.Text) <> "" Then
            sql = sql & " AND C.棚番コード = '" & Replace(Trim(TextBox8.Text), "'", "''") & "'"
        End If

        ' The picker value is turned into text and compared as a string against 処理日付; each bound
        ' applies only while its picker is checked.
        If DateTimePicker1.Checked = True Then
            sql = sql & " AND A.処理日付 >= '" & Trim(DateTimePicker1.Value) & "'"
        End If

        If DateTimePicker2.Checked = True Then
            sql = sql & " AND A.処理日付 <= '" & Trim(DateTimePicker2.Value) & "'"
        End If

        If Trim(TextBox9.Text) <> "" Then
            sql = sql & " AND A.発注番号 = '" & Replace(Trim(TextBox9.Text), "'", "''") & "'"
        End If

        If Trim(TextBox10.Text) <> "" Then
            sql = sql & " AND A.出荷番号 = '" & Replace(Trim(TextBox10.Text), "'", "''") & "'"
        End If

        ' Index 0 adds no condition, so all seven modes allowed by the base WHERE are shown; 1 to
        ' 4 pair each normal mode with its immediate or movement counterpart, for example 1 keeps
        ' modes 1 and 21.
        Select Case ComboBox2.SelectedIndex
            Case 1  '検索対象：入庫
                sql &= " AND (A.処理モード = 1 OR A.処理モード = 21)"
            Case 2  '検索対象：出庫
                sql &= " AND (A.処理モード = 2 OR A.処理モード = 22)"
            Case 3  '検索対象：返却
                sql &= " AND (A.処理モード = 3)"
            Case 4  '検索対象：移動
                sql &= " AND (A.処理モード = 31 OR A.処理モード = 32)"
        End Select

        sql = sql & " ORDER BY A.処理日付, A.実績日時, A.物品コード"
        GridDT = CDbCtrl.SelectDbByCmdTable(sql)
        ' SelectDbByCmdTable returns Nothing on failure; the grid then keeps its previous data and
        ' GridDT stays Nothing.
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        DataGridView1.DataSource = GridDT

        ' Only some headers are renamed; the rest keep the SQL column names.
        DataGridView1.Columns(2).HeaderText = "棚番CD　"
        DataGridView1.Columns(3).HeaderText = "棚番名　"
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

        ' The key columns stay in the DataTable but are hidden; BtnFnc06 and BtnFnc07 still read
        ' them from the current row.
        DataGridView1.Columns(22).Visible = False
        DataGridView1.Columns(23).Visible = False
        DataGridView1.Columns(24).Visible = False
        DataGridView1.Columns(25).Visible = False

        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next i

        ' Widths are measured once with DisplayedCells, saved in each Tag, and restored after
        ' autosizing is turned off, because columns under an autosize mode cannot be resized by
        ' the user.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next i
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Width = CInt(DataGridView1.Columns(i).Tag)
        Next i

        DataGridView1.AllowUserToResizeColumns = True
        ' After every column is made unsortable above, header-click sorting is turned back on only
        ' for date, location code, item code, supplier and ship-to.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(14).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(15).SortMode = DataGridViewColumnSortMode.Automatic
    End Sub

    Private Sub BtnFnc06_Click(sender As Object, e As EventArgs) Handles BtnFnc06.Click
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If GridDT.Rows.Count = 0 Then
            MsgBox("訂正できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        Dim NewSub As New FrmSub93
        With NewSub
            ' The four hidden key cells of the current row tell FrmSub93 which record to edit.
            .JisDate = Trim(DataGridView1.CurrentRow.Cells(22).Value)
            .JisTime = Trim(DataGridView1.CurrentRow.Cells(23).Value)
            .JisSeq = CInt(DataGridView1.CurrentRow.Cells(24).Value)
            .TermNo = CInt(DataGridView1.CurrentRow.Cells(25).Value)
        End With
        ' The collection is replaced before the dialog opens so that entries from an earlier
        ' correction are never applied again; the dialog leaves it empty when nothing was saved.
        cSelectListJis = New Collection
        NewSub.ShowDialog()
        NewSub.Dispose()

        If cSelectListJis.Count <> 0 Then

            ' Every entry is written to the same current row, so when there is more than one entry
            ' the last one wins; column 1 and the hidden key cells are left as they were.
            For Each cData As Microsoft.VisualBasic.Collection In cSelectListJis

                With DataGridView1
                    .CurrentRow.Cells(0).Value = cData("処理日付").ToString
                    .CurrentRow.Cells(2).Value = cData("棚番コード").ToString
                    .CurrentRow.Cells(3).Value = cData("棚番名").ToString
                    .CurrentRow.Cells(4).Value = cData("物品コード").ToString
                    .CurrentRow.Cells(5).Value = cData("物品名").ToString
                    .CurrentRow.Cells(6).Value = cData("型式").ToString
                    .CurrentRow.Cells(7).Value = cData("形状寸法").ToString
                    .CurrentRow.Cells(8).Value = cData("ロット番号").ToString

                    .CurrentRow.Cells(9).Value = cData("数量").ToString
                    .CurrentRow.Cells(10).Value = cData("単位").ToString
                    .CurrentRow.Cells(11).Value = cData("受入単価").ToString
                    .CurrentRow.Cells(12).Value = cData("払出単価").ToString

                    .CurrentRow.Cells(13).Value = cData("出庫返却理由").ToString
                    .CurrentRow.Cells(14).Value = cData("仕入先名").ToString
                    .CurrentRow.Cells(15).Value = cData("出荷先名").ToString

                    .CurrentRow.Cells(16).Value = cData("その他1").ToString
                    .CurrentRow.Cells(17).Value = cData("その他2").ToString
                    .CurrentRow.Cells(18).Value = cData("その他3").ToString

                    .CurrentRow.Cells(19).Value = cData("発注番号").ToString
                    .CurrentRow.Cells(20).Value = cData("出荷番号").ToString
                    .CurrentRow.Cells(21).Value = cData("担当者名").ToString
                End With
            Next
            DataGridView1.Refresh()
        End If

    End Sub

    Private Sub BtnFnc07_Click(sender As Object, e As EventArgs) Handles BtnFnc07.Click
        Dim sql As String

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If GridDT.Rows.Count = 0 Then
            MsgBox("削除できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If MsgBox("選択されている行を削除します。" & vbCrLf & vbCrLf & "よろしいですか？", vbQuestion + vbYesNo, "確認") <> vbYes Then
            DataGridView1.Focus()
            Exit Sub
        End If

        ' The record is matched on the same four key columns that BtnFnc06 passes to FrmSub93; the
        ' two text keys are quoted with doubled quotes, and the two numeric keys go in unquoted.
        sql = "DELETE FROM 実績データ WHERE " & _
              "実績日付 = '" & Replace(Trim(DataGridView1.CurrentRow.Cells(22).Value), "'", "''") & "' AND " & _
              "実績時刻 = '" & Replace(Trim(DataGridView1.CurrentRow.Cells(23).Value), "'", "''") & "' AND " & _
              "実績順序 = " & DataGridView1.CurrentRow.Cells(24).Value & " AND " & _
              "端末番号 = " & DataGridView1.CurrentRow.Cells(25).Value

        ' QueryDbByCmdExecute returns a negative value on failure, and the grid row is then kept.
        If CDbCtrl.QueryDbByCmdExecute(sql) < 0 Then
            MsgBox("実績データ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        Else
            ' Removing the DataRow from GridDT removes the grid row through the binding, so no
            ' second search is needed.
            GridDT.Rows.Remove(CType(DataGridView1.CurrentRow.DataBoundItem, DataRowView).Row)
            ' When rows remain, the row under the current cell is highlighted again so the user
            ' can see which row is now selected.
            If DataGridView1.RowCount = 0 Then
            Else
                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True
            End If
        End If
    End Sub

    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills ComboBox1 with a blank entry followed by the categories in 連番 order; it opens its own
    ''' ClassDbCtrl, replacing the one made on Load.
    ''' </summary>
    Private Sub CategoryRead()
        Dim sSyohinBuff As String = ""
        Dim rd_Dupcheck As Collection = Nothing
        Dim sSQL As String

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("")

        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()

        sSQL = "SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番"

        If rd_Dupcheck IsNot Nothing Then rd_Dupcheck = Nothing
        rd_Dupcheck = CDbCtrl.SelectDbByCmdArray(sSQL)

        If rd_Dupcheck.Count <> 0 Then
            For Each cData As Microsoft.VisualBasic.Collection In rd_Dupcheck
                sSyohinBuff = Trim(cData("カテゴリ"))
                ' Entries whose chkLength result is over 30 are cut with getMidB to 30 before they
                ' are added to the list.
                If chkLength(sSyohinBuff) > 30 Then
                    ComboBox1.Items.Add(getMidB(sSyohinBuff, 0, 30))
                Else
                    ComboBox1.Items.Add(sSyohinBuff)
                End If
            Next
        End If

    End Sub
End Class
