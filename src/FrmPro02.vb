Option Explicit On

''' <summary>
''' 入荷予定. Lines are staged in Temp入荷登録 (端末番号 = gTerminalNo, 連番) and shown through GridDT;
''' 更新 writes them to 入荷データ only. TableLayoutPanel7.Tag: 0 idle, 1 adding, 2 correcting.
''' Tags: TextBox2 棚番区分, TextBox4 管理区分, TextBox6 ロット区分, TextBox11 ログイン入力扱い.
''' </summary>
Public Class FrmPro02

    ''' <summary>
    ''' CDbCtrl serves the staging-table writes and DataRead, which replaces it with a new instance
    ''' on every read; DataUpdate replaces CDbPost before posting.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing
    Dim CDbPost As ClassDbCtrl = Nothing
    ''' <summary>
    ''' The staged lines of this terminal as last read by DataRead, plus one unsaved row that
    ''' DataIns appends while adding. It is Nothing after DispClear or a failed read, and the
    ''' function buttons report that as no search.
    ''' </summary>
    Dim GridDT As DataTable
    Dim GridIndexMax As Integer = 0

    Private Sub FrmPro02_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CDbCtrl = New ClassDbCtrl
        CDbPost = New ClassDbCtrl
    End Sub

    Private Sub FrmPro02_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim SetRec As Collection
        ' Only the first row of the result is read, and Integer.Parse throws if a setting is not a
        ' whole number. The tags set here are read later by HinCheck and DataIns.
        SetRec = CDbCtrl.SelectDbByCmdArray("SELECT * FROM 設定データ WHERE システムキー = 0")
        TextBox2.Tag = Integer.Parse(SetRec(1).Item("棚番区分"))
        TextBox6.Tag = Integer.Parse(SetRec(1).Item("ロット区分"))
        TextBox11.Tag = Integer.Parse(SetRec(1).Item("ログイン入力扱い"))
        ' 0 不要 locks the field, as on the other entry screens.
        If Integer.Parse(SetRec(1).Item("担当者入力扱い")) = 0 Then
            TextBox11.TabStop = False
            TextBox11.ReadOnly = True
            Button4.Enabled = False
        End If
        If Integer.Parse(SetRec(1).Item("受入単価入力扱い")) = 0 Then
            TextBox8.TabStop = False
            TextBox8.ReadOnly = True
        End If
        If Integer.Parse(SetRec(1).Item("仕入先入力扱い")) = 0 Then
            TextBox9.TabStop = False
            TextBox9.ReadOnly = True
            Button3.Enabled = False
        End If
        ' 固定ロケーション: the shelf comes from 物品マスタ.棚番コード (HinCheck).
        If TextBox2.Tag = 1 Then
            TextBox2.TabStop = False
            TextBox2.ReadOnly = True
            Button1.Enabled = False
        End If
        DataGridView1.RowHeadersWidth = 24
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill
        If gMaxSize = 1 Then
            WindowState = FormWindowState.Maximized
        End If
        ' Rows that this terminal left in Temp入荷登録 are deleted at every opening, so the grid
        ' starts empty; DataEnd then sets the idle captions.
        Call TempTableClear()
        Call DataEnd()
    End Sub

    Private Sub FrmPro02_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused outright while a line is being entered; 中止 must end the entry first.
        If TableLayoutPanel7.Enabled = True Then
            e.Cancel = True
            Exit Sub
        End If
        If DataGridView1.RowCount <> 0 Then
            If MsgBox("更新されていないデータが存在します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Closing deletes this terminal's staged lines, so anything 更新 has not posted is lost.
        Call TempTableClear()
        GridDT = Nothing
        CDbCtrl = Nothing
        CDbPost = Nothing
    End Sub

    Private Sub FrmPro02_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Enter moves to the next field, Shift+Enter back.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, Not (e.Modifiers = Keys.Shift), True, True, True)
            ' The entry fields are bound with OnPropertyChanged, so the current grid row changes
            ' as the user types; the refresh shows it after each move between fields.
            DataGridView1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Check False only refreshes the name box beside the code; InputCheck reports unknown codes at
    ''' 登録.
    ''' </summary>
    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        Call LocCheck(False)
    End Sub

    Private Sub TextBox4_LostFocus(sender As Object, e As EventArgs) Handles TextBox4.LostFocus
        Call HinCheck(False)
    End Sub

    Private Sub TextBox9_LostFocus(sender As Object, e As EventArgs) Handles TextBox9.LostFocus
        Call SiiCheck(False)
    End Sub

    Private Sub TextBox11_LostFocus(sender As Object, e As EventArgs) Handles TextBox11.LostFocus
        Call SyaCheck(False)
    End Sub

    ''' <summary>
    ''' Rejects the characters from space to comma, anything above 9, and the slash. Control
    ''' characters such as Backspace lie below the space and pass, as do the minus, the period and
    ''' the digits.
    ''' </summary>
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress, TextBox8.KeyPress
        '半角数字・「-」・「.」以外は入力を許可しない
        If (e.KeyChar >= " "c And e.KeyChar < "-"c) Or (e.KeyChar > "9"c) Or (e.KeyChar = "/"c) Then
            Beep()
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fWin33 As New FrmWin33
        fWin33.ShowDialog()
        ' An empty LocCode means the picker was closed without a choice, and the box is left as it
        ' was.
        If fWin33.LocCode <> "" Then
            TextBox2.Text = fWin33.LocCode
            Call LocCheck(False)
        End If
        fWin33.Dispose()
        TextBox2.Focus()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim fWin31 As New FrmWin31
        fWin31.ShowDialog()
        ' When an item is chosen, HinCheck(False) itself moves focus to the lot or quantity field,
        ' so TextBox4 is focused only when nothing was picked.
        If fWin31.HinCode <> "" Then
            TextBox4.Text = fWin31.HinCode
            Call HinCheck(False)
        Else
            TextBox4.Focus()
        End If
        fWin31.Dispose()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim fWin35 As New FrmWin35
        fWin35.ShowDialog()
        If fWin35.SiiCode <> "" Then
            TextBox9.Text = fWin35.SiiCode
            Call SiiCheck(False)
        End If
        fWin35.Dispose()
        TextBox9.Focus()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim fWin34 As New FrmWin34
        fWin34.ShowDialog()
        If fWin34.SyaCode <> "" Then
            TextBox11.Text = fWin34.SyaCode
            Call SyaCheck(False)
        End If
        fWin34.Dispose()
        TextBox11.Focus()
    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        '"登録"
        Dim sSql As String
        If InputCheck() = False Then
            Exit Sub
        End If
        If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            TextBox4.Focus()
            Exit Sub
        End If
        ' A corrected line is written again under its own 連番.
        Dim iNo As Integer = GridIndexMax + 1
        ' A new line takes the next number; for example, GridIndexMax 3 gives 4.
        If TableLayoutPanel7.Tag = 2 Then
            iNo = CInt(DataGridView1.CurrentRow.Cells("連番").Value)
            ' Deleting the line and inserting it again under the same 連番 keeps it at its place in
            ' the grid order.
            Call CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp入荷登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, iNo)
        End If
        sSql = "INSERT INTO Temp入荷登録 (端末番号, 連番, 入荷日付, 発注番号, 棚番コード, 物品コード, ロット番号, 入庫数, 受入単価, 仕入先コード, 担当者コード, Excel取込) VALUES( " _
             & "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,'' )"
        ' The placeholders take terminal, 連番 and date from here and then the eight FieldValues,
        ' eleven in all. Excel取込 is written as '', so PostFrom accepts the line and 更新 counts and
        ' posts it.
        If CDbCtrl.QueryDbByCmdExecute(sSql, New Object() {gTerminalNo, iNo, Format(DateTimePicker2.Value, "yyyy/MM/dd")}.Concat(FieldValues()).ToArray()) < 0 Then
            MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        ' The grid is read back from Temp入荷登録; adding goes on with a new line of the same date.
        DateTimePicker1.Value = DateTimePicker2.Value
        ' DateTimePicker1 now carries this line's date for the next DataIns. While adding,
        ' DataRead drops the unsaved grid row and raises GridIndexMax to the number just inserted
        ' before DataIns opens the next line. A correction goes through DataEnd, which reloads the
        ' grid because the tag is 2.
        If TableLayoutPanel7.Tag = 1 Then
            Call DataRead()
            Call DataIns()
        Else
            Call DataEnd()
        End If
    End Sub

    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click
        '"取消": the line goes back to its stored values (a new line to its defaults).
        If TableLayoutPanel7.Enabled = False Then
            Exit Sub
        End If
        ' Mode and row are read first because DataEnd resets the tag to 0 and reloads GridDT,
        ' which discards the edits.
        Dim iTag As Integer = TableLayoutPanel7.Tag
        Dim iRow As Integer = DataGridView1.CurrentCell.RowIndex
        Call DataEnd()
        If iTag = 1 Then
            Call DataIns()
        Else
            ' The same row index finds the same line after the reload, because lines come back
            ' ordered by 連番 and the grid cannot be sorted.
            DataGridView1.CurrentCell = DataGridView1.Rows(iRow).Cells("入荷日付")
            Call DataUpd()
        End If
    End Sub

    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        '"追加"
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        Call DataIns()
    End Sub

    Private Sub BtnFnc04_Click(sender As Object, e As EventArgs) Handles BtnFnc04.Click
        '"訂正"
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("訂正できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        Call DataUpd()
    End Sub

    Private Sub BtnFnc05_Click(sender As Object, e As EventArgs) Handles BtnFnc05.Click
        '"削除"
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("削除できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If MsgBox("選択されている行を削除します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            DataGridView1.Focus()
            Exit Sub
        End If
        ' The key is the hidden 連番 of the selected row.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp入荷登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, CInt(DataGridView1.CurrentRow.Cells("連番").Value)) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        Call DataRead()
        DataGridView1.Focus()
    End Sub

    Private Sub BtnFnc06_Click(sender As Object, e As EventArgs) Handles BtnFnc06.Click
        '"全削除"
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("削除できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If MsgBox("全て削除します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            DataGridView1.Focus()
            Exit Sub
        End If
        ' This also resets GridIndexMax to 0 and reloads the grid, which is now empty.
        Call TempTableClear()
    End Sub

    Private Sub BtnFnc07_Click(sender As Object, e As EventArgs) Handles BtnFnc07.Click
        '"一覧"
        Dim fWin02 As New FrmWin02
        fWin02.DispMode = 1
        fWin02.ShowDialog()
        fWin02.Dispose()
        DataGridView1.Focus()
    End Sub

    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        '"更新"
        If TableLayoutPanel7.Enabled = True Then
            ' A pending entry is cancelled through the 中止 handler, so 更新 posts only lines already
            ' written by 登録.
            BtnFnc10_Click(sender, e)
        End If
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' A 単品 line with an auto lot becomes one row per unit.
        Dim RecG As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT IFNULL(SUM(CASE WHEN B.管理区分 = 2 AND A.ロット番号 = '自動割付' THEN A.入庫数 ELSE 1 END), 0) 件数" & PostFrom(), gTerminalNo)
        ' The count is the number of 入荷データ rows DataUpdate will write: 1 per line, except that a
        ' 単品 line with an auto lot counts its quantity. A 5-unit normal line and a 3-unit 単品 自動割付
        ' line give 1 + 3 = 4. An item missing from 物品マスタ has a NULL 管理区分 and counts 1, and no
        ' lines give 0. Nothing is posted when CheckDemoLimit refuses the count.
        If CheckDemoLimit("入荷データ", Integer.Parse(RecG(1).Item("件数"))) = False Then
            Exit Sub
        End If
        If MsgBox("更新します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            DataGridView1.Focus()
            Exit Sub
        End If
        If DataUpdate() = False Then
            MsgBox("データ更新中にエラーが発生しました。", MsgBoxStyle.Critical, "異常")
        ElseIf gNyuLabelSuu <> 0 Then
            ' Labels (NYU-SUU 1 ケース数分, 2 入荷数分, 3 １枚) go through CoReports, which the trial refuses.
            Dim CoRep As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
            Call CoRep.iPrintStart(0, getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER"), "", "CoReports Document")
        End If
        ' This runs after success and after failure. Lines that DataUpdate already posted are gone
        ' from Temp入荷登録, so the reload shows only what remains.
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        '"中止", "閉じる"
        If TableLayoutPanel7.Enabled = True Then
            Call DataEnd()
        Else
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Drops the grid binding, resets the default date to today and locks the entry panel; the mode
    ''' tag is left unchanged.
    ''' </summary>
    Private Sub DispClear()
        If GridDT IsNot Nothing Then
            GridDT = Nothing
            DataGridView1.DataSource = Nothing
        End If
        DateTimePicker1.Value = Today
        TableLayoutPanel7.Enabled = False
        DataGridView1.Focus()
    End Sub

    ''' <summary>Opens a new line with the defaults and switches to add mode.</summary>
    Private Sub DataIns()
        Dim NewRow As DataRow = GridDT.NewRow()
        ' The row exists only in GridDT until 登録 inserts it under this same number.
        NewRow("連番") = GridIndexMax + 1
        NewRow("入荷日付") = Format(DateTimePicker1.Value, "yyyy/MM/dd")
        NewRow("発注番号") = ""
        ' The default shelf comes from the SYSTEM / DEF-LOC key of Zaiko10.Ini in the program
        ' folder.
        NewRow("棚番コード") = getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "SYSTEM", "DEF-LOC")
        NewRow("物品コード") = ""
        NewRow("ロット番号") = ""
        NewRow("入庫数") = 1
        NewRow("受入単価") = 0
        NewRow("仕入先コード") = ""
        ' With ログイン入力扱い 1, the logged-in user is filled in as 担当者.
        NewRow("担当者コード") = If(TextBox11.Tag = 1, strLoginSyaCD, "")
        GridDT.Rows.Add(NewRow)
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ' Making a cell of the new last row current moves the binding position, so the entry
        ' fields show the new line.
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells("入荷日付")
        TableLayoutPanel7.Tag = 1
        Call EntryOpen()
    End Sub

    Private Sub DataUpd()
        ' Corrects whichever row is current in the grid; the entry fields are already bound to it.
        TableLayoutPanel7.Tag = 2
        Call EntryOpen()
    End Sub

    ''' <summary>Button captions and panel state shared by 追加 and 訂正.</summary>
    Private Sub EntryOpen()
        BtnFnc01.Text = "登録"
        BtnFnc02.Text = "取消"
        BtnFnc10.Text = "中止"
        ' 更新 stays: it ends the entry first.
        For Each Btn As Button In New Button() {BtnFnc03, BtnFnc04, BtnFnc05, BtnFnc06, BtnFnc07}
            Btn.Text = ""
            Btn.Enabled = False
        Next
        BtnFnc01.Enabled = True
        BtnFnc02.Enabled = True
        DataGridView1.Enabled = False
        TableLayoutPanel7.Enabled = True
        ' Names are refreshed for the current line, and HinCheck sets the item's 管理区分 tag and the
        ' state of the lot field. HinCheck also moves focus, so the date picker is focused last.
        Call LocCheck(False)
        Call HinCheck(False)
        Call SiiCheck(False)
        Call SyaCheck(False)
        DateTimePicker2.Focus()
    End Sub

    ''' <summary>Leaves entry. Unsaved typing is dropped by reading the lines back from Temp入荷登録.</summary>
    Private Sub DataEnd()
        ' Reloading only when leaving add or correct mode discards an unsaved new row and any
        ' typed changes; in idle mode the grid is kept.
        If TableLayoutPanel7.Tag <> 0 Then
            TableLayoutPanel7.Tag = 0
            Call DataRead()
        End If
        BtnFnc01.Text = ""
        BtnFnc02.Text = ""
        BtnFnc03.Text = "追加"
        BtnFnc04.Text = "訂正"
        BtnFnc05.Text = "削除"
        BtnFnc06.Text = "全削除"
        BtnFnc07.Text = "一覧"
        BtnFnc08.Text = "更新"
        BtnFnc10.Text = "閉じる"
        BtnFnc01.Enabled = False
        BtnFnc02.Enabled = False
        For Each Btn As Button In New Button() {BtnFnc03, BtnFnc04, BtnFnc05, BtnFnc06, BtnFnc07, BtnFnc08}
            Btn.Enabled = True
        Next
        DataGridView1.Enabled = True
        TableLayoutPanel7.Enabled = False
        DataGridView1.Focus()
    End Sub

    Private Sub TempTableClear()
        ' Only this terminal's rows are deleted. On failure, GridIndexMax and the grid stay as
        ' they were.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp入荷登録 WHERE 端末番号 = ?", gTerminalNo) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        GridIndexMax = 0
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub DataRead()
        ' Each read uses a new ClassDbCtrl, and it also replaces the instance that 登録 and 削除 use.
        CDbCtrl = New ClassDbCtrl
        GridDT = CDbCtrl.SelectDbByCmdTable("SELECT A.連番, A.入荷日付, A.発注番号, A.棚番コード, C.棚番名, A.物品コード, B.物品名, A.ロット番号, A.入庫数, A.受入単価," _
            & " A.仕入先コード, D.仕入先名, A.担当者コード, E.担当者名, A.Excel取込 FROM Temp入荷登録 A" _
            & " LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C ON (A.棚番コード = C.棚番コード)" _
            & " LEFT OUTER JOIN 仕入先マスタ D ON (A.仕入先コード = D.仕入先コード) LEFT OUTER JOIN 担当者マスタ E ON (A.担当者コード = E.担当者コード)" _
            & " WHERE A.端末番号 = ? ORDER BY A.連番", gTerminalNo)
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        If GridDT.Rows.Count <> 0 Then
            ' Math.Max keeps GridIndexMax from falling when the highest line has been deleted.
            ' With no rows the value is kept; only TempTableClear sets it to 0.
            GridIndexMax = Math.Max(GridIndexMax, CInt(GridDT.Compute("MAX(連番)", "")))
        End If
        DataGridView1.DataSource = GridDT
        DataGridView1.Columns("入荷日付").HeaderText = "入荷日　"
        DataGridView1.Columns("棚番コード").HeaderText = "棚番CD　"
        DataGridView1.Columns("物品コード").HeaderText = "物品CD　"
        DataGridView1.Columns("ロット番号").HeaderText = "LotNo.　"
        DataGridView1.Columns("入庫数").HeaderText = "入荷数　"
        DataGridView1.Columns("仕入先コード").HeaderText = "仕入先CD　"
        DataGridView1.Columns("担当者コード").HeaderText = "担当者CD　"
        DataGridView1.Columns("入庫数").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns("受入単価").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' 連番 stays in the table as the key for 訂正, 削除 and 登録 but is not shown; Excel取込 is hidden
        ' as well.
        DataGridView1.Columns("連番").Visible = False
        DataGridView1.Columns("Excel取込").Visible = False
        For Each Col As DataGridViewColumn In DataGridView1.Columns
            ' Sorting is turned off so the grid order stays the 連番 order that 取消 relies on to find
            ' its row again.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        DataGridView1.AllowUserToResizeColumns = True

        ' The entry fields show the current line. 登録 reads them, not the grid row.
        Dim Binds As New Dictionary(Of Control, String) From {{DateTimePicker2, "入荷日付"}, {TextBox1, "発注番号"}, {TextBox2, "棚番コード"}, {TextBox3, "棚番名"}, {TextBox5, "物品名"}, {TextBox10, "仕入先名"}, {TextBox12, "担当者名"},
            {TextBox4, "物品コード"}, {TextBox6, "ロット番号"}, {TextBox7, "入庫数"}, {TextBox8, "受入単価"}, {TextBox9, "仕入先コード"}, {TextBox11, "担当者コード"}}
        For Each Bind As KeyValuePair(Of Control, String) In Binds
            ' Each read binds a new GridDT, and a control cannot hold two bindings for the same
            ' property, so the old binding is cleared first. OnPropertyChanged writes every
            ' keystroke into the current row.
            Bind.Key.DataBindings.Clear()
            Bind.Key.DataBindings.Add("TEXT", GridDT, Bind.Value, True, DataSourceUpdateMode.OnPropertyChanged)
        Next
    End Sub

    ''' <summary>The fields from 発注番号 to 担当者CD as SQL parameter values, in the column order of Temp入荷登録.</summary>
    Private Function FieldValues() As Object()
        ' Integer.Parse and Double.Parse throw on bad text, so this is called only after
        ' InputCheck has filled in and range-checked 入荷数 and 受入単価. The name boxes are not
        ' included.
        Return New Object() {Trim(TextBox1.Text), Trim(TextBox2.Text), Trim(TextBox4.Text), Trim(TextBox6.Text),
            Integer.Parse(Trim(TextBox7.Text)), Double.Parse(Trim(TextBox8.Text)), Trim(TextBox9.Text), Trim(TextBox11.Text)}
    End Function

    ''' <summary>The staged lines 更新 posts: Excel取込 empty or 「警告…」. Takes gTerminalNo as its one parameter.</summary>
    Private Function PostFrom() As String
        ' Lines carrying any other Excel取込 text are neither counted nor posted, and they stay in
        ' Temp入荷登録 after 更新. The LEFT JOIN keeps lines whose item is missing from 物品マスタ.
        Return " FROM Temp入荷登録 A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) WHERE A.端末番号 = ?" _
             & " AND (IFNULL(A.Excel取込, '') = '' OR A.Excel取込 LIKE '警告%')"
    End Function

    Private Function InputCheck() As Boolean
        ' Or, unlike OrElse, evaluates every LenCheck, so each over-long field shows its own
        ' message and focus ends on the last of them.
        If LenCheck(TextBox1, "発注番号") = False Or LenCheck(TextBox2, "棚番CD") = False Or LenCheck(TextBox4, "物品CD") = False _
        Or LenCheck(TextBox6, "LotNo.") = False Or LenCheck(TextBox7, "入荷数") = False Or LenCheck(TextBox8, "受入単価") = False _
        Or LenCheck(TextBox9, "仕入先CD") = False Or LenCheck(TextBox11, "担当者CD") = False Then
            Return False
        End If
        If Trim(TextBox4.Text) = "" Then
            MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox4.Focus()
            Return False
        End If
        ' Reports an unknown item and refreshes TextBox4.Tag and the read-only state of the lot
        ' field, which the next checks read.
        If HinCheck(True) = False Then
            Return False
        End If
        ' A lot is required only when the field is editable; a locked field holds 自動割付 or nothing.
        If TextBox6.ReadOnly = False And Trim(TextBox6.Text) = "" Then
            MsgBox("LotNo.が未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.Focus()
            Return False
        End If
        ' An empty quantity becomes 0 and so fails the range of 1 to 999999.
        If Trim(TextBox7.Text) = "" Then TextBox7.Text = "0"
        If Integer.TryParse(Trim(TextBox7.Text), Nothing) = False OrElse Integer.Parse(Trim(TextBox7.Text)) < 1 Or Integer.Parse(Trim(TextBox7.Text)) > 999999 Then
            MsgBox("入荷数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox7.SelectAll()
            TextBox7.Focus()
            Return False
        End If
        ' A typed 単品 lot is one unit; an auto lot is split into units at 更新.
        If TextBox4.Tag = 2 And Trim(TextBox6.Text) <> "自動割付" And Integer.Parse(Trim(TextBox7.Text)) <> 1 Then
            ' Reached for a 単品 item with a typed lot; for example, lot A01 with 3 units is
            ' refused, while 自動割付 with 3 units passes and later posts three one-unit rows.
            MsgBox("入荷数の値が不正です。（単品管理）", MsgBoxStyle.Exclamation, "警告")
            TextBox7.SelectAll()
            TextBox7.Focus()
            Return False
        End If
        ' An empty price becomes 0.00, which passes the range of 0 to 99999999.99.
        If Trim(TextBox8.Text) = "" Then TextBox8.Text = "0.00"
        If Double.TryParse(Trim(TextBox8.Text), Nothing) = False OrElse Not (Double.Parse(Trim(TextBox8.Text)) >= 0 And Double.Parse(Trim(TextBox8.Text)) <= 99999999.99) Then
            MsgBox("受入単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox8.SelectAll()
            TextBox8.Focus()
            Return False
        End If
        ' AndAlso stops at the first unknown code; empty shelf, supplier and staff codes pass
        ' because MstCheck accepts them.
        Return LocCheck(True) AndAlso SiiCheck(True) AndAlso SyaCheck(True)
    End Function

    Private Function LenCheck(ByVal Tb As TextBox, ByVal Caption As String) As Boolean
        ' Passes when chkMaxLength accepts the box; otherwise the message names the field and the
        ' text is selected for retyping.
        If chkMaxLength(Tb) = True Then Return True
        MsgBox(Caption & "の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
        Tb.SelectAll()
        Tb.Focus()
        Return False
    End Function

    ''' <summary>Fills the name of a master code; an empty code passes. Check True reports an unknown code.</summary>
    Private Function MstCheck(ByVal Check As Boolean, ByVal CodeBox As TextBox, ByVal NameBox As TextBox, ByVal Table As String, ByVal CodeCol As String, ByVal NameCol As String, ByVal Caption As String) As Boolean
        ' The name is cleared first so an empty or unknown code never keeps a previous name.
        NameBox.Text = ""
        If Trim(CodeBox.Text) = "" Then Return True
        ' Table and column names are this class's own fixed strings; only the code goes in as a
        ' parameter.
        Dim RecG As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT " & NameCol & " FROM " & Table & " WHERE " & CodeCol & " = ?", Trim(CodeBox.Text))
        If RecG.Count = 0 Then
            If Check = True Then
                MsgBox(Caption & "はマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                CodeBox.SelectAll()
                CodeBox.Focus()
            End If
            Return False
        End If
        ' The first matching row supplies the name.
        NameBox.Text = RecG(1).Item(NameCol)
        Return True
    End Function

    Private Function LocCheck(ByVal Check As Boolean) As Boolean
        Return MstCheck(Check, TextBox2, TextBox3, "棚番マスタ", "棚番コード", "棚番名", "棚番CD")
    End Function

    Private Function SiiCheck(ByVal Check As Boolean) As Boolean
        Return MstCheck(Check, TextBox9, TextBox10, "仕入先マスタ", "仕入先コード", "仕入先名", "仕入先CD")
    End Function

    Private Function SyaCheck(ByVal Check As Boolean) As Boolean
        Return MstCheck(Check, TextBox11, TextBox12, "担当者マスタ", "担当者コード", "担当者名", "担当者CD")
    End Function

    ''' <summary>
    ''' Looks the item up, keeps its 管理区分 in TextBox4.Tag, fills 受入単価 and 仕入先 when adding (and the
    ''' shelf under 固定ロケーション), and sets the lot field as FrmPro10 does.
    ''' </summary>
    Private Function HinCheck(ByVal Check As Boolean) As Boolean
        If MstCheck(Check, TextBox4, TextBox5, "物品マスタ", "物品コード", "物品名", "物品CD") = False Then
            Return False
        End If
        If Trim(TextBox4.Text) <> "" Then
            ' MstCheck has just found this code, so a first row exists.
            Dim Rec As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT 受入単価, 仕入先コード, 棚番コード, 管理区分 FROM 物品マスタ WHERE 物品コード = ?", Trim(TextBox4.Text))(1)
            ' Val turns a non-numeric 管理区分 into 0, and the lot logic below then blanks and locks
            ' the lot.
            TextBox4.Tag = CInt(Val(Rec("管理区分")))
            If TextBox2.Tag = 1 Then
                TextBox2.Text = Rec("棚番コード")
                Call LocCheck(False)
            End If
            ' The master supplier and price are filled in only while adding and only on the
            ' LostFocus path (Check False), so validation at 登録 and correction never overwrite
            ' typed values; locked fields are skipped.
            If TableLayoutPanel7.Tag = 1 And Check = False Then
                If TextBox9.ReadOnly = False Then
                    TextBox9.Text = Rec("仕入先コード")
                    Call SiiCheck(False)
                End If
                If TextBox8.ReadOnly = False Then
                    TextBox8.Text = Rec("受入単価")
                End If
            End If
            ' For example, ロット区分 0 and 管理区分 2 with a blank lot show 自動割付 locked; ロット区分 1 and 管理区分
            ' 1 leave the lot editable; 管理区分 0 clears and locks the lot in both branches.
            If TextBox6.Tag = 0 And (Trim(TextBox6.Text) = "" Or Trim(TextBox6.Text) = "自動割付") Then
                ' 自動割付: the lot is assigned at 更新.
                TextBox6.TabStop = False
                TextBox6.ReadOnly = True
                TextBox6.Text = If(TextBox4.Tag = 0, "", "自動割付")
            Else
                TextBox6.TabStop = (TextBox4.Tag <> 0)
                TextBox6.ReadOnly = (TextBox4.Tag = 0)
                If TextBox4.Tag = 0 Then TextBox6.Text = ""
            End If
        End If
        If Check = False Then
            ' Focus moves to the first field still to be filled, which is why Button2_Click
            ' refocuses only when nothing was picked.
            If TextBox6.ReadOnly = True Then TextBox7.Focus() Else TextBox6.Focus()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Posts each staged line to 入荷データ (adding to 入庫数 where the date, item and lot exist) and
    ''' removes it from Temp入荷登録. Stops at the first failure.
    ''' </summary>
    Private Function DataUpdate() As Boolean
        Dim sSql As String
        Dim sLot As String
        Dim sKey As String
        Dim iSu As Integer
        Dim iCnt As Integer
        CDbPost = New ClassDbCtrl
        ' IFNULL gives items missing from 物品マスタ a 管理区分 of 0, so their lot is posted blank.
        Dim RecG As Collection = CDbPost.SelectDbByCmdArray("SELECT A.*, IFNULL(B.管理区分, 0) 管理区分" & PostFrom() & " ORDER BY A.連番", gTerminalNo)
        If RecG Is Nothing Then Return False
        For Each Rec As Collection In RecG
            iSu = CInt(Rec("入庫数"))
            iCnt = 1
            ' For example, 入庫数 3 with 管理区分 2 and 自動割付 gives iCnt 3 and iSu 1: three passes, each
            ' asking LotNew for a lot.
            If Rec("ロット番号") = "自動割付" And CInt(Rec("管理区分")) = 2 Then
                iCnt = iSu
                iSu = 1
            End If
            For ix As Integer = 1 To iCnt
                ' 管理区分 0 posts a blank lot whatever the line holds.
                sLot = If(CInt(Rec("管理区分")) = 0, "", Rec("ロット番号"))
                If sLot = "自動割付" Then sLot = LotNew(Rec("物品コード"), CDate(Rec("入荷日付")))
                sKey = " WHERE 入荷日付 = ? AND 物品コード = ? AND ロット番号 = ?"
                Dim Vals() As Object
                ' Date, item and lot form the key. An existing row only has its 入庫数 raised by iSu
                ' and keeps its other columns; otherwise a new row gets this line's values.
                If CDbPost.SelectDbByCmdArray("SELECT 入庫数 FROM 入荷データ" & sKey, Rec("入荷日付"), Rec("物品コード"), sLot).Count = 0 Then
                    sSql = "INSERT INTO 入荷データ (入荷日付, 発注番号, 棚番コード, 物品コード, ロット番号, 入庫数, 受入単価, 仕入先コード, 担当者コード) VALUES( " _
                         & "?, ?, ?, ?, ?, ?, ?, ?, ? )"
                    Vals = {Rec("入荷日付"), Rec("発注番号"), Rec("棚番コード"), Rec("物品コード"), sLot, iSu, CDbl(Rec("受入単価")), Rec("仕入先コード"), Rec("担当者コード")}
                Else
                    sSql = "UPDATE 入荷データ SET 入庫数 = 入庫数 + ?" & sKey
                    Vals = {iSu, Rec("入荷日付"), Rec("物品コード"), sLot}
                End If
                If CDbPost.QueryDbByCmdExecute(sSql, Vals) < 0 Then
                    MsgBox("入荷データ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Return False
                End If
            Next
            ' The Temp row is removed only after all its units are written. A failure returns at
            ' once: earlier lines are already posted and gone from Temp, while a line stopped
            ' midway keeps its Temp row although some of its units are written.
            If CDbPost.QueryDbByCmdExecute("DELETE FROM Temp入荷登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, CInt(Rec("連番"))) < 0 Then
                MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Return False
            End If
        Next
        Return True
    End Function

End Class
