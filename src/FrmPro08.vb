Option Explicit On

Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Stock-taking screen. Counted lines live in Temp棚卸登録, keyed by 端末番号 and 連番, and are shown through
''' GridDT; 棚卸判定 (FrmSub08) judges and posts them. TableLayoutPanel7.Tag holds the entry mode: 0 idle,
''' 1 adding a new line, 2 correcting the current line.
''' </summary>
Public Class FrmPro08

    Dim CDbCtrl As ClassDbCtrl = Nothing
    Dim GridDT As DataTable
    ''' <summary>
    ''' Highest 連番 used for this terminal in Temp棚卸登録. It is raised just before each INSERT.
    ''' TempTableClear resets it to 0.
    ''' </summary>
    Dim GridIndexMax As Integer = 0

    Private Sub FrmPro08_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
    End Sub

    Private Sub FrmPro08_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim sSql As String
        Dim SetRec As Collection
        sSql = "SELECT * FROM 設定データ WHERE システムキー = 0"
        SetRec = CDbCtrl.SelectDbByCmdArray(sSql)
        ' ログイン入力扱い 1 prefills each new line with the logged-in staff code (see DataIns).
        TextBox7.Tag = SetRec.Item(1).Item("ログイン入力扱い")
        If Integer.Parse(CStr(SetRec.Item(1).Item("担当者入力扱い"))) = 0 Then
            TextBox7.TabStop = False
            TextBox7.ReadOnly = True
            Button3.Enabled = False
        End If
        DataGridView1.RowHeadersWidth = 24
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill
        If gMaxSize = 1 Then
            WindowState = FormWindowState.Maximized
        End If
        ' As in FrmPro09: clear leftovers, set the idle buttons, then open a blank line.
        Call TempTableClear()
        Call DataEnd()
        Call BtnFnc03_Click(sender, e)
    End Sub

    Private Sub FrmPro08_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while adding or correcting; 中止 must end entry first.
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
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
    End Sub

    Private Sub FrmPro08_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Enter moves focus forward, Shift+Enter backwards.
        Dim shiftFlg As Boolean = Not (e.Modifiers = Keys.Shift)
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(ActiveControl, shiftFlg, True, True, True)
                DataGridView1.Refresh()
        End Select
    End Sub

    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        Call LocCheck(False)
    End Sub

    Private Sub TextBox3_LostFocus(sender As Object, e As EventArgs) Handles TextBox3.LostFocus
        Call HinCheck(False)
    End Sub

    Private Sub TextBox7_LostFocus(sender As Object, e As EventArgs) Handles TextBox7.LostFocus
        Call SyaCheck(False)
    End Sub

    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        ' Same filter as FrmPro09's quantity boxes.
        If (e.KeyChar >= " "c And e.KeyChar < "-"c) Or (e.KeyChar > "9"c) Or (e.KeyChar = "/"c) Then
            Beep()
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim LocSel As New FrmWin33
        LocSel.ShowDialog()
        If LocSel.LocCode <> "" Then
            TextBox1.Text = LocSel.LocCode
            Call LocCheck(False)
        End If
        LocSel.Dispose()
        TextBox1.Focus()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim HinSel As New FrmWin31
        HinSel.ShowDialog()
        If HinSel.HinCode <> "" Then
            TextBox3.Text = HinSel.HinCode
            Call HinCheck(False)
        End If
        HinSel.Dispose()
        TextBox3.Focus()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim SyaSel As New FrmWin34
        SyaSel.ShowDialog()
        If SyaSel.SyaCode <> "" Then
            TextBox7.Text = SyaSel.SyaCode
            Call SyaCheck(False)
        End If
        SyaSel.Dispose()
        TextBox7.Focus()
    End Sub

    ''' <summary>
    ''' Registers the entry panel into Temp棚卸登録: insert when Tag is 1, update when Tag is 2.
    ''' </summary>
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        '"登録"
        If chkMaxLength(TextBox1) = False Then
            MsgBox("棚番CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox3) = False Then
            MsgBox("物品CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox3.SelectAll()
            TextBox3.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox5) = False Then
            MsgBox("LotNo.の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox5.SelectAll()
            TextBox5.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox6) = False Then
            MsgBox("棚卸数の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox7) = False Then
            MsgBox("担当者CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox7.SelectAll()
            TextBox7.Focus()
            Exit Sub
        End If

        If Trim(TextBox1.Text) = "" Then
            MsgBox("棚番CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.Focus()
            Exit Sub
        End If
        If LocCheck(True) = False Then
            Exit Sub
        End If
        If Trim(TextBox3.Text) = "" Then
            MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox3.Focus()
            Exit Sub
        End If
        If HinCheck(True) = False Then
            Exit Sub
        End If
        ' HinCheck leaves the lot editable only when 管理区分 is not 0, and then it is required.
        If TextBox5.ReadOnly = False Then
            If Trim(TextBox5.Text) = "" Then
                MsgBox("LotNo.が未入力です。", MsgBoxStyle.Exclamation, "警告")
                TextBox5.Focus()
                Exit Sub
            End If
        End If
        ' An empty count is taken as 0, which is a valid count.
        If Trim(TextBox6.Text) = "" Then
            TextBox6.Text = "0"
        End If
        If Integer.TryParse(Trim(TextBox6.Text), 1) = False Then
            MsgBox("棚卸数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If
        If Integer.Parse(Trim(TextBox6.Text)) < 0 Or Integer.Parse(Trim(TextBox6.Text)) > 999999 Then
            MsgBox("棚卸数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If
        If SyaCheck(True) = False Then
            Exit Sub
        End If

        If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            TextBox1.Focus()
            Exit Sub
        End If
        If TableLayoutPanel7.Tag = 1 Then
            If StageLine(Trim(TextBox1.Text), Trim(TextBox3.Text), Trim(TextBox5.Text), Integer.Parse(Trim(TextBox6.Text)), Trim(TextBox7.Text), "") = False Then
                Exit Sub
            End If
            ' The grid is read again so it shows the line as stored, then a new blank line opens.
            Call DataRead()
            Call DataIns()
        ElseIf TableLayoutPanel7.Tag = 2 Then
            Dim sSql As String
            ' An empty Excel取込 clears any import error, so a corrected line can be judged.
            sSql = "UPDATE Temp棚卸登録 SET 棚卸日付 = ?,棚番コード = ?,物品コード = ?,ロット番号 = ?,棚卸数 = ?,担当者コード = ?,Excel取込 = '' WHERE 端末番号 = ? AND 連番 = ?"
            If CDbCtrl.QueryDbByCmdExecute(sSql, Format(DateTimePicker1.Value, "yyyy/MM/dd"), Trim(TextBox1.Text), Trim(TextBox3.Text), Trim(TextBox5.Text), CInt(Trim(TextBox6.Text)), Trim(TextBox7.Text), gTerminalNo, CInt(DataGridView1.CurrentRow.Cells(0).Value)) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
            Call DataRead()
            Call DataEnd()
        End If
        DataGridView1.Refresh()
    End Sub

    ''' <summary>
    ''' The same button does two jobs: 取消 while entry is open, import otherwise.
    ''' </summary>
    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click
        If TableLayoutPanel7.Enabled = True Then
            If TableLayoutPanel7.Tag = 1 Then
                ' The blank line was never stored, so reading the table again drops it.
                Call DataRead()
                Call DataIns()
            End If
            If TableLayoutPanel7.Tag = 2 Then
                Call RowRestore()
                Call DataUpd()
            End If
        Else
            Dim OpenFileDialog1 As New OpenFileDialog
            ' IMP-FILE-TYPE PRO08 in Zaiko10.Ini: 0 Excel, 1 Csv.
            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO08")) = 0 Then
                OpenFileDialog1.Title = "Excelｲﾝﾎﾟｰﾄ"
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.DefaultExt = "Xlsx"
                OpenFileDialog1.Filter = _
                    "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"
            Else
                OpenFileDialog1.Title = "CsvFileｲﾝﾎﾟｰﾄ"
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.DefaultExt = "Csv"
                OpenFileDialog1.Filter = _
                    "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
            End If
            OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO08")) = 0 Then
                    Call ExcelImport(OpenFileDialog1.FileName)
                Else
                    Call CsvImport(OpenFileDialog1.FileName)
                End If
                DataGridView1.Focus()
            End If
            OpenFileDialog1.Dispose()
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
        Dim ix As Integer
        ' Keeps the current values in each cell's Tag so 取消 and 中止 can restore them.
        For ix = 0 To DataGridView1.CurrentRow.Cells.Count - 1
            DataGridView1.CurrentRow.Cells(ix).Tag = DataGridView1.CurrentRow.Cells(ix).Value
        Next ix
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
        Dim sSql As String
        sSql = "DELETE FROM Temp棚卸登録 WHERE 端末番号 = ? AND 連番 = ?"
        If CDbCtrl.QueryDbByCmdExecute(sSql, gTerminalNo, CInt(DataGridView1.CurrentRow.Cells(0).Value)) < 0 Then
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

    ''' <summary>
    ''' 棚番指定取込: stages every stock row of the chosen shelf, with its 在庫数 as the starting count.
    ''' </summary>
    Private Sub BtnFnc07_Click(sender As Object, e As EventArgs) Handles BtnFnc07.Click
        Dim LocWin As New FrmWin08
        LocWin.DispMode = 0
        LocWin.LocCode = ""
        LocWin.ShowDialog()
        If LocWin.LocCode = "" Then
            Exit Sub
        End If
        Dim sSql As String
        Dim TbRec As Collection
        sSql = "SELECT 物品コード, ロット番号, 在庫数 FROM 在庫マスタ WHERE 棚番コード = ? ORDER BY 物品コード, ロット番号"
        TbRec = New ClassDbCtrl().SelectDbByCmdArray(sSql, LocWin.LocCode)
        For Each Rec As Collection In TbRec
            If StageLine(LocWin.LocCode, Rec.Item("物品コード"), Rec.Item("ロット番号"), CInt(Rec.Item("在庫数")), NewSyaCode(), "") = False Then
                Exit For
            End If
        Next
        LocWin.Dispose()
        Call DataRead()
    End Sub

    ''' <summary>
    ''' 棚卸判定: when FrmSub08 has posted (RunMode), this terminal's lines are cleared so the same
    ''' counts cannot be posted twice.
    ''' </summary>
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        Dim SubForm As New FrmSub08
        SubForm.ShowDialog()
        If SubForm.RunMode = True Then
            Call TempTableClear()
        End If
        SubForm.Dispose()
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

    ''' <summary>
    ''' Puts back the values saved by 訂正 and re-reads the bound text boxes.
    ''' </summary>
    Private Sub RowRestore()
        Dim ix As Integer
        For ix = 0 To DataGridView1.CurrentRow.Cells.Count - 1
            DataGridView1.CurrentRow.Cells(ix).Value = DataGridView1.CurrentRow.Cells(ix).Tag
        Next ix
        For Each Box As TextBox In New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8}
            Box.DataBindings("TEXT").ReadValue()
        Next
    End Sub

    Private Sub DispClear()
        If GridDT IsNot Nothing Then
            GridDT = Nothing
            DataGridView1.DataSource = Nothing
        End If
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = "0"
        TextBox7.Text = ""
        TextBox8.Text = ""
        DateTimePicker1.Value = Today
        TableLayoutPanel7.Enabled = False
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' The staff code a new line starts with: the logged-in staff when ログイン入力扱い is 1.
    ''' </summary>
    Private Function NewSyaCode() As String
        If TextBox7.Tag = 1 Then
            Return strLoginSyaCD
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Opens a blank grid line and switches to add mode. The line is not in Temp棚卸登録 until 登録.
    ''' </summary>
    Private Sub DataIns()
        Dim NewRow As DataRow
        NewRow = GridDT.NewRow()
        NewRow("連番") = GridIndexMax + 1
        NewRow("棚卸日付") = Format(DateTimePicker1.Value, "yyyy/MM/dd")
        NewRow("棚番コード") = ""
        NewRow("棚番名") = ""
        NewRow("物品コード") = ""
        NewRow("物品名") = ""
        NewRow("ロット番号") = ""
        NewRow("棚卸数") = "0"
        NewRow("担当者コード") = NewSyaCode()
        NewRow("担当者名") = ""
        NewRow("Excel取込") = ""
        GridDT.Rows.Add(NewRow)
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1)
        Call SyaCheck(False)

        BtnFnc01.Text = "登録"
        BtnFnc02.Text = "取消"
        BtnFnc03.Text = ""
        BtnFnc04.Text = ""
        BtnFnc05.Text = ""
        BtnFnc06.Text = ""
        BtnFnc07.Text = ""
        BtnFnc08.Text = ""
        BtnFnc10.Text = "中止"
        Call ButtonsEnable(False)
        TableLayoutPanel7.Tag = 1
        TableLayoutPanel7.Enabled = True
        TextBox1.Focus()
    End Sub

    Private Sub DataUpd()
        BtnFnc01.Text = "登録"
        BtnFnc02.Text = "取消"
        BtnFnc03.Text = ""
        BtnFnc04.Text = ""
        BtnFnc05.Text = ""
        BtnFnc06.Text = ""
        BtnFnc07.Text = ""
        BtnFnc08.Text = ""
        BtnFnc10.Text = "中止"
        Call ButtonsEnable(False)
        TableLayoutPanel7.Tag = 2
        TableLayoutPanel7.Enabled = True
        Call HinCheck(False)
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Ends entry. After an abandoned add (Tag 1) the blank line is dropped by reading the table again.
    ''' </summary>
    Private Sub DataEnd()
        If TableLayoutPanel7.Tag = 1 Then
            Call DataRead()
        End If
        BtnFnc01.Text = ""
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO08")) = 0 Then
            BtnFnc02.Text = "Excel ｲﾝﾎﾟｰﾄ"
        Else
            BtnFnc02.Text = "Csv ｲﾝﾎﾟｰﾄ"
        End If
        BtnFnc03.Text = "追加"
        BtnFnc04.Text = "訂正"
        BtnFnc05.Text = "削除"
        BtnFnc06.Text = "全削除"
        BtnFnc07.Text = "棚番指定取込"
        BtnFnc08.Text = "棚卸判定"
        BtnFnc10.Text = "閉じる"
        Call ButtonsEnable(True)
        TableLayoutPanel7.Tag = 0
        TableLayoutPanel7.Enabled = False
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Idle (True): the list buttons and the grid work and 登録 does not. Entry (False): the reverse,
    ''' so the current line, which the text boxes edit, cannot change.
    ''' </summary>
    Private Sub ButtonsEnable(ByVal Idle As Boolean)
        BtnFnc01.Enabled = Not Idle
        BtnFnc02.Enabled = True
        BtnFnc03.Enabled = Idle
        BtnFnc04.Enabled = Idle
        BtnFnc05.Enabled = Idle
        BtnFnc06.Enabled = Idle
        BtnFnc07.Enabled = Idle
        BtnFnc08.Enabled = Idle
        DataGridView1.Enabled = Idle
    End Sub

    Private Sub TempTableClear()
        Dim sSql As String
        sSql = "DELETE FROM Temp棚卸登録 WHERE 端末番号 = ?"
        If CDbCtrl.QueryDbByCmdExecute(sSql, gTerminalNo) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        GridIndexMax = 0
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub DataRead()
        Dim sSql As String
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
        ' Cells(n) indexes used on this screen: 0 連番, 1 棚卸日付, 2 棚番コード, 3 棚番名, 4 物品コード, 5 物品名,
        ' 6 ロット番号, 7 棚卸数, 8 担当者コード, 9 担当者名, 10 管理区分, 11 Excel取込. The LEFT OUTER JOINs keep
        ' imported lines whose codes are not in the masters.
        sSql = "SELECT A.連番, A.棚卸日付, A.棚番コード, C.棚番名, A.物品コード, B.物品名, A.ロット番号, A.棚卸数, A.担当者コード, D.担当者名, B.管理区分, A.Excel取込 FROM Temp棚卸登録 A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C ON (A.棚番コード = C.棚番コード) LEFT OUTER JOIN 担当者マスタ D ON (A.担当者コード = D.担当者コード) WHERE A.端末番号 = ? ORDER BY A.連番"
        GridDT = CDbCtrl.SelectDbByCmdTable(sSql, gTerminalNo)
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        DataGridView1.DataSource = GridDT
        Dim ix As Integer
        DataGridView1.Columns(1).HeaderText = "棚卸日　"
        DataGridView1.Columns(2).HeaderText = "棚番CD　"
        DataGridView1.Columns(4).HeaderText = "物品CD　"
        DataGridView1.Columns(6).HeaderText = "LotNo.　"
        DataGridView1.Columns(8).HeaderText = "担当者CD　"
        DataGridView1.Columns(11).HeaderText = "取込結果　"
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = _
                    DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(0).Visible = False '連番
        DataGridView1.Columns(10).Visible = False '管理区分

        For ix = 0 To DataGridView1.ColumnCount - 1 Step 1
            DataGridView1.Columns(ix).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(ix).HeaderCell.Style.Alignment = _
                    DataGridViewContentAlignment.MiddleCenter
            DataGridView1.Columns(ix).AutoSizeMode = _
                    DataGridViewAutoSizeColumnMode.NotSet
        Next ix
        DataGridView1.AutoSizeColumnsMode = _
                    DataGridViewAutoSizeColumnsMode.DisplayedCells
        For ix = 0 To DataGridView1.ColumnCount - 1 Step 1
            DataGridView1.Columns(ix).Tag = DataGridView1.Columns(ix).Width
        Next ix
        DataGridView1.AutoSizeColumnsMode = _
                    DataGridViewAutoSizeColumnsMode.None
        For ix = 0 To DataGridView1.ColumnCount - 1 Step 1
            DataGridView1.Columns(ix).Width = DataGridView1.Columns(ix).Tag
        Next ix
        DataGridView1.AllowUserToResizeColumns = True

        ' Bindings are cleared first because DataRead runs repeatedly.
        Dim Fields As String() = {"棚番コード", "棚番名", "物品コード", "物品名", "ロット番号", "棚卸数", "担当者コード", "担当者名"}
        Dim Boxes As TextBox() = {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8}
        For ix = 0 To Boxes.Length - 1
            Boxes(ix).DataBindings.Clear()
            Boxes(ix).DataBindings.Add("TEXT", GridDT, Fields(ix), True, DataSourceUpdateMode.OnPropertyChanged)
        Next ix
    End Sub

    ''' <summary>
    ''' Looks up the shelf code in 棚番マスタ. Check True (register) shows a message when the code is
    ''' unknown. Returns False only for a non-empty unknown code.
    ''' </summary>
    Private Function LocCheck(ByVal Check As Boolean) As Boolean
        TextBox2.Text = ""
        If Trim(TextBox1.Text) = "" Then
            Return True
        End If
        Dim TbRec As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE 棚番コード = ?", Trim(TextBox1.Text))
        If TbRec.Count = 0 Then
            If Check = True Then
                MsgBox("棚番CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                TextBox1.SelectAll()
                TextBox1.Focus()
            End If
            Return False
        End If
        TextBox2.Text = TbRec.Item(1).Item("棚番名")
        Return True
    End Function

    ''' <summary>
    ''' Looks up the item code in 物品マスタ and applies the 管理区分 rules of FrmPro09: 0 locks the lot
    ''' empty, other values open it (and 登録 then requires it), 2 locks the count at 1. Focus moves to
    ''' the next editable field. Returns False only for a non-empty unknown code.
    ''' </summary>
    Private Function HinCheck(ByVal Check As Boolean) As Boolean
        If Trim(TextBox3.Text) = "" Then
            TextBox4.Text = ""
            TextBox6.TabStop = True
            TextBox6.ReadOnly = False
            Return True
        End If
        Dim TbRec As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT 物品コード, 物品名, 管理区分 FROM 物品マスタ WHERE 物品コード = ?", Trim(TextBox3.Text))
        If TbRec.Count = 0 Then
            If Check = True Then
                MsgBox("物品CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                TextBox3.SelectAll()
                TextBox3.Focus()
            End If
            TextBox4.Text = ""
            Return False
        End If
        TextBox4.Text = TbRec.Item(1).Item("物品名")
        If TbRec.Item(1).Item("管理区分") = 0 Then
            TextBox5.TabStop = False
            TextBox5.ReadOnly = True
            TextBox5.Text = ""
        Else
            TextBox5.TabStop = True
            TextBox5.ReadOnly = False
        End If
        If TbRec.Item(1).Item("管理区分") = 2 Then
            TextBox6.TabStop = False
            TextBox6.ReadOnly = True
            TextBox6.Text = 1
        Else
            TextBox6.TabStop = True
            TextBox6.ReadOnly = False
        End If
        If TextBox5.ReadOnly = False Then
            TextBox5.Focus()
        ElseIf TextBox6.ReadOnly = False Then
            TextBox6.Focus()
        Else
            TextBox7.Focus()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Looks up the staff code in 担当者マスタ; a blank code is valid. Returns False for an unknown code.
    ''' </summary>
    Private Function SyaCheck(ByVal Check As Boolean) As Boolean
        TextBox8.Text = ""
        If Trim(TextBox7.Text) = "" Then
            Return True
        End If
        Dim TbRec As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT 担当者コード, 担当者名 FROM 担当者マスタ WHERE 担当者コード = ?", Trim(TextBox7.Text))
        If TbRec.Count = 0 Then
            If Check = True Then
                MsgBox("担当者CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                TextBox7.SelectAll()
                TextBox7.Focus()
            End If
            Return False
        End If
        TextBox8.Text = TbRec.Item(1).Item("担当者名")
        Return True
    End Function

    ''' <summary>
    ''' Inserts one line into Temp棚卸登録 with the screen's date and the next 連番. Excel取込 is '' for a
    ''' line that may be judged, or the 異常:... text of a rejected import line.
    ''' </summary>
    Private Function StageLine(ByVal LocCode As String, ByVal HinCode As String, ByVal LotNo As String, ByVal Count As Integer, ByVal SyaCode As String, ByVal ErrText As String) As Boolean
        Dim sSql As String
        GridIndexMax += 1
        sSql = "INSERT INTO Temp棚卸登録 (端末番号, 連番, 棚卸日付, 棚番コード, 物品コード, ロット番号, 棚卸数, 担当者コード, Excel取込) VALUES( ?, ?, ?, ?, ?, ?, ?, ?, ? )"
        If CDbCtrl.QueryDbByCmdExecute(sSql, gTerminalNo, GridIndexMax, Format(DateTimePicker1.Value, "yyyy/MM/dd"), LocCode, HinCode, LotNo, Count, SyaCode, ErrText) < 0 Then
            MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks one imported line (A 棚番CD, B 物品CD, D LotNo., E 棚卸数, F 担当者CD; C 物品名 is ignored)
    ''' and stages it. A problem is stored in Excel取込 as 異常:..., which keeps the line out of 棚卸判定;
    ''' when several checks fail only the last message is kept, as in FrmPro09.
    ''' </summary>
    Private Function ImportLine(ByVal iLoc As String, ByVal iHin As String, ByVal iLot As String, ByVal iSuText As String, ByVal iSya As String, ByRef ErrFlg As Boolean) As Boolean
        Dim Err001 As String = ""
        Dim iSu As Integer = 0
        Dim TbRec As Collection
        iLoc = Trim(iLoc).ToUpper
        iHin = Trim(iHin).ToUpper
        iLot = Trim(iLot).ToUpper
        iSya = Trim(iSya).ToUpper
        If iLoc = "" Then
            Err001 = "異常:「棚番CD」未入力"
        End If
        If chkLength(iLoc) > 8 Then
            Err001 = "異常:「棚番CD」桁溢れ"
            iLoc = getMidB(iLoc, 0, 8)
        End If
        If iHin = "" Then
            Err001 = "異常:「物品CD」未入力"
        End If
        If chkLength(iHin) > 20 Then
            Err001 = "異常:「物品CD」桁溢れ"
            iHin = getMidB(iHin, 0, 20)
        End If
        If chkLength(iLot) > 10 Then
            Err001 = "異常:「LotNo.」桁溢れ"
            iLot = getMidB(iLot, 0, 10)
        End If
        If Integer.TryParse(Trim(iSuText), iSu) = False Then
            Err001 = "異常:「棚卸数」数値以外"
            iSu = 0
        End If
        If iSu < 0 Or iSu > 999999 Then
            Err001 = "異常:「棚卸数」範囲以外(" & iSu.ToString & ")"
            iSu = 0
        End If
        ' When 担当者 is not entered on this screen, column F is ignored.
        If TextBox7.ReadOnly = True Then
            iSya = ""
        End If
        If chkLength(iSya) > 5 Then
            Err001 = "異常:「担当者CD」桁溢れ"
            iSya = getMidB(iSya, 0, 5)
        End If
        TbRec = New ClassDbCtrl().SelectDbByCmdArray("SELECT 棚番コード FROM 棚番マスタ WHERE 棚番コード = ?", iLoc)
        If TbRec.Count = 0 Then
            Err001 = "異常:「棚番CD」マスタ未登録"
        End If
        TbRec = New ClassDbCtrl().SelectDbByCmdArray("SELECT 物品コード, 管理区分 FROM 物品マスタ WHERE 物品コード = ?", iHin)
        If TbRec.Count = 0 Then
            Err001 = "異常:「物品CD」マスタ未登録"
        Else
            If TbRec.Item(1).Item("管理区分") = 0 Then
                If iLot <> "" Then
                    Err001 = "異常:「LotNo.」入力不要"
                End If
            Else
                If iLot = "" Then
                    Err001 = "異常:「LotNo.」未入力"
                End If
            End If
            If TbRec.Item(1).Item("管理区分") = 2 Then
                If iSu <> 1 Then
                    Err001 = "異常:「棚卸数」範囲以外（単品管理）"
                    iSu = 0
                End If
            End If
        End If
        If iSya <> "" Then
            TbRec = New ClassDbCtrl().SelectDbByCmdArray("SELECT 担当者コード FROM 担当者マスタ WHERE 担当者コード = ?", iSya)
            If TbRec.Count = 0 Then
                Err001 = "異常:「担当者CD」マスタ未登録"
            End If
        End If
        If Err001 <> "" Then
            ErrFlg = True
        End If
        Return StageLine(iLoc, iHin, iLot, iSu, iSya, Err001)
    End Function

    ''' <summary>
    ''' Reads sheet 1 from row 2, with row 1 as the header, and stops at the first row whose B (物品CD)
    ''' is blank.
    ''' </summary>
    Private Function ExcelImport(ByVal XlsFileName As String) As Boolean
        Dim ErrFlg As Boolean = False
        Dim ix As Integer = 1
        Dim objExcel As Object
        Dim Wbk As Object
        Dim Wst As Object

        Try
            objExcel = CreateObject("Excel.Application")
        Catch ex As System.Exception
            MsgBox("Microsoft Excel インストールされていません。", MsgBoxStyle.Critical, "異常")
            Return False
        End Try
        Try
        With objExcel
            Wbk = .Workbooks.Open(XlsFileName)
            Wst = Wbk.Worksheets(1)
            .DisplayAlerts = False
            .Visible = False
        End With

        Do
            ix += 1
            If Trim(Wst.Cells(ix, 2).Text.ToString) = "" Then
                Exit Do
            End If
            Me.Text = "棚番１０" & "  件数:" & String.Format("{0:D6}", (ix - 1))
            If ImportLine(Wst.Cells(ix, 1).Value, Wst.Cells(ix, 2).Value, Wst.Cells(ix, 4).Value, Wst.Cells(ix, 5).Value, Wst.Cells(ix, 6).Value, ErrFlg) = False Then
                ' Excel is closed before returning; otherwise the hidden Excel process keeps running.
                Wbk.Close()
                objExcel.Quit()
                Wst = Nothing
                Wbk = Nothing
                objExcel = Nothing
                Return False
            End If
        Loop
        Catch
            objExcel.Quit()
            Throw
        End Try

        Wbk.Close()
        objExcel.Quit()
        Wst = Nothing
        Wbk = Nothing
        objExcel = Nothing

        Call DataRead()
        If ErrFlg = True Then
            MsgBox("Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads a Shift_JIS Csv file, line 1 being the header; lines with fewer than 6 fields are skipped.
    ''' </summary>
    Private Function CsvImport(ByVal CsvFileName As String) As Boolean
        Dim ErrFlg As Boolean = False
        Dim ix As Integer = 0

        If System.IO.File.Exists(CsvFileName) = False Then
            MsgBox("指定されたファイルが存在しませんでした。" & vbCrLf & vbCrLf & "もう一度確認して下さい。", MsgBoxStyle.Exclamation, "警告")
            Return False
        End If
        Dim MyReader As FileIO.TextFieldParser = _
            New FileIO.TextFieldParser(CsvFileName, System.Text.Encoding.GetEncoding("Shift_Jis"))
        MyReader.TextFieldType = FileIO.FieldType.Delimited
        MyReader.SetDelimiters(",")
        Dim CurrentRow As String()
        Do While Not MyReader.EndOfData
            CurrentRow = MyReader.ReadFields()
            ix += 1
            '１行目はタイトル行と想定し、処理を飛ばす
            If ix = 1 Then
                Continue Do
            End If
            Me.Text = "棚番１０" & "  件数:" & String.Format("{0:D6}", (ix - 1))
            If CurrentRow.Length >= 6 Then
                If ImportLine(CurrentRow(0), CurrentRow(1), CurrentRow(3), CurrentRow(4), CurrentRow(5), ErrFlg) = False Then
                    MyReader.Close()
                    Return False
                End If
            End If
        Loop

        MyReader.Close()

        Call DataRead()
        If ErrFlg = True Then
            MsgBox("Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If
        Return True
    End Function

End Class
