Option Explicit On

''' <summary>
''' 移動処理: stock moves from one shelf (移動元) to another (移動先). Lines are staged in Temp移動登録
''' (端末番号 = gTerminalNo, 連番) and shown through GridDT; 更新 posts each as the 実績データ pair 32 移動(出) /
''' 31 移動(入), moves the quantity in 在庫マスタ and deletes it. TableLayoutPanel7.Tag holds the entry mode:
''' 0 idle, 1 adding a line, 2 correcting the current line.
''' </summary>
Public Class FrmPro07

    Dim CDbCtrl As ClassDbCtrl = Nothing
    Dim CDbPost As ClassDbCtrl = Nothing
    Dim GridDT As DataTable
    ''' <summary>Highest 連番 of this terminal in Temp移動登録; TempTableClear resets it to 0.</summary>
    Dim GridIndexMax As Integer = 0
    ''' <summary>Date a new line starts with: the date of the line registered last.</summary>
    Dim NextDate As Date = Today

    Private Sub FrmPro07_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CDbCtrl = New ClassDbCtrl
        CDbPost = New ClassDbCtrl
    End Sub

    Private Sub FrmPro07_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim SetRec As Collection
        SetRec = CDbCtrl.SelectDbByCmdArray("SELECT * FROM 設定データ WHERE システムキー = 0")
        ' ログイン入力扱い 1 makes DataIns prefill 担当者 with the logged-in staff code.
        TextBox9.Tag = SetRec.Item(1).Item("ログイン入力扱い")
        ' 在庫数扱い 1 (マイナス在庫なし) refuses a move above the stock at 移動元.
        TextBox8.Tag = SetRec.Item(1).Item("在庫数扱い")
        If Integer.Parse(CStr(SetRec.Item(1).Item("担当者入力扱い"))) = 0 Then
            TextBox9.TabStop = False
            TextBox9.ReadOnly = True
            Button4.Enabled = False
        End If
        DataGridView1.RowHeadersWidth = 24
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill
        If gMaxSize = 1 Then
            WindowState = FormWindowState.Maximized
        End If
        ' Leftover lines of this terminal are dropped, and the screen starts with a new line open.
        Call TempTableClear()
        Call DataEnd()
        Call BtnFnc03_Click(sender, e)
    End Sub

    Private Sub FrmPro07_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while a line is open; 中止 ends the entry first.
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
        Call TempTableClear()
        GridDT = Nothing
        CDbCtrl = Nothing
        CDbPost = Nothing
    End Sub

    Private Sub FrmPro07_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on: Enter moves to the next field, Shift+Enter back.
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(ActiveControl, Not (e.Modifiers = Keys.Shift), True, True, True)
                DataGridView1.Refresh()
        End Select
    End Sub

    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        Call HinCheck(False)
    End Sub

    Private Sub TextBox3_LostFocus(sender As Object, e As EventArgs) Handles TextBox3.LostFocus
        Call MstCheck(False, TextBox3, TextBox4, "棚番", "移動元CD")
    End Sub

    Private Sub TextBox6_LostFocus(sender As Object, e As EventArgs) Handles TextBox6.LostFocus
        Call MstCheck(False, TextBox6, TextBox7, "棚番", "移動先CD")
    End Sub

    Private Sub TextBox9_LostFocus(sender As Object, e As EventArgs) Handles TextBox9.LostFocus
        Call MstCheck(False, TextBox9, TextBox10, "担当者", "担当者CD")
    End Sub

    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8.KeyPress
        '半角数字・「-」・「.」以外は入力を許可しない
        If (e.KeyChar >= " "c And e.KeyChar < "-"c) Or (e.KeyChar > "9"c) Or (e.KeyChar = "/"c) Then
            Beep()
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fWin31 As New FrmWin31
        fWin31.ShowDialog()
        If fWin31.HinCode <> "" Then
            TextBox1.Text = fWin31.HinCode
            Call HinCheck(False)
        End If
        fWin31.Dispose()
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' LotNo.検索: picks the stock to move for the item and 移動元 typed so far; the pick sets the item,
    ''' 移動元 and the lot.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim fWin32 As New FrmWin32
        fWin32.HinCode = Trim(TextBox1.Text)
        fWin32.LocCode = Trim(TextBox3.Text)
        fWin32.ShowDialog()
        If fWin32.HinCode <> "" Then
            TextBox1.Text = fWin32.HinCode
            TextBox3.Text = fWin32.LocCode
            Call HinCheck(False)
            Call MstCheck(False, TextBox3, TextBox4, "棚番", "移動元CD")
            ' Set after HinCheck, which clears the lot of an item kept without lots.
            TextBox5.Text = fWin32.LotNo
        End If
        fWin32.Dispose()
        TextBox3.Focus()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim fWin33 As New FrmWin33
        fWin33.ShowDialog()
        If fWin33.LocCode <> "" Then
            TextBox6.Text = fWin33.LocCode
            Call MstCheck(False, TextBox6, TextBox7, "棚番", "移動先CD")
        End If
        fWin33.Dispose()
        TextBox6.Focus()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim fWin34 As New FrmWin34
        fWin34.ShowDialog()
        If fWin34.SyaCode <> "" Then
            TextBox9.Text = fWin34.SyaCode
            Call MstCheck(False, TextBox9, TextBox10, "担当者", "担当者CD")
        End If
        fWin34.Dispose()
        TextBox9.Focus()
    End Sub

    ''' <summary>
    ''' 登録: checks the open line and writes it to Temp移動登録, inserting when adding (Tag 1) and updating
    ''' when correcting (Tag 2). Both shelves must be in 棚番マスタ and differ.
    ''' </summary>
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        Dim sSql As String
        Dim Values() As Object
        If Not (LenCheck(TextBox1, "物品CD") AndAlso LenCheck(TextBox3, "移動元CD") AndAlso LenCheck(TextBox5, "LotNo.") _
                AndAlso LenCheck(TextBox6, "移動先CD") AndAlso LenCheck(TextBox8, "移動数") AndAlso LenCheck(TextBox9, "担当者CD")) Then
            Exit Sub
        End If
        If Trim(TextBox1.Text) = "" Then
            MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.Focus()
            Exit Sub
        End If
        If HinCheck(True) = False Then
            Exit Sub
        End If
        If Trim(TextBox3.Text) = "" Then
            MsgBox("移動元CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox3.Focus()
            Exit Sub
        End If
        If MstCheck(True, TextBox3, TextBox4, "棚番", "移動元CD") = False Then
            Exit Sub
        End If
        ' The lot is required only when HinCheck left it open, that is for 管理区分 1 and 2.
        If TextBox5.ReadOnly = False And Trim(TextBox5.Text) = "" Then
            MsgBox("LotNo.が未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox5.Focus()
            Exit Sub
        End If
        If Trim(TextBox6.Text) = "" Then
            MsgBox("移動先CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.Focus()
            Exit Sub
        End If
        If MstCheck(True, TextBox6, TextBox7, "棚番", "移動先CD") = False Then
            Exit Sub
        End If
        If Trim(TextBox3.Text) = Trim(TextBox6.Text) Then
            MsgBox("移動元と移動先が同じです。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If
        ' A blank quantity becomes 0 and fails the range.
        If Trim(TextBox8.Text) = "" Then TextBox8.Text = "0"
        If NumCheck(TextBox8, "移動数", 1, 999999, True) = False Then
            Exit Sub
        End If
        If TextBox8.Tag = 1 Then
            sSql = "SELECT IFNULL(SUM(在庫数), 0) 在庫数 FROM 在庫マスタ" & ZaiKey
            If Integer.Parse(Trim(TextBox8.Text)) > CInt(New ClassDbCtrl().SelectDbByCmdArray(sSql, Trim(TextBox1.Text), Trim(TextBox3.Text), Trim(TextBox5.Text)).Item(1).Item("在庫数")) Then
                MsgBox("移動数に対して在庫数が不足しています。", MsgBoxStyle.Exclamation, "警告")
                TextBox8.SelectAll()
                TextBox8.Focus()
                Exit Sub
            End If
        End If
        If MstCheck(True, TextBox9, TextBox10, "担当者", "担当者CD") = False Then
            Exit Sub
        End If
        If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            TextBox1.Focus()
            Exit Sub
        End If
        If TableLayoutPanel7.Tag = 1 Then
            GridIndexMax += 1
            sSql = "INSERT INTO Temp移動登録 (端末番号, 連番, 移動日付, 物品コード, 移動元コード, 移動先コード, ロット番号, 移動数, 担当者コード, Excel取込) VALUES( " _
                 & "?, ?, ?, ?, ?, ?, ?, ?, ?,'' )"
            Values = {gTerminalNo, GridIndexMax, Format(DateTimePicker2.Value, "yyyy/MM/dd"), Trim(TextBox1.Text), Trim(TextBox3.Text), Trim(TextBox6.Text), _
                      Trim(TextBox5.Text), CInt(Trim(TextBox8.Text)), Trim(TextBox9.Text)}
        Else
            sSql = "UPDATE Temp移動登録 SET 移動日付 = ?,物品コード = ?,移動元コード = ?,移動先コード = ?,ロット番号 = ?,移動数 = ?" _
                 & ",担当者コード = ?,Excel取込 = '' WHERE 端末番号 = ? AND 連番 = ?"
            Values = {Format(DateTimePicker2.Value, "yyyy/MM/dd"), Trim(TextBox1.Text), Trim(TextBox3.Text), Trim(TextBox6.Text), Trim(TextBox5.Text), CInt(Trim(TextBox8.Text)), _
                      Trim(TextBox9.Text), gTerminalNo, CInt(DataGridView1.CurrentRow.Cells(0).Value)}
        End If
        If CDbCtrl.QueryDbByCmdExecute(sSql, Values) < 0 Then
            MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        NextDate = DateTimePicker2.Value
        ' The grid is reloaded from the table, then a new line is opened (adding) or entry ends.
        If TableLayoutPanel7.Tag = 1 Then
            Call DataRead()
            Call DataIns()
        Else
            Call DataRead()
            Call DataEnd()
        End If
    End Sub

    ''' <summary>取消: drops the new line and opens a fresh one, or puts the corrected line back.</summary>
    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click
        If TableLayoutPanel7.Enabled = False Then
            Exit Sub
        End If
        If TableLayoutPanel7.Tag = 1 Then
            Call DataRead()
            Call DataIns()
        Else
            Call RowRestore()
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
        ' The bound fields write into the row as the user types, so 取消 and 中止 restore from the Tags.
        For ix As Integer = 0 To DataGridView1.CurrentRow.Cells.Count - 1
            DataGridView1.CurrentRow.Cells(ix).Tag = DataGridView1.CurrentRow.Cells(ix).Value
        Next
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
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp移動登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, CInt(DataGridView1.CurrentRow.Cells(0).Value)) < 0 Then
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
        Call TempTableClear()
    End Sub

    ''' <summary>更新: posts every staged line. An open line is abandoned first, as 中止 does.</summary>
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        If TableLayoutPanel7.Enabled = True Then
            Call BtnFnc10_Click(sender, e)
        End If
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("更新できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' Each line writes two 実績データ rows.
        If CheckDemoLimit("実績データ", DataGridView1.RowCount * 2) = False Then
            Exit Sub
        End If
        If MsgBox("更新します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            DataGridView1.Focus()
            Exit Sub
        End If
        If DataUpdate() = False Then
            MsgBox("データ更新中にエラーが発生しました。", MsgBoxStyle.Critical, "異常")
        End If
        ' Lines that failed stay in the table and come back in the grid.
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        '"中止", "閉じる"
        If TableLayoutPanel7.Enabled = True Then
            If TableLayoutPanel7.Tag = 2 Then
                Call RowRestore()
            End If
            Call DataEnd()
        Else
            Close()
        End If
    End Sub

    ''' <summary>Puts back the values 訂正 kept in the cell Tags and rereads the bound fields.</summary>
    Private Sub RowRestore()
        For ix As Integer = 0 To DataGridView1.CurrentRow.Cells.Count - 1
            DataGridView1.CurrentRow.Cells(ix).Value = DataGridView1.CurrentRow.Cells(ix).Tag
        Next
        For Each ctl As Control In New Control() {DateTimePicker2, TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10}
            ctl.DataBindings("TEXT").ReadValue()
        Next
    End Sub

    Private Sub DispClear()
        If GridDT IsNot Nothing Then
            GridDT = Nothing
            DataGridView1.DataSource = Nothing
        End If
        ' An empty table leaves the bound fields as they were, so the last line is cleared off them.
        For Each Box As TextBox In New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10}
            Box.Text = ""
        Next
        TableLayoutPanel7.Enabled = False
        DataGridView1.Focus()
    End Sub

    ''' <summary>Opens a new grid row with the defaults and switches to adding; 登録 inserts it.</summary>
    Private Sub DataIns()
        Dim NewRow As DataRow = GridDT.NewRow()
        NewRow("連番") = GridIndexMax + 1
        NewRow("移動日付") = Format(NextDate, "yyyy/MM/dd")
        NewRow("物品コード") = ""
        NewRow("移動元コード") = ""
        NewRow("ロット番号") = ""
        NewRow("移動先コード") = ""
        NewRow("移動数") = "1"
        NewRow("担当者コード") = If(TextBox9.Tag = 1, strLoginSyaCD, "")
        NewRow("Excel取込") = ""
        GridDT.Rows.Add(NewRow)
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1)
        Call Buttons(1)
        Call HinCheck(False)
        Call MstCheck(False, TextBox9, TextBox10, "担当者", "担当者CD")
        DateTimePicker2.Focus()
    End Sub

    Private Sub DataUpd()
        Call Buttons(2)
        Call HinCheck(False)
        DateTimePicker2.Focus()
    End Sub

    ''' <summary>Ends entry; a new line that was never registered (Tag 1) is dropped by the reload.</summary>
    Private Sub DataEnd()
        If TableLayoutPanel7.Tag = 1 Then
            Call DataRead()
        End If
        Call Buttons(0)
        DataGridView1.Focus()
    End Sub

    ''' <summary>Sets the button bar and the entry panel for mode 0 (idle), 1 (adding) or 2 (correcting).</summary>
    Private Sub Buttons(ByVal Mode As Integer)
        Dim Entry As Boolean = (Mode <> 0)
        BtnFnc01.Text = If(Entry, "登録", "")
        BtnFnc02.Text = If(Entry, "取消", "")
        BtnFnc03.Text = If(Entry, "", "追加")
        BtnFnc04.Text = If(Entry, "", "訂正")
        BtnFnc05.Text = If(Entry, "", "削除")
        BtnFnc06.Text = If(Entry, "", "全削除")
        BtnFnc10.Text = If(Entry, "中止", "閉じる")
        BtnFnc01.Enabled = Entry
        BtnFnc02.Enabled = Entry
        BtnFnc03.Enabled = Not Entry
        BtnFnc04.Enabled = Not Entry
        BtnFnc05.Enabled = Not Entry
        BtnFnc06.Enabled = Not Entry
        ' The grid is locked during entry so the current row, which the fields edit, cannot move.
        DataGridView1.Enabled = Not Entry
        TableLayoutPanel7.Tag = Mode
        TableLayoutPanel7.Enabled = Entry
    End Sub

    Private Sub TempTableClear()
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp移動登録 WHERE 端末番号 = ?", gTerminalNo) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        GridIndexMax = 0
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub DataRead()
        CDbCtrl = New ClassDbCtrl
        ' Column order fixes the Cells(n) indexes: 0 連番 (hidden), 1 移動日付, 2 物品コード, 3 物品名, 4 移動元コード,
        ' 5 移動元名, 6 ロット番号, 7 移動先コード, 8 移動先名, 9 移動数, 10 担当者コード, 11 担当者名, 12 Excel取込 (hidden).
        GridDT = CDbCtrl.SelectDbByCmdTable("SELECT A.連番, A.移動日付, A.物品コード, B.物品名, A.移動元コード, C.棚番名 移動元名, A.ロット番号, A.移動先コード, D.棚番名 移動先名, A.移動数, A.担当者コード, E.担当者名, A.Excel取込 FROM Temp移動登録 A" _
            & " LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C ON (A.移動元コード = C.棚番コード)" _
            & " LEFT OUTER JOIN 棚番マスタ D ON (A.移動先コード = D.棚番コード) LEFT OUTER JOIN 担当者マスタ E ON (A.担当者コード = E.担当者コード)" _
            & " WHERE A.端末番号 = ? ORDER BY A.連番", gTerminalNo)
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        DataGridView1.DataSource = GridDT
        DataGridView1.Columns(1).HeaderText = "移動日　"
        DataGridView1.Columns(2).HeaderText = "物品CD　"
        DataGridView1.Columns(4).HeaderText = "移動元CD　"
        DataGridView1.Columns(6).HeaderText = "LotNo.　"
        DataGridView1.Columns(7).HeaderText = "移動先CD　"
        DataGridView1.Columns(10).HeaderText = "担当者CD　"
        DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(12).Visible = False
        Call GridWidths()
        ' Cleared first: DataRead runs again and again, and a property can be bound only once.
        Dim Binds() As Control = {DateTimePicker2, TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10}
        Dim Cols() As String = {"移動日付", "物品コード", "物品名", "移動元コード", "移動元名", "ロット番号", "移動先コード", "移動先名", "移動数", "担当者コード", "担当者名"}
        For ix As Integer = 0 To Binds.Length - 1
            Binds(ix).DataBindings.Clear()
            Binds(ix).DataBindings.Add("TEXT", GridDT, Cols(ix), True, DataSourceUpdateMode.OnPropertyChanged)
        Next
    End Sub

    ''' <summary>Sizes the columns once to their contents, then lets the user resize them.</summary>
    Private Sub GridWidths()
        For ix As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ix).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(ix).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        For ix As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ix).Tag = DataGridView1.Columns(ix).Width
        Next
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For ix As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ix).Width = DataGridView1.Columns(ix).Tag
        Next
        DataGridView1.AllowUserToResizeColumns = True
    End Sub

    Private Function LenCheck(ByVal Box As TextBox, ByVal Caption As String) As Boolean
        If chkMaxLength(Box) = False Then
            MsgBox(Caption & "の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            Box.SelectAll()
            Box.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>Checks that the box holds a number from Min to Max (a whole number when IsInt).</summary>
    Private Function NumCheck(ByVal Box As TextBox, ByVal Caption As String, ByVal Min As Double, ByVal Max As Double, ByVal IsInt As Boolean) As Boolean
        Dim dNum As Double
        If Double.TryParse(Trim(Box.Text), dNum) = False OrElse dNum < Min OrElse dNum > Max OrElse (IsInt AndAlso Integer.TryParse(Trim(Box.Text), 0) = False) Then
            MsgBox(Caption & "の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            Box.SelectAll()
            Box.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Looks the item up and shows its name. Keeps its 管理区分 in TextBox1.Tag: 0 (全数) locks the lot
    ''' empty, 1 and 2 open it, 2 (単品) also fixes the quantity at 1. An empty code passes; an unknown
    ''' one fails.
    ''' </summary>
    Private Function HinCheck(ByVal Check As Boolean) As Boolean
        Dim TbRec As Collection
        If Trim(TextBox1.Text) = "" Then
            ' With no item the quantity is opened again; the lot keeps its state.
            TextBox2.Text = ""
            TextBox8.TabStop = True
            TextBox8.ReadOnly = False
            Return True
        End If
        TbRec = New ClassDbCtrl().SelectDbByCmdArray("SELECT 物品名, 管理区分 FROM 物品マスタ WHERE 物品コード = ?", Trim(TextBox1.Text))
        If TbRec.Count = 0 Then
            If Check = True Then
                MsgBox("物品CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                TextBox1.SelectAll()
                TextBox1.Focus()
            End If
            TextBox2.Text = ""
            Return False
        End If
        TextBox2.Text = TbRec.Item(1).Item("物品名")
        TextBox1.Tag = TbRec.Item(1).Item("管理区分")
        TextBox5.TabStop = (TextBox1.Tag <> 0)
        TextBox5.ReadOnly = (TextBox1.Tag = 0)
        If TextBox1.Tag = 0 Then TextBox5.Text = ""
        TextBox8.TabStop = (TextBox1.Tag <> 2)
        TextBox8.ReadOnly = (TextBox1.Tag = 2)
        If TextBox1.Tag = 2 Then TextBox8.Text = "1"
        Return True
    End Function

    ''' <summary>
    ''' Shows the name of a master code. An empty code clears the name and passes; an unknown one
    ''' clears it and fails, with a message when Check is True.
    ''' </summary>
    Private Function MstCheck(ByVal Check As Boolean, ByVal CodeBox As TextBox, ByVal NameBox As TextBox, ByVal Table As String, ByVal Caption As String) As Boolean
        Dim TbRec As Collection
        If Trim(CodeBox.Text) = "" Then
            NameBox.Text = ""
            Return True
        End If
        TbRec = New ClassDbCtrl().SelectDbByCmdArray("SELECT " & Table & "名 FROM " & Table & "マスタ WHERE " & Table & "コード = ?", Trim(CodeBox.Text))
        If TbRec.Count = 0 Then
            If Check = True Then
                MsgBox(Caption & "はマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                CodeBox.SelectAll()
                CodeBox.Focus()
            End If
            NameBox.Text = ""
            Return False
        End If
        NameBox.Text = TbRec.Item(1).Item(Table & "名")
        Return True
    End Function

    ''' <summary>WHERE clause of the 在庫マスタ row of an item, shelf and lot; it takes the three codes, trimmed.</summary>
    Private Const ZaiKey As String = " WHERE 物品コード = ? AND 棚番コード = ? AND ロット番号 = ?"

    ''' <summary>Runs one write of the posting; a failure shows which table it was.</summary>
    Private Function Post(ByVal sSql As String, ByVal Target As String, ByVal ParamArray Values() As Object) As Boolean
        If CDbPost.QueryDbByCmdExecute(sSql, Values) < 0 Then
            MsgBox(Target & "でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Posts the staged lines in 連番 order. Each line: 実績データ 32 移動(出) at 移動元 and 31 移動(入) at 移動先
    ''' (MovePost), 物品マスタ.在庫数 = the sum of its 在庫マスタ rows, and the Temp row deleted. Stops at the
    ''' first failed write.
    ''' </summary>
    Private Function DataUpdate() As Boolean
        Dim TbRec, SrcRec As Collection
        Dim sNow As DateTime = DateTime.Now
        Dim cSeq As Integer = 0
        Dim sSii, sTan, sSql As String
        Dim iSuu As Integer
        CDbPost = New ClassDbCtrl
        TbRec = CDbPost.SelectDbByCmdArray("SELECT * FROM Temp移動登録 WHERE 端末番号 = ? ORDER BY 連番", gTerminalNo)
        For Each Rec As Collection In TbRec
            iSuu = CInt(Rec("移動数"))
            ' The 仕入先コード and 受入単価 of the 移動元 stock row go into both rows and any new destination row.
            SrcRec = CDbPost.SelectDbByCmdArray("SELECT 仕入先コード, 受入単価 FROM 在庫マスタ" & ZaiKey, Trim(Rec("物品コード")), Trim(Rec("移動元コード")), Trim(Rec("ロット番号")))
            sSii = ""
            sTan = "0"
            If SrcRec.Count <> 0 Then
                sSii = SrcRec.Item(1).Item("仕入先コード")
                sTan = Val(SrcRec.Item(1).Item("受入単価")).ToString
            End If
            If MovePost(sNow, cSeq + 1, Rec, 32, Rec("移動元コード"), 0, iSuu, sSii, sTan) = False Then
                Return False
            End If
            If MovePost(sNow, cSeq + 2, Rec, 31, Rec("移動先コード"), iSuu, 0, sSii, sTan) = False Then
                Return False
            End If
            cSeq += 2
            sSql = "UPDATE 物品マスタ SET 在庫数 = (SELECT IFNULL(SUM(在庫数), 0) FROM 在庫マスタ WHERE 物品コード = ?)" _
                 & ",更新日付 = ?,更新時刻 = ?,更新日時 = ?" _
                 & " WHERE 物品コード = ?"
            If Post(sSql, "物品マスタ書込", Rec("物品コード"), Format(sNow, "yyyy/MM/dd"), Format(sNow, "HH:mm:ss"), Format(sNow, "yyyy/MM/dd HH:mm:ss"), Rec("物品コード")) = False Then
                Return False
            End If
            If Post("DELETE FROM Temp移動登録 WHERE 端末番号 = ? AND 連番 = ?", "入力用テーブル削除", gTerminalNo, CInt(Rec("連番"))) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' One side of a move at shelf Loc: the 実績データ row (Mode 32 with 出庫数, or 31 with 入庫数) and 在庫マスタ
    ''' 在庫数 + InSuu − OutSuu, the stock row being inserted at 0 first when missing, with Sii and Tan.
    ''' </summary>
    Private Function MovePost(ByVal sNow As DateTime, ByVal cSeq As Integer, ByVal Rec As Collection, ByVal Mode As Integer, ByVal Loc As String, ByVal InSuu As Integer, ByVal OutSuu As Integer, ByVal Sii As String, ByVal Tan As String) As Boolean
        Dim KeyValues() As Object = {Trim(Rec("物品コード")), Trim(Loc), Trim(Rec("ロット番号"))}
        Dim sSql As String
        sSql = "INSERT INTO 実績データ (実績日付, 実績時刻, 実績日時, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号, 担当者コード, 仕入先コード, 出荷先コード, 受入単価, 払出単価, 入庫数, 出庫数, 返却数, 入庫回数, 出庫回数, 返却回数, 出庫理由, 発注番号, 出荷番号, 備考) VALUES( " _
             & "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,'', ?, 0, ?, ?, 0, ?, ?, 0,'','','','' )"
        If Post(sSql, "実績データ書込", Format(sNow, "yyyy/MM/dd"), Format(sNow, "HH:mm:ss"), Format(sNow, "yyyy/MM/dd HH:mm:ss"), cSeq, gTerminalNo, Rec("移動日付"), Mode, _
                Rec("物品コード"), Loc, Rec("ロット番号"), Rec("担当者コード"), Sii, CDbl(Tan), InSuu, OutSuu, If(InSuu > 0, 1, 0), If(InSuu > 0, 0, 1)) = False Then
            Return False
        End If
        If CDbPost.SelectDbByCmdArray("SELECT 在庫数 FROM 在庫マスタ" & ZaiKey, KeyValues).Count = 0 Then
            sSql = "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 仕入先コード, 受入単価, 在庫数, 登録日付, 入庫日付, 出庫日付, 返却日付) VALUES( " _
                 & "?, ?, ?, ?, ?, 0, ?,'','','' )"
            If Post(sSql, "在庫マスタ書込", Rec("物品コード"), Loc, Rec("ロット番号"), Sii, CDbl(Tan), Format(sNow, "yyyy/MM/dd")) = False Then
                Return False
            End If
        End If
        Return Post("UPDATE 在庫マスタ SET 在庫数 = 在庫数 + ?" & ZaiKey, "在庫マスタ書込", InSuu - OutSuu, KeyValues(0), KeyValues(1), KeyValues(2))
    End Function

End Class
