Option Explicit On

''' <summary>
''' 入庫処理. Lines are staged in Temp入庫登録 (端末番号 = gTerminalNo, 連番) and shown through GridDT;
''' 更新 books them as 実績データ 処理モード 1, into 在庫マスタ and 物品マスタ.在庫数, and takes them off the
''' matching 入荷データ plan. TableLayoutPanel7.Tag: 0 idle, 1 adding, 2 correcting.
''' Tags: TextBox2 棚番区分, TextBox4 管理区分, TextBox6 ロット区分, TextBox8 在庫単価扱い, TextBox11 ログイン入力扱い.
''' </summary>
Public Class FrmPro03

    ''' <summary>
    ''' CDbCtrl serves the staging-table writes, 入荷取込 and DataRead, which replaces it with a new
    ''' instance on every read; DataUpdate replaces CDbPost before booking, and PostExec writes
    ''' through it.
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

    Private Sub FrmPro03_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CDbCtrl = New ClassDbCtrl
        CDbPost = New ClassDbCtrl
    End Sub

    Private Sub FrmPro03_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim SetRec As Collection
        ' Only the first row is read, and Integer.Parse throws if a setting is not a whole number.
        ' 在庫単価扱い, kept in TextBox8.Tag, later decides whether DataUpdate writes the price to
        ' 物品マスタ.
        SetRec = CDbCtrl.SelectDbByCmdArray("SELECT * FROM 設定データ WHERE システムキー = 0")
        TextBox2.Tag = Integer.Parse(SetRec(1).Item("棚番区分"))
        TextBox6.Tag = Integer.Parse(SetRec(1).Item("ロット区分"))
        TextBox8.Tag = Integer.Parse(SetRec(1).Item("在庫単価扱い"))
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
        If Integer.Parse(SetRec(1).Item("入庫理由入力扱い")) = 0 Then
            TextBox13.TabStop = False
            TextBox13.ReadOnly = True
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
        ' Rows that this terminal left in Temp入庫登録 are deleted at every opening, so the grid
        ' starts empty; DataEnd then sets the idle captions.
        Call TempTableClear()
        Call DataEnd()
    End Sub

    Private Sub FrmPro03_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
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
        ' Closing deletes this terminal's staged lines, including imported plans, so anything 更新
        ' has not booked is lost.
        Call TempTableClear()
        GridDT = Nothing
        CDbCtrl = Nothing
        CDbPost = Nothing
    End Sub

    Private Sub FrmPro03_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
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
            Call CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp入庫登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, iNo)
        End If
        sSql = "INSERT INTO Temp入庫登録 (端末番号, 連番, 入庫日付, 発注番号, 棚番コード, 物品コード, ロット番号, 入庫数, 受入単価, 仕入先コード, 担当者コード, 入庫理由, Excel取込) VALUES( " _
             & "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,'' )"
        ' The placeholders take terminal, 連番 and date from here and then the nine FieldValues,
        ' twelve in all. Writing Excel取込 as '' also clears an import error mark, so a corrected
        ' imported line becomes one that PostFrom accepts.
        If CDbCtrl.QueryDbByCmdExecute(sSql, New Object() {gTerminalNo, iNo, Format(DateTimePicker2.Value, "yyyy/MM/dd")}.Concat(FieldValues()).ToArray()) < 0 Then
            MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        ' The grid is read back from Temp入庫登録; adding goes on with a new line of the same date.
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
            DataGridView1.CurrentCell = DataGridView1.Rows(iRow).Cells("入庫日付")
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
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp入庫登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, CInt(DataGridView1.CurrentRow.Cells("連番").Value)) < 0 Then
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
        '"入荷取込": FrmWin02 offers each plan less what this terminal has staged for it.
        Dim sErr As String
        ' FrmWin02 fills cSelectListNyu with the chosen plans; the collection is replaced first so
        ' earlier picks are not imported again.
        cSelectListNyu = New Collection
        Dim fWin02 As New FrmWin02
        fWin02.DispMode = 0
        fWin02.ShowDialog()
        fWin02.Dispose()
        For Each cItem As Collection In cSelectListNyu
            ' Each pick takes the next 連番: with GridIndexMax 3, two picks get 4 and 5.
            GridIndexMax += 1
            ' A plan without a shelf cannot be booked until the line is corrected.
            sErr = If(Trim(cItem("棚番コード").ToString) = "", "異常:「棚番CD」未入力", "")
            ' The error text goes into Excel取込, which PostFrom excludes and the grid shows as
            ' 取込結果. In this column list 物品コード comes before 棚番コード, matching the order of the
            ' values; 入庫理由 is the literal '', and Val reads a non-numeric price as 0.
            If CDbCtrl.QueryDbByCmdExecute("INSERT INTO Temp入庫登録 (端末番号, 連番, 入庫日付, 発注番号, 物品コード, 棚番コード, ロット番号, 入庫数, 受入単価, 仕入先コード, 担当者コード, 入庫理由, Excel取込) VALUES( " _
                    & "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,'', ? )", gTerminalNo, GridIndexMax, cItem("入荷日付").ToString, cItem("発注番号").ToString,
                    cItem("物品コード").ToString, cItem("棚番コード").ToString, cItem("ロット番号").ToString,
                    CInt(cItem("入庫数")), Val(cItem("受入単価").ToString), cItem("仕入先コード").ToString,
                    cItem("担当者コード").ToString, sErr) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                ' Picks after a failed insert are dropped; the grid is still reloaded with the
                ' lines already staged.
                Exit For
            End If
        Next
        Call DataRead()
        DataGridView1.Focus()
    End Sub

    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        '"更新"
        If TableLayoutPanel7.Enabled = True Then
            ' A pending entry is cancelled through the 中止 handler, so 更新 books only lines already
            ' written by 登録 or imported.
            BtnFnc10_Click(sender, e)
        End If
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' A 単品 line with an auto lot becomes one row per unit.
        Dim RecG As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT IFNULL(SUM(CASE WHEN B.管理区分 = 2 AND A.ロット番号 = '自動割付' THEN A.入庫数 ELSE 1 END), 0) 件数" & PostFrom(), gTerminalNo)
        ' The count is the number of 実績データ rows DataUpdate will write: 1 per line, except that a
        ' 単品 line with an auto lot counts its quantity. A 5-unit normal line and a 2-unit 単品 自動割付
        ' line give 1 + 2 = 3. Items missing from 物品マスタ count 1, and no lines give 0. Nothing is
        ' booked when CheckDemoLimit refuses the count.
        If CheckDemoLimit("実績データ", Integer.Parse(RecG(1).Item("件数"))) = False Then
            Exit Sub
        End If
        If MsgBox("更新します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            DataGridView1.Focus()
            Exit Sub
        End If
        If DataUpdate() = False Then
            MsgBox("データ更新中にエラーが発生しました。", MsgBoxStyle.Critical, "異常")
        ElseIf gNykLabelSuu <> 0 Then
            ' Labels (NYK-SUU 1 入庫数分, 2 １枚) go through CoReports, which the trial refuses.
            Dim CoRep As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
            Call CoRep.iPrintStart(0, getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER"), "", "CoReports Document")
        End If
        ' This runs after success and after failure. Lines that DataUpdate already booked are gone
        ' from Temp入庫登録, so the reload shows only what remains, including lines held back by an
        ' import error.
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click
        '"印刷": the staged lines, with the options of FrmSub05.
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("印刷できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        Dim fSub05 As New FrmSub05
        fSub05.DispMode = 1
        fSub05.ShowDialog()
        ' The print runs only when FrmSub05 is left with a PrintMode other than 0.
        If fSub05.PrintMode <> 0 Then
            Dim CoRep As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
            Call CoRep.iPrintStart(0, "", "", "CoReports Document")
        End If
        fSub05.Dispose()
        DataGridView1.Focus()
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
        NewRow("入庫日付") = Format(DateTimePicker1.Value, "yyyy/MM/dd")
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
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells("入庫日付")
        TableLayoutPanel7.Tag = 1
        Call EntryOpen()
    End Sub

    Private Sub DataUpd()
        ' Corrects whichever row is current in the grid, which is how an imported line with a
        ' missing shelf is repaired.
        TableLayoutPanel7.Tag = 2
        Call EntryOpen()
    End Sub

    ''' <summary>Button captions and panel state shared by 追加 and 訂正.</summary>
    Private Sub EntryOpen()
        BtnFnc01.Text = "登録"
        BtnFnc02.Text = "取消"
        BtnFnc10.Text = "中止"
        ' 更新 stays: it ends the entry first.
        For Each Btn As Button In New Button() {BtnFnc03, BtnFnc04, BtnFnc05, BtnFnc06, BtnFnc07, BtnFnc09}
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

    ''' <summary>Leaves entry. Unsaved typing is dropped by reading the lines back from Temp入庫登録.</summary>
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
        BtnFnc07.Text = "入荷取込"
        BtnFnc09.Text = "印刷"
        BtnFnc08.Text = "更新"
        BtnFnc10.Text = "閉じる"
        BtnFnc01.Enabled = False
        BtnFnc02.Enabled = False
        For Each Btn As Button In New Button() {BtnFnc03, BtnFnc04, BtnFnc05, BtnFnc06, BtnFnc07, BtnFnc08, BtnFnc09}
            Btn.Enabled = True
        Next
        DataGridView1.Enabled = True
        TableLayoutPanel7.Enabled = False
        DataGridView1.Focus()
    End Sub

    Private Sub TempTableClear()
        ' Only this terminal's rows are deleted. On failure, GridIndexMax and the grid stay as
        ' they were.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp入庫登録 WHERE 端末番号 = ?", gTerminalNo) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        GridIndexMax = 0
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub DataRead()
        ' Each read uses a new ClassDbCtrl, and it also replaces the instance that 登録, 削除 and 入荷取込
        ' use.
        CDbCtrl = New ClassDbCtrl
        GridDT = CDbCtrl.SelectDbByCmdTable("SELECT A.連番, A.入庫日付, A.発注番号, A.棚番コード, C.棚番名, A.物品コード, B.物品名, A.ロット番号, A.入庫数, A.受入単価," _
            & " A.仕入先コード, D.仕入先名, A.担当者コード, E.担当者名, A.入庫理由, A.Excel取込 FROM Temp入庫登録 A" _
            & " LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C ON (A.棚番コード = C.棚番コード)" _
            & " LEFT OUTER JOIN 仕入先マスタ D ON (A.仕入先コード = D.仕入先コード) LEFT OUTER JOIN 担当者マスタ E ON (A.担当者コード = E.担当者コード)" _
            & " WHERE A.端末番号 = ? ORDER BY A.連番", gTerminalNo)
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        If GridDT.Rows.Count <> 0 Then
            ' Math.Max keeps GridIndexMax from falling when the highest line has been deleted, and
            ' it keeps the numbers that 入荷取込 has already advanced.
            GridIndexMax = Math.Max(GridIndexMax, CInt(GridDT.Compute("MAX(連番)", "")))
        End If
        DataGridView1.DataSource = GridDT
        DataGridView1.Columns("入庫日付").HeaderText = "入庫日　"
        DataGridView1.Columns("棚番コード").HeaderText = "棚番CD　"
        DataGridView1.Columns("物品コード").HeaderText = "物品CD　"
        DataGridView1.Columns("ロット番号").HeaderText = "LotNo.　"
        DataGridView1.Columns("入庫数").HeaderText = "入庫数　"
        DataGridView1.Columns("仕入先コード").HeaderText = "仕入先CD　"
        DataGridView1.Columns("担当者コード").HeaderText = "担当者CD　"
        DataGridView1.Columns("入庫数").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns("受入単価").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' 連番 stays in the table as the key for 訂正, 削除 and 登録 but is not shown.
        DataGridView1.Columns("連番").Visible = False
        ' Excel取込 is shown here so the error text of an imported line is visible next to it.
        DataGridView1.Columns("Excel取込").HeaderText = "取込結果　"
        For Each Col As DataGridViewColumn In DataGridView1.Columns
            ' Sorting is turned off so the grid order stays the 連番 order that 取消 relies on to find
            ' its row again.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        DataGridView1.AllowUserToResizeColumns = True

        ' The entry fields show the current line. 登録 reads them, not the grid row.
        Dim Binds As New Dictionary(Of Control, String) From {{DateTimePicker2, "入庫日付"}, {TextBox1, "発注番号"}, {TextBox2, "棚番コード"}, {TextBox3, "棚番名"}, {TextBox5, "物品名"}, {TextBox10, "仕入先名"}, {TextBox12, "担当者名"},
            {TextBox4, "物品コード"}, {TextBox6, "ロット番号"}, {TextBox7, "入庫数"}, {TextBox8, "受入単価"}, {TextBox9, "仕入先コード"}, {TextBox11, "担当者コード"}, {TextBox13, "入庫理由"}}
        For Each Bind As KeyValuePair(Of Control, String) In Binds
            ' Each read binds a new GridDT, and a control cannot hold two bindings for the same
            ' property, so the old binding is cleared first. OnPropertyChanged writes every
            ' keystroke into the current row.
            Bind.Key.DataBindings.Clear()
            Bind.Key.DataBindings.Add("TEXT", GridDT, Bind.Value, True, DataSourceUpdateMode.OnPropertyChanged)
        Next
    End Sub

    ''' <summary>The fields from 発注番号 to 入庫理由 as SQL parameter values, in the column order of the INSERT.</summary>
    Private Function FieldValues() As Object()
        ' Integer.Parse and Double.Parse throw on bad text, so this is called only after
        ' InputCheck has filled in and range-checked 入庫数 and 受入単価. The name boxes are not
        ' included.
        Return New Object() {Trim(TextBox1.Text), Trim(TextBox2.Text), Trim(TextBox4.Text), Trim(TextBox6.Text),
            Integer.Parse(Trim(TextBox7.Text)), Double.Parse(Trim(TextBox8.Text)), Trim(TextBox9.Text), Trim(TextBox11.Text), Trim(TextBox13.Text)}
    End Function

    ''' <summary>The staged lines 更新 posts: Excel取込 empty or 「警告…」. Takes gTerminalNo as its one parameter.</summary>
    Private Function PostFrom() As String
        ' Lines carrying any other Excel取込 text, such as the 異常 mark set by 入荷取込, are neither
        ' counted nor booked and stay in Temp入庫登録 after 更新.
        Return " FROM Temp入庫登録 A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) WHERE A.端末番号 = ?" _
             & " AND (IFNULL(A.Excel取込, '') = '' OR A.Excel取込 LIKE '警告%')"
    End Function

    Private Function InputCheck() As Boolean
        ' Or, unlike OrElse, evaluates every LenCheck, so each over-long field shows its own
        ' message and focus ends on the last of them.
        If LenCheck(TextBox1, "発注番号") = False Or LenCheck(TextBox2, "棚番CD") = False Or LenCheck(TextBox4, "物品CD") = False _
        Or LenCheck(TextBox6, "LotNo.") = False Or LenCheck(TextBox7, "入庫数") = False Or LenCheck(TextBox8, "受入単価") = False _
        Or LenCheck(TextBox9, "仕入先CD") = False Or LenCheck(TextBox11, "担当者CD") = False Or LenCheck(TextBox13, "入庫理由") = False Then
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
            MsgBox("入庫数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox7.SelectAll()
            TextBox7.Focus()
            Return False
        End If
        ' A typed 単品 lot is one unit; an auto lot is split into units at 更新.
        If TextBox4.Tag = 2 And Trim(TextBox6.Text) <> "自動割付" And Integer.Parse(Trim(TextBox7.Text)) <> 1 Then
            ' Reached for a 単品 item with a typed lot; for example, lot A01 with 3 units is
            ' refused, while 自動割付 with 3 units passes and later books three one-unit rows.
            MsgBox("入庫数の値が不正です。（単品管理）", MsgBoxStyle.Exclamation, "警告")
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
        ' Stock needs a shelf.
        If Trim(TextBox2.Text) = "" Then
            MsgBox("棚番CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.Focus()
            Return False
        End If
        ' By this point the shelf is non-empty, so LocCheck must find it in 棚番マスタ; empty supplier
        ' and staff codes still pass.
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
            ' LostFocus path (Check False), so validation at 登録, correction and imported lines
            ' never have typed values overwritten; locked fields are skipped.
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
    ''' Books each staged line: 実績データ 処理モード 1, 在庫マスタ (added to or new), 物品マスタ (HinUpdate), and
    ''' the matching 入荷データ plan lowered and removed at 0; then the Temp row goes. Stops at the first
    ''' failure.
    ''' </summary>
    Private Function DataUpdate() As Boolean
        Dim sHin As String
        Dim sLot As String
        Dim sDate As String
        Dim sKey As String
        Dim iSu As Integer
        Dim iCnt As Integer
        ' cSeq numbers every 実績データ row of this run as 実績順序; for example, a normal line followed by
        ' a 2-unit 単品 自動割付 line gives 1, 2 and 3.
        Dim cSeq As Integer = 0
        CDbPost = New ClassDbCtrl
        ' IFNULL gives items missing from 物品マスタ a 管理区分 of 0, so their lot is booked blank.
        Dim RecG As Collection = CDbPost.SelectDbByCmdArray("SELECT A.*, IFNULL(B.管理区分, 0) 管理区分" & PostFrom() & " ORDER BY A.連番", gTerminalNo)
        If RecG Is Nothing Then Return False
        For Each Rec As Collection In RecG
            sHin = Rec("物品コード")
            sDate = Rec("入庫日付")
            iSu = CInt(Rec("入庫数"))
            iCnt = 1
            ' For example, 入庫数 3 with 管理区分 2 and 自動割付 gives iCnt 3 and iSu 1: three passes, each
            ' writing 実績データ, 在庫マスタ and the plan for one unit.
            If Rec("ロット番号") = "自動割付" And CInt(Rec("管理区分")) = 2 Then
                iCnt = iSu
                iSu = 1
            End If
            For ix As Integer = 1 To iCnt
                ' 管理区分 0 books a blank lot whatever the line holds.
                sLot = If(CInt(Rec("管理区分")) = 0, "", Rec("ロット番号"))
                ' LotNew is asked once per pass, for the item and the staged date.
                If sLot = "自動割付" Then sLot = LotNew(Rec("物品コード"), CDate(sDate))
                cSeq += 1
                ' 処理日付 is the staged 入庫日付, while 実績日付, 実績時刻 and 実績日時 record the moment of posting.
                ' 処理モード 1, 入庫回数 1 and the zero 出庫 and 返却 columns are literals; the values after
                ' the table name fill the 15 placeholders in order.
                If PostExec("INSERT INTO 実績データ (実績日付, 実績時刻, 実績日時, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号, 担当者コード, 仕入先コード, 出荷先コード, 受入単価, 払出単価, 入庫数, 出庫数, 返却数, 入庫回数, 出庫回数, 返却回数, 出庫理由, 発注番号, 出荷番号, 備考) VALUES( " _
                    & "?, ?, ?, ?, ?, ?, 1, ?, ?, ?, ?, ?,'', ?, 0, ?, 0, 0, 1, 0, 0, ?, ?,'','' )", "実績データ",
                    Format(DateTime.Now, "yyyy/MM/dd"), Format(DateTime.Now, "HH:mm:ss"), Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss"), cSeq, gTerminalNo, sDate,
                    sHin, Rec("棚番コード"), sLot, Rec("担当者コード"), Rec("仕入先コード"), CDbl(Rec("受入単価")), iSu, Rec("入庫理由"), Rec("発注番号")) = False Then
                    Return False
                End If
                sKey = " WHERE 物品コード = ? AND 棚番コード = ? AND ロット番号 = ?"
                ' 在庫マスタ is keyed by item, shelf and lot. A new row records today as 登録日付, the
                ' staged date as 入庫日付 and blank 出庫 and 返却 dates. An existing row has iSu added and
                ' its supplier, price and 入庫日付 replaced by this line's values.
                If CDbPost.SelectDbByCmdArray("SELECT 在庫数 FROM 在庫マスタ" & sKey, sHin, Rec("棚番コード"), sLot).Count = 0 Then
                    If PostExec("INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 仕入先コード, 受入単価, 在庫数, 登録日付, 入庫日付, 出庫日付, 返却日付) VALUES( " _
                        & "?, ?, ?, ?, ?, ?, ?, ?,'','' )", "在庫マスタ",
                        sHin, Rec("棚番コード"), sLot, Rec("仕入先コード"), CDbl(Rec("受入単価")), iSu, Format(DateTime.Now, "yyyy/MM/dd"), sDate) = False Then
                        Return False
                    End If
                ElseIf PostExec("UPDATE 在庫マスタ SET 仕入先コード = ?, 受入単価 = ?, 在庫数 = 在庫数 + ?, 入庫日付 = ?" & sKey, "在庫マスタ",
                        Rec("仕入先コード"), CDbl(Rec("受入単価")), iSu, sDate, sHin, Rec("棚番コード"), sLot) = False Then
                    Return False
                End If
                ' The plan of that date, item and lot counts as received.
                sKey = " WHERE 入荷日付 = ? AND 物品コード = ? AND ロット番号 = ?"
                ' For example, a plan of 5 with 3 booked leaves 2; booking 5 or more brings it to
                ' 0 or below, and the DELETE removes the row. When no plan has this date, item and
                ' lot, neither statement matches a row.
                If PostExec("UPDATE 入荷データ SET 入庫数 = 入庫数 - ?" & sKey, "入荷データ", iSu, sDate, sHin, sLot) = False _
                Or PostExec("DELETE FROM 入荷データ" & sKey & " AND 入庫数 <= 0", "入荷データ", sDate, sHin, sLot) = False Then
                    Return False
                End If
            Next
            ' 物品マスタ.在庫数 is the sum of its 在庫マスタ rows; 最終受入単価 also keeps the price.
            Dim Vals As New List(Of Object) From {sHin}
            ' TextBox8.Tag holds 在庫単価扱い. With 1, the line's price is also written to 物品マスタ.受入単価,
            ' and the value list grows from five to six entries to match the extra placeholder.
            If TextBox8.Tag = 1 Then Vals.Add(CDbl(Rec("受入単価")))
            Vals.AddRange({Format(DateTime.Now, "yyyy/MM/dd"), Format(DateTime.Now, "HH:mm:ss"), Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss"), sHin})
            ' This runs once per staged line, after all its units, so 在庫数 already includes every
            ' unit just booked.
            If PostExec("UPDATE 物品マスタ SET 在庫数 = (SELECT IFNULL(SUM(在庫数), 0) FROM 在庫マスタ WHERE 物品コード = ?)" _
                & If(TextBox8.Tag = 1, ", 受入単価 = ?", "") & ", 更新日付 = ?, 更新時刻 = ?, 更新日時 = ? WHERE 物品コード = ?", "物品マスタ", Vals.ToArray()) = False Then
                Return False
            End If
            ' The Temp row is removed only after all its writes succeed. A failure returns at
            ' once: earlier lines are already booked and gone from Temp, while a line stopped
            ' midway keeps its Temp row although some of its writes are done.
            If CDbPost.QueryDbByCmdExecute("DELETE FROM Temp入庫登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, CInt(Rec("連番"))) < 0 Then
                MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Return False
            End If
        Next
        Return True
    End Function

    Private Function PostExec(ByVal sSql As String, ByVal sTable As String, ByVal ParamArray values() As Object) As Boolean
        ' Shows which table failed and returns False; every caller in DataUpdate then returns
        ' False at once, so posting stops at that write.
        If CDbPost.QueryDbByCmdExecute(sSql, values) < 0 Then
            MsgBox(sTable & "書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If
        Return True
    End Function

End Class
