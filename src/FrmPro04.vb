Option Explicit On

''' <summary>
''' 出荷予定. Plans are staged in Temp出荷登録 (端末番号 = gTerminalNo, 連番) and 更新 posts them into 出荷データ,
''' adding to 出庫数 where the plan of that date, item, lot and destination exists. Stock is not touched.
''' TableLayoutPanel7.Tag holds the entry mode: 0 idle, 1 adding, 2 correcting the current row.
''' </summary>
Public Class FrmPro04

    ''' <summary>
    ''' Used for the staging-table writes. DataRead, HinCheck and NameCheck each replace it with a
    ''' new instance before they query.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Used only by DataUpdate, which gives it a new instance at the start of every posting run.
    ''' </summary>
    Dim CDbPost As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Holds this terminal's staged lines as the last DataRead returned them, and is bound to the
    ''' grid. It is Nothing after DispClear or a failed read, and the button handlers check that
    ''' before they touch rows.
    ''' </summary>
    Dim GridDT As DataTable
    Dim GridIndexMax As Integer = 0
    ''' <summary>設定データ.棚番区分 (1 固定ロケーション), read on Shown.</summary>
    Dim LocMode As Integer = 0

    ''' <summary>
    ''' Both controllers must exist before Shown runs its first query through CDbCtrl.
    ''' </summary>
    Private Sub FrmPro04_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CDbCtrl = New ClassDbCtrl
        CDbPost = New ClassDbCtrl
    End Sub

    Private Sub FrmPro04_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Takes the first record of setting row 0. The settings must be read before TempTableClear
        ' below, because DispClear reads TextBox4.Tag.
        Dim SetRec As Collection = CDbCtrl.SelectDbByCmdArray("SELECT * FROM 設定データ WHERE システムキー = 0").Item(1)
        LocMode = Integer.Parse(SetRec.Item("棚番区分"))
        ' DispClear compares this Tag with 1 to prefill the logged-in staff code.
        TextBox4.Tag = SetRec.Item("ログイン入力扱い")
        ' 0 不要 locks the field and its 検索 button, as in FrmPro10.
        If Integer.Parse(SetRec.Item("出荷先入力扱い")) = 0 Then
            TextBox2.TabStop = False
            TextBox2.ReadOnly = True
            Button2.Enabled = False
        End If
        If Integer.Parse(SetRec.Item("担当者入力扱い")) = 0 Then
            TextBox4.TabStop = False
            TextBox4.ReadOnly = True
            Button3.Enabled = False
        End If
        If Integer.Parse(SetRec.Item("払出単価入力扱い")) = 0 Then
            TextBox12.TabStop = False
            TextBox12.ReadOnly = True
        End If
        ' A fixed location comes from 物品マスタ.棚番コード (HinCheck) and cannot be typed.
        If LocMode = 1 Then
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
        ' Startup discards any lines this terminal left staged, shows an empty grid and idle
        ' buttons, then opens adding mode through the 追加 handler.
        Call TempTableClear()
        Call DataEnd()
        Call BtnFnc03_Click(sender, e)
    End Sub

    Private Sub FrmPro04_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while adding or correcting; 中止 must end entry first.
        If TableLayoutPanel7.Enabled = True Then
            e.Cancel = True
            Exit Sub
        End If
        ' Confirming here drops the unposted lines, because TempTableClear below deletes this
        ' terminal's staging rows.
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

    Private Sub FrmPro04_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Enter moves focus from any control, and Shift+Enter moves backwards.
        Dim shiftFlg As Boolean = Not (e.Modifiers = Keys.Shift)
        Select Case e.KeyCode
            Case Keys.Enter
                ' The item is looked up before focus moves, so a lot it locks is skipped.
                If ActiveControl Is TextBox6 Then
                    Call HinCheck(False)
                End If
                ' Because tabStopOnly is True, fields whose TabStop was cleared (locked lot,
                ' shelf, staff or destination) are skipped, and the final True wraps from the last
                ' field to the first.
                Me.SelectNextControl(ActiveControl, shiftFlg, True, True, True)
                DataGridView1.Refresh()
        End Select
    End Sub

    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        Call TokCheck(False)
    End Sub

    Private Sub TextBox4_LostFocus(sender As Object, e As EventArgs) Handles TextBox4.LostFocus
        Call SyaCheck(False)
    End Sub

    Private Sub TextBox6_LostFocus(sender As Object, e As EventArgs) Handles TextBox6.LostFocus
        Call HinCheck(False)
    End Sub

    Private Sub TextBox9_LostFocus(sender As Object, e As EventArgs) Handles TextBox9.LostFocus
        Call LocCheck(False)
    End Sub

    ''' <summary>
    ''' Control characters below the space, such as Backspace, pass through. Pasted text raises no
    ''' KeyPress, and a leading or repeated "-" or "." is not stopped, so BtnFnc01 parses both
    ''' fields again.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress, TextBox12.KeyPress
        '半角数字・「-」・「.」以外は入力を許可しない
        If (e.KeyChar >= " "c And e.KeyChar < "-"c) Or (e.KeyChar > "9"c) Or (e.KeyChar = "/"c) Then
            Beep()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An empty HinCode means the dialog was closed without a choice. Focus returns to the item
    ''' code either way.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fWin31 As New FrmWin31
        fWin31.ShowDialog()
        If fWin31.HinCode <> "" Then
            TextBox6.Text = fWin31.HinCode
            Call HinCheck(False)
        End If
        fWin31.Dispose()
        TextBox6.Focus()
    End Sub

    ''' <summary>
    ''' Same pattern for the destination. Button2 is disabled when 出荷先入力扱い is 0.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim fWin36 As New FrmWin36
        fWin36.ShowDialog()
        If fWin36.TokCode <> "" Then
            TextBox2.Text = fWin36.TokCode
            Call TokCheck(False)
        End If
        fWin36.Dispose()
        TextBox2.Focus()
    End Sub

    ''' <summary>
    ''' Same pattern for the staff code. Button3 is disabled when 担当者入力扱い is 0.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim fWin34 As New FrmWin34
        fWin34.ShowDialog()
        If fWin34.SyaCode <> "" Then
            TextBox4.Text = fWin34.SyaCode
            Call SyaCheck(False)
        End If
        fWin34.Dispose()
        TextBox4.Focus()
    End Sub

    ''' <summary>
    ''' Same pattern for the shelf. Button4 is disabled when the location is fixed.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim fWin33 As New FrmWin33
        fWin33.ShowDialog()
        If fWin33.LocCode <> "" Then
            TextBox9.Text = fWin33.LocCode
            Call LocCheck(False)
        End If
        fWin33.Dispose()
        TextBox9.Focus()
    End Sub

    ''' <summary>
    ''' 登録: a new plan line is staged under the next 連番; a correction rewrites the current line.
    ''' </summary>
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        ' Names labels Boxes by position. The first box that fails chkMaxLength gets the message
        ' and the focus, and nothing is written.
        Dim Boxes() As TextBox = {TextBox1, TextBox2, TextBox4, TextBox6, TextBox8, TextBox9, TextBox11, TextBox12}
        Dim Names() As String = {"出荷番号", "出荷先CD", "担当者CD", "物品CD", "LotNo.", "棚番CD", "出荷数", "払出単価"}
        For ix As Integer = 0 To Boxes.Length - 1
            If chkMaxLength(Boxes(ix)) = False Then
                MsgBox(Names(ix) & "の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
                Boxes(ix).SelectAll()
                Boxes(ix).Focus()
                Exit Sub
            End If
        Next
        If Trim(TextBox6.Text) = "" Then
            MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.Focus()
            Exit Sub
        End If
        ' OrElse stops at the first failing lookup, so only one message appears. A blank
        ' destination, staff or shelf code passes. HinCheck(True) also refreshes the lot lock that
        ' the next test reads.
        If HinCheck(True) = False OrElse TokCheck(True) = False OrElse SyaCheck(True) = False OrElse LocCheck(True) = False Then
            Exit Sub
        End If
        ' A lot is required only when HinCheck left TextBox8 editable, that is, when 管理区分 is not
        ' 0.
        If TextBox8.ReadOnly = False And Trim(TextBox8.Text) = "" Then
            MsgBox("LotNo.が未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox8.Focus()
            Exit Sub
        End If
        ' A blank count becomes "0", which the range test then rejects, so the user sees 0 with
        ' the 不正 message.
        If Trim(TextBox11.Text) = "" Then
            TextBox11.Text = "0"
        End If
        ' The accepted range is 1 to 999999: "12" is stored, while "0" or "-3" is refused and
        ' selected for retyping.
        If Integer.TryParse(Trim(TextBox11.Text), 1) = False OrElse Integer.Parse(Trim(TextBox11.Text)) < 1 Or Integer.Parse(Trim(TextBox11.Text)) > 999999 Then
            MsgBox("出荷数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If
        ' A blank price is taken as 0.00, which is valid.
        If Trim(TextBox12.Text) = "" Then
            TextBox12.Text = "0.00"
        End If
        ' The accepted range is 0 to 99999999.99. A "-5", which KeyPress lets through, is refused
        ' here.
        If Double.TryParse(Trim(TextBox12.Text), 1) = False OrElse Not (Double.Parse(Trim(TextBox12.Text)) >= 0 And Double.Parse(Trim(TextBox12.Text)) <= 99999999.99) Then
            MsgBox("払出単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox12.SelectAll()
            TextBox12.Focus()
            Exit Sub
        End If
        If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            TextBox6.Focus()
            Exit Sub
        End If
        Dim sSql As String
        Dim Vals() As Object
        ' Tag is the mode BtnSet stored: 2 rewrites the line loaded by DataUpd, and anything else
        ' stages a new one.
        If TableLayoutPanel7.Tag = 2 Then
            sSql = "UPDATE Temp出荷登録 SET 出荷日付 = ?, 出荷番号 = ?, 出荷先コード = ?, 担当者コード = ?, 物品コード = ?" _
                & ", ロット番号 = ?, 棚番コード = ?, 出庫数 = ?, 払出単価 = ? WHERE 端末番号 = ? AND 連番 = ?"
            ' The values follow the placeholders in order. The key is the hidden 連番 in column 0 of
            ' the current row, which cannot move because the grid is disabled while correcting.
            Vals = {Format(DateTimePicker2.Value, "yyyy/MM/dd"), SqlStr(TextBox1.Text), SqlStr(TextBox2.Text), SqlStr(TextBox4.Text), SqlStr(TextBox6.Text),
                SqlStr(TextBox8.Text), SqlStr(TextBox9.Text), Integer.Parse(Trim(TextBox11.Text)), Double.Parse(Trim(TextBox12.Text)), gTerminalNo, CInt(DataGridView1.CurrentRow.Cells(0).Value)}
        Else
            ' The number is taken before the insert. If the insert fails the number stays used,
            ' and the next line gets the one after it.
            GridIndexMax += 1
            ' The INSERT lists its columns in a different order from the UPDATE, so Vals below
            ' follows this list. Excel取込 is always stored empty.
            sSql = "INSERT INTO Temp出荷登録 (端末番号, 連番, 出荷日付, 出荷番号, 棚番コード, 物品コード, ロット番号, 出庫数, 払出単価, 出荷先コード, 担当者コード, Excel取込) VALUES( " _
                & "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, '' )"
            Vals = {gTerminalNo, GridIndexMax, Format(DateTimePicker2.Value, "yyyy/MM/dd"), SqlStr(TextBox1.Text), SqlStr(TextBox9.Text),
                SqlStr(TextBox6.Text), SqlStr(TextBox8.Text), Integer.Parse(Trim(TextBox11.Text)), Double.Parse(Trim(TextBox12.Text)), SqlStr(TextBox2.Text), SqlStr(TextBox4.Text)}
        End If
        ' A negative result is treated as failure. The mode is left unchanged, so the same entry
        ' can be retried.
        If CDbCtrl.QueryDbByCmdExecute(sSql, Vals) < 0 Then
            MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        ' The grid is reread first. A correction then returns to idle, while an add opens the next
        ' line and keeps the date, 出荷番号, destination and staff.
        Call DataRead()
        If TableLayoutPanel7.Tag = 2 Then
            Call DataEnd()
        Else
            Call DataIns()
        End If
    End Sub

    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click
        '"取消": adding starts the line afresh; correcting reads the current line back.
        If TableLayoutPanel7.Tag = 1 Then
            Call DataIns()
        ElseIf TableLayoutPanel7.Tag = 2 Then
            Call DataUpd()
        End If
    End Sub

    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        '"追加"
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
        ' Only the current line's 連番 is deleted. The other lines keep their numbers, and
        ' GridIndexMax is not lowered.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp出荷登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, CInt(DataGridView1.CurrentRow.Cells(0).Value)) < 0 Then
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
        ' Unlike 削除, this also restarts 連番 at 1 and clears the header fields, the date and the
        ' grid.
        Call TempTableClear()
    End Sub

    Private Sub BtnFnc07_Click(sender As Object, e As EventArgs) Handles BtnFnc07.Click
        '"一覧": 出荷予定一覧, where the posted plans are corrected, redated, deleted and exported.
        Dim fWin04 As New FrmWin04
        fWin04.DispMode = 1
        fWin04.ShowDialog()
        fWin04.Dispose()
        DataGridView1.Focus()
    End Sub

    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        '"更新"
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("更新できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' Only lines whose plan does not exist yet add a 出荷データ row; the others add to its 出庫数.
        Dim AddCnt As Integer = CInt(New ClassDbCtrl().SelectDbByCmdArray("SELECT COUNT(*) 件数 FROM (SELECT DISTINCT 出荷日付, 物品コード, ロット番号, 出荷先コード FROM Temp出荷登録 A WHERE 端末番号 = ?" _
            & " AND NOT EXISTS (SELECT * FROM 出荷データ B WHERE B.出荷日付 = A.出荷日付 AND B.物品コード = A.物品コード AND B.ロット番号 = A.ロット番号 AND B.出荷先コード = A.出荷先コード))", gTerminalNo).Item(1).Item("件数"))
        ' CheckDemoLimit is asked only when at least one row would be added. A False result stops
        ' before the confirmation and before any write.
        If AddCnt > 0 AndAlso CheckDemoLimit("出荷データ", AddCnt) = False Then
            Exit Sub
        End If
        If MsgBox("更新します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            DataGridView1.Focus()
            Exit Sub
        End If
        ' Each line is posted and deleted on its own. After a failure, the lines written before it
        ' are already gone from Temp出荷登録, and the reread below shows only the rest.
        If DataUpdate() = False Then
            MsgBox("データ更新中にエラーが発生しました。", MsgBoxStyle.Critical, "異常")
        ElseIf gSyuLabelSuu > 0 And gLabelSelect <> 0 Then
            ' Labels per [LABEL] SYU-SUU start at CCoPrint, which the trial edition refuses with its message.
            If MsgBox("ラベルを発行します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") = MsgBoxResult.Yes Then
                ' The printer name is read from the LABEL section, PRINTER key, of Zaiko10.Ini in
                ' the application folder. The print control used is AxCrDraw1 on FrmPro01.
                Call New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1).iPrintStart(0, getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER"), "", "CoReports Document")
            End If
        End If
        ' The display is cleared and reread whether posting succeeded or not, so the grid matches
        ' what is still staged.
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
    ''' Unbinds the grid, empties every entry field, resets count, price and date, and disables the
    ''' panel. It leaves TableLayoutPanel7.Tag and the button captions to the caller.
    ''' </summary>
    Private Sub DispClear()
        If GridDT IsNot Nothing Then
            GridDT = Nothing
            DataGridView1.DataSource = Nothing
        End If
        For Each Box As TextBox In New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10}
            Box.Text = ""
        Next
        TextBox11.Text = "1"
        TextBox12.Text = "0.00"
        DateTimePicker2.Value = Today
        TableLayoutPanel7.Enabled = False
        ' ログイン入力扱い 1 prefills the logged-in staff.
        If TextBox4.Tag = 1 Then
            TextBox4.Text = strLoginSyaCD
            Call SyaCheck(False)
        End If
    End Sub

    ''' <summary>
    ''' Opens a new line. The date, 出荷番号, 出荷先 and 担当者 of the previous line are kept.
    ''' </summary>
    Private Sub DataIns()
        ' TextBox8 keeps the ReadOnly state of the previous item until HinCheck runs on the new
        ' code.
        For Each Box As TextBox In New TextBox() {TextBox6, TextBox7, TextBox8, TextBox9, TextBox10}
            Box.Text = ""
        Next
        TextBox11.Text = "1"
        TextBox12.Text = "0.00"
        Call BtnSet(1)
        DateTimePicker2.Focus()
    End Sub

    Private Sub DataUpd()
        ' Boxes(ix) receives Cells(ix + 2). For example, ix 0 puts 出荷番号 in TextBox1, ix 5 puts
        ' 物品コード in TextBox6, and ix 11 puts 払出単価 in TextBox12.
        Dim Boxes() As TextBox = {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12}
        DateTimePicker2.Value = CDate(DataGridView1.CurrentRow.Cells(1).Value)
        For ix As Integer = 0 To Boxes.Length - 1
            ' Appending "" turns DBNull, such as a name missing from a master, into an empty text.
            Boxes(ix).Text = DataGridView1.CurrentRow.Cells(ix + 2).Value & ""
        Next
        ' The mode is set to 2 before HinCheck so the stored 払出単価 is not replaced by the master's.
        ' HinCheck still sets the lot lock and, with a fixed location, the master's shelf.
        Call BtnSet(2)
        Call HinCheck(False)
        DateTimePicker2.Focus()
    End Sub

    Private Sub DataEnd()
        Call BtnSet(0)
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Sets the button bar and the entry panel for Mode 0 idle, 1 adding or 2 correcting.
    ''' </summary>
    Private Sub BtnSet(ByVal Mode As Integer)
        ' Caps and Btns both have ten entries matched by index. An empty caption disables its
        ' button, so BtnFnc09 is never enabled.
        Dim Idle As Boolean = (Mode = 0)
        Dim Caps() As String = If(Idle, New String() {"", "", "追加", "訂正", "削除", "全削除", "一覧", "更新", "", "閉じる"}, New String() {"登録", "取消", "", "", "", "", "", "", "", "中止"})
        Dim Btns() As Button = {BtnFnc01, BtnFnc02, BtnFnc03, BtnFnc04, BtnFnc05, BtnFnc06, BtnFnc07, BtnFnc08, BtnFnc09, BtnFnc10}
        For ix As Integer = 0 To 9
            Btns(ix).Text = Caps(ix)
            Btns(ix).Enabled = (Caps(ix) <> "")
        Next
        ' The grid is disabled while entering, so the current row cannot change under a correction.
        DataGridView1.Enabled = Idle
        TableLayoutPanel7.Tag = Mode
        TableLayoutPanel7.Enabled = Not Idle
    End Sub

    Private Sub TempTableClear()
        ' On failure the old lines, the display and GridIndexMax are all left as they were.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp出荷登録 WHERE 端末番号 = ?", gTerminalNo) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        ' 連番 restarts at 1 only once this terminal has no staged lines left.
        GridIndexMax = 0
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub DataRead()
        CDbCtrl = New ClassDbCtrl
        ' The column order fixes every Cells(n) index on this screen (DataUpd reads 1 to 13 in the order of its boxes).
        GridDT = CDbCtrl.SelectDbByCmdTable("SELECT A.連番, A.出荷日付, A.出荷番号, A.出荷先コード, C.出荷先名, A.担当者コード, D.担当者名, A.物品コード, B.物品名, A.ロット番号, A.棚番コード, E.棚番名, A.出庫数, A.払出単価 FROM Temp出荷登録 A" _
            & " LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 出荷先マスタ C ON (A.出荷先コード = C.出荷先コード)" _
            & " LEFT OUTER JOIN 担当者マスタ D ON (A.担当者コード = D.担当者コード) LEFT OUTER JOIN 棚番マスタ E ON (A.棚番コード = E.棚番コード)" _
            & " WHERE A.端末番号 = ? ORDER BY A.連番", gTerminalNo)
        ' GridDT stays Nothing, so later button handlers report that no search was run.
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        DataGridView1.DataSource = GridDT
        ' The hidden column 0 is still read through Cells(0) by 訂正 and 削除.
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "出荷日　"
        DataGridView1.Columns(3).HeaderText = "出荷先CD　"
        DataGridView1.Columns(5).HeaderText = "担当者CD　"
        DataGridView1.Columns(7).HeaderText = "物品CD　"
        DataGridView1.Columns(9).HeaderText = "LotNo.　"
        DataGridView1.Columns(10).HeaderText = "棚番CD　"
        DataGridView1.Columns(12).HeaderText = "出荷数　"
        DataGridView1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        For ix As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ix).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(ix).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        ' Selecting the last row selects the newest line, since rows are ordered by 連番. Cells(1)
        ' is used because the hidden column 0 cannot hold the current cell.
        If DataGridView1.RowCount > 0 Then
            DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1)
        End If
    End Sub

    ''' <summary>
    ''' Posts every staged line into 出荷データ: adds to 出庫数 where the key (出荷日付, 物品コード, ロット番号,
    ''' 出荷先コード) exists, else inserts it; then deletes the line. Stops at the first failed write.
    ''' </summary>
    Private Function DataUpdate() As Boolean
        CDbPost = New ClassDbCtrl
        ' The loop walks the snapshot from the last DataRead, not a new query. The deletes below
        ' do not change GridDT.
        For Each Row As DataRow In GridDT.Rows
            Dim SyuDate As String = SqlStr(Row("出荷日付"))
            Dim HinCD As String = SqlStr(Row("物品コード"))
            Dim LotNo As String = SqlStr(Row("ロット番号"))
            Dim TokCD As String = SqlStr(Row("出荷先コード"))
            Dim Suu As Integer = CInt(Row("出庫数"))
            ' UPDATE runs first, and its row count picks the case. Staging 5 for an existing plan
            ' with 出庫数 10 gives 15, and that row keeps its own 出荷番号, 棚番, 単価 and 担当者.
            Dim Cnt As Integer = CDbPost.QueryDbByCmdExecute("UPDATE 出荷データ SET 出庫数 = 出庫数 + ? WHERE 出荷日付 = ? AND 物品コード = ? AND ロット番号 = ? AND 出荷先コード = ?", Suu, SyuDate, HinCD, LotNo, TokCD)
            ' A count of 0 means no plan has this key yet, so this line's own values create it. A
            ' later staged line with the same key then adds to it.
            If Cnt = 0 Then
                ' Val reads the price's leading numeric text, and a DBNull becomes "" and so 0.
                Cnt = CDbPost.QueryDbByCmdExecute("INSERT INTO 出荷データ (出荷日付, 出荷番号, 棚番コード, 物品コード, ロット番号, 出庫数, 払出単価, 出荷先コード, 担当者コード) VALUES( ?, ?, ?, ?, ?, ?, ?, ?, ? )",
                    SyuDate, SqlStr(Row("出荷番号")), SqlStr(Row("棚番コード")), HinCD, LotNo, Suu, Val(Row("払出単価") & ""), TokCD, SqlStr(Row("担当者コード")))
            End If
            ' A negative count from either the UPDATE or the INSERT ends the run.
            If Cnt < 0 Then
                MsgBox("出荷データ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Return False
            End If
            ' Each line is deleted right after it is posted, so a retry after a failure does not
            ' add it twice.
            If CDbPost.QueryDbByCmdExecute("DELETE FROM Temp出荷登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, CInt(Row("連番"))) < 0 Then
                MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>A text as an SQL parameter value: trimmed, with Nothing or DBNull as "".</summary>
    Private Function SqlStr(ByVal Text As Object) As String
        Return Trim(Text & "")
    End Function

    ''' <summary>
    ''' Looks the item up: name, 管理区分 into TextBox6.Tag (0 locks the lot empty), the master's 払出単価 while
    ''' adding on the silent check, and the fixed shelf when 棚番区分 = 1. Returns False only for an unknown code.
    ''' </summary>
    Private Function HinCheck(ByVal Check As Boolean) As Boolean
        ' A blank code clears the name and passes, and leaves the lot lock as it was. BtnFnc01
        ' rejects a blank item separately.
        If Trim(TextBox6.Text) = "" Then
            TextBox7.Text = ""
            Return True
        End If
        CDbCtrl = New ClassDbCtrl
        Dim TbRec As Collection = CDbCtrl.SelectDbByCmdArray("SELECT 物品名, 払出単価, 管理区分, 棚番コード FROM 物品マスタ WHERE 物品コード = ?", SqlStr(TextBox6.Text))
        ' With Check False (LostFocus, Enter, search result) an unknown code only clears the name.
        If TbRec.Count = 0 Then
            If Check = True Then
                MsgBox("物品CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                TextBox6.SelectAll()
                TextBox6.Focus()
            End If
            TextBox7.Text = ""
            Return False
        End If
        TextBox7.Text = TbRec.Item(1).Item("物品名")
        TextBox6.Tag = TbRec.Item(1).Item("管理区分")
        ' The master price fills in only while adding on a silent check. If the user types 120 and
        ' presses 登録, HinCheck(True) keeps 120. Leaving the item field again restores the master
        ' price.
        If TableLayoutPanel7.Tag = 1 And Check = False Then
            TextBox12.Text = TbRec.Item(1).Item("払出単価")
        End If
        ' With a fixed location the shelf is overwritten every time, and LocCheck fills in its
        ' name.
        If LocMode = 1 Then
            TextBox9.Text = TbRec.Item(1).Item("棚番コード")
            Call LocCheck(False)
        End If
        ' A 管理区分 of 0 locks the lot empty and removes it from Enter and Tab navigation.
        TextBox8.ReadOnly = (TextBox6.Tag = 0)
        TextBox8.TabStop = Not TextBox8.ReadOnly
        If TextBox8.ReadOnly Then
            TextBox8.Text = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' TokCheck, SyaCheck and LocCheck differ only in the boxes, message caption, table and columns
    ''' they pass to NameCheck.
    ''' </summary>
    Private Function TokCheck(ByVal Check As Boolean) As Boolean
        Return NameCheck(Check, TextBox2, TextBox3, "出荷先", "出荷先マスタ", "出荷先コード", "出荷先名")
    End Function

    Private Function SyaCheck(ByVal Check As Boolean) As Boolean
        Return NameCheck(Check, TextBox4, TextBox5, "担当者", "担当者マスタ", "担当者コード", "担当者名")
    End Function

    Private Function LocCheck(ByVal Check As Boolean) As Boolean
        Return NameCheck(Check, TextBox9, TextBox10, "棚番", "棚番マスタ", "棚番コード", "棚番名")
    End Function

    ''' <summary>
    ''' Shows the master name of a code. A blank code is valid and clears the name; an unknown code
    ''' clears it and returns False, with a message when Check is True.
    ''' </summary>
    Private Function NameCheck(ByVal Check As Boolean, ByVal CodeBox As TextBox, ByVal NameBox As TextBox, ByVal Caption As String, ByVal Table As String, ByVal CodeCol As String, ByVal NameCol As String) As Boolean
        ' The name is cleared first so a blank or unknown code never leaves an old name showing.
        NameBox.Text = ""
        If Trim(CodeBox.Text) = "" Then
            Return True
        End If
        CDbCtrl = New ClassDbCtrl
        ' The table and column names come from the three wrappers' fixed texts. Only the typed
        ' code is passed as a parameter.
        Dim TbRec As Collection = CDbCtrl.SelectDbByCmdArray("SELECT " & NameCol & " FROM " & Table & " WHERE " & CodeCol & " = ?", SqlStr(CodeBox.Text))
        If TbRec.Count = 0 Then
            If Check = True Then
                MsgBox(Caption & "CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                CodeBox.SelectAll()
                CodeBox.Focus()
            End If
            Return False
        End If
        ' Appending "" turns a DBNull name into an empty text.
        NameBox.Text = TbRec.Item(1).Item(NameCol) & ""
        Return True
    End Function

End Class
