Option Explicit On

''' <summary>
''' 出庫処理. Lines are staged in Temp出庫登録 (端末番号 = gTerminalNo, 連番), one per shelf and lot, and 更新
''' posts them into 実績データ (処理モード 2), 在庫マスタ, 物品マスタ.在庫数 and the matching 出荷データ plans.
''' TableLayoutPanel7.Tag holds the entry mode: 0 idle, 1 adding, 2 correcting the current row.
''' </summary>
Public Class FrmPro05

    ''' <summary>
    ''' Staging reads and writes, item and master lookups, and the 設定データ read all use CDbCtrl.
    ''' DataRead, HinCheck and NameCheck replace it with a new instance each time they run.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' DataUpdate uses CDbPost for the posting writes and replaces it with a new instance at the
    ''' start of every 更新.
    ''' </summary>
    Dim CDbPost As ClassDbCtrl = Nothing
    ''' <summary>
    ''' GridDT holds the result of the last DataRead and is bound to the grid. Nothing means no read
    ''' has succeeded since DispClear, and the grid buttons refuse to run in that state.
    ''' </summary>
    Dim GridDT As DataTable
    ''' <summary>
    ''' GridIndexMax is the last 連番 handed out by LineAdd. Only TempTableClear resets it to 0, so a
    ''' deleted line's 連番 is never reused while the screen stays open.
    ''' </summary>
    Dim GridIndexMax As Integer = 0
    ''' <summary>設定データ.在庫数扱い (1 マイナス在庫なし) and 棚番区分 (1 固定ロケーション), read on Shown.</summary>
    Dim ZaiMode As Integer = 0
    Dim LocMode As Integer = 0

    ''' <summary>
    ''' Both controllers exist before Shown runs its first query through CDbCtrl.
    ''' </summary>
    Private Sub FrmPro05_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CDbCtrl = New ClassDbCtrl
        CDbPost = New ClassDbCtrl
    End Sub

    Private Sub FrmPro05_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The settings come from the first row returned for システムキー 0, and every input mode below
        ' is read from it.
        Dim SetRec As Collection = CDbCtrl.SelectDbByCmdArray("SELECT * FROM 設定データ WHERE システムキー = 0").Item(1)
        ZaiMode = Integer.Parse(SetRec.Item("在庫数扱い"))
        LocMode = Integer.Parse(SetRec.Item("棚番区分"))
        ' DispClear reads this flag. It has to be set here because TempTableClear at the end of
        ' Shown already calls DispClear.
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
        If Integer.Parse(SetRec.Item("出庫理由入力扱い")) = 0 Then
            TextBox13.TabStop = False
            TextBox13.ReadOnly = True
        End If
        ' A fixed location comes from 物品マスタ.棚番コード (HinCheck) and cannot be typed.
        If LocMode = 1 Then
            TextBox9.TabStop = False
            TextBox9.ReadOnly = True
            Button4.Enabled = False
        End If
        ' Height 50 is set while the grid is undocked, and then the grid fills its cell again.
        DataGridView1.RowHeadersWidth = 24
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill
        If gMaxSize = 1 Then
            WindowState = FormWindowState.Maximized
        End If
        ' The order matters. TempTableClear drops this terminal's leftover staged lines, clears
        ' the fields and binds the empty grid. DataEnd sets the idle bar, and 追加 then opens the
        ' first line so entry can start at once.
        Call TempTableClear()
        Call DataEnd()
        Call BtnFnc03_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The close is only cancelled or allowed here. The staged lines are removed in the step after
    ''' the prompt.
    ''' </summary>
    Private Sub FrmPro05_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while adding or correcting; 中止 must end entry first.
        If TableLayoutPanel7.Enabled = True Then
            e.Cancel = True
            Exit Sub
        End If
        ' Staged lines that were never posted are lost on close, because TempTableClear below
        ' deletes them.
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

    Private Sub FrmPro05_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Enter moves focus from any control, and Shift+Enter moves backwards.
        Dim shiftFlg As Boolean = Not (e.Modifiers = Keys.Shift)
        Select Case e.KeyCode
            Case Keys.Enter
                ' The item is looked up before focus moves, so a lot it locks is skipped.
                If ActiveControl Is TextBox6 Then
                    Call HinCheck(False)
                End If
                ' The tabStopOnly argument is True, so the read-only boxes that Shown and HinCheck
                ' set with TabStop False are skipped. The wrap argument is True, so focus cycles
                ' around the form.
                Me.SelectNextControl(ActiveControl, shiftFlg, True, True, True)
                DataGridView1.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' All four LostFocus handlers run their check with Check False: the name box is filled or
    ''' cleared, and no message is shown.
    ''' </summary>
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
    ''' TextBox12 uses this handler too, so the quantity and the unit price share one key filter.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress, TextBox12.KeyPress
        '半角数字・「-」・「.」以外は入力を許可しない
        If (e.KeyChar >= " "c And e.KeyChar < "-"c) Or (e.KeyChar > "9"c) Or (e.KeyChar = "/"c) Then
            Beep()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An empty HinCode means the search dialog closed without a pick, so the typed code stays as
    ''' it was. The same pattern applies to the three buttons below.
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
    ''' 登録. A correction rewrites the current line. A new line takes its stock through FrmWin05 (one
    ''' line per picked shelf and lot); when the stock does not cover the quantity, マイナス在庫なし refuses
    ''' it and マイナス在庫あり stages it whole on the typed shelf and lot.
    ''' </summary>
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        ' Boxes and Names are parallel arrays. The first box that fails chkMaxLength is named in
        ' the message, selected and focused, and the check stops there.
        Dim Boxes() As TextBox = {TextBox1, TextBox2, TextBox4, TextBox6, TextBox9, TextBox8, TextBox11, TextBox12, TextBox13}
        Dim Names() As String = {"出荷番号", "出荷先CD", "担当者CD", "物品CD", "棚番CD", "LotNo.", "出庫数", "払出単価", "出庫理由"}
        For ix As Integer = 0 To Boxes.Length - 1
            If chkMaxLength(Boxes(ix)) = False Then
                MsgBox(Names(ix) & "の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
                Boxes(ix).SelectAll()
                Boxes(ix).Focus()
                Exit Sub
            End If
        Next
        ' The item code is the only code that must be present, because NameCheck accepts a blank
        ' 出荷先, 担当者 or 棚番 code.
        If Trim(TextBox6.Text) = "" Then
            MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.Focus()
            Exit Sub
        End If
        ' OrElse stops at the first unknown code, so only one message appears and only one box
        ' takes focus. HinCheck(True) also refreshes the lot lock and, under 棚番区分 1, the fixed
        ' shelf, but it does not overwrite the typed 払出単価.
        If HinCheck(True) = False OrElse TokCheck(True) = False OrElse SyaCheck(True) = False OrElse LocCheck(True) = False Then
            Exit Sub
        End If
        ' A blank quantity becomes "0", which then fails the range check below. A blank box
        ' therefore gets the "出庫数の値が不正です" message, not a parse error.
        If Trim(TextBox11.Text) = "" Then
            TextBox11.Text = "0"
        End If
        ' TryParse rejects text such as "1.5", "-" or "1-2" before any Parse runs, because OrElse
        ' short-circuits. The accepted range is 1 to 999999.
        If Integer.TryParse(Trim(TextBox11.Text), 1) = False OrElse Integer.Parse(Trim(TextBox11.Text)) < 1 Or Integer.Parse(Trim(TextBox11.Text)) > 999999 Then
            MsgBox("出庫数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If
        ' A blank price is accepted as 0.00. The allowed range below is 0 to 99999999.99.
        If Trim(TextBox12.Text) = "" Then
            TextBox12.Text = "0.00"
        End If
        If Double.TryParse(Trim(TextBox12.Text), 1) = False OrElse Not (Double.Parse(Trim(TextBox12.Text)) >= 0 And Double.Parse(Trim(TextBox12.Text)) <= 99999999.99) Then
            MsgBox("払出単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox12.SelectAll()
            TextBox12.Focus()
            Exit Sub
        End If
        Dim Suu As Integer = Integer.Parse(Trim(TextBox11.Text))
        ' Seq stays 0 while adding. LineAdd starts 連番 at 1, so excluding 0 excludes nothing.
        Dim Seq As Integer = 0
        If TableLayoutPanel7.Tag = 2 Then
            Seq = CInt(DataGridView1.CurrentRow.Cells(0).Value)
        End If
        ' A blank shelf or lot widens the count. With both blank, Nokori covers the item's stock
        ' on every shelf and lot.
        Dim Nokori As Integer = ZaiSuuGet(Trim(TextBox9.Text), Trim(TextBox8.Text), Seq)
        ' Under マイナス在庫あり (ZaiMode other than 1) the shortage is let through here and handled by
        ' Direct below.
        If ZaiMode = 1 And Suu > Nokori Then
            MsgBox("在庫数が不足しています。（マイナス在庫なし）" & vbCrLf & vbCrLf & "在庫数 : " & Nokori.ToString, MsgBoxStyle.Exclamation, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If
        ' A corrected line, or one the stock does not cover, stays on the typed shelf and lot.
        Dim Direct As Boolean = (TableLayoutPanel7.Tag = 2 Or Suu > Nokori)
        ' A direct line has no picking dialog to supply a shelf, so the shelf must be typed.
        If Direct And Trim(TextBox9.Text) = "" Then
            MsgBox("棚番CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox9.Focus()
            Exit Sub
        End If
        ' The lot is required only when HinCheck left TextBox8 editable, that is, when 管理区分 is not
        ' 0.
        If Direct And TextBox8.ReadOnly = False And Trim(TextBox8.Text) = "" Then
            MsgBox("LotNo.が未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox8.Focus()
            Exit Sub
        End If
        If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            TextBox6.Focus()
            Exit Sub
        End If
        ' The date is stored as yyyy/MM/dd text. DataUpdate later writes it as 処理日付 and matches it
        ' against 出荷データ.出荷日付.
        Dim SyoDate As String = Format(DateTimePicker2.Value, "yyyy/MM/dd")
        If TableLayoutPanel7.Tag = 2 Then
            ' The correction rewrites every field of the line but keeps its 連番, so the line keeps
            ' its place in the grid order.
            Dim sSql As String = "UPDATE Temp出庫登録 SET 出庫日付 = ?, 出荷番号 = ?, 出荷先コード = ?, 担当者コード = ?, 物品コード = ?" _
                & ", 棚番コード = ?, ロット番号 = ?, 出庫数 = ?, 払出単価 = ?, 出庫理由 = ? WHERE 端末番号 = ? AND 連番 = ?"
            If CDbCtrl.QueryDbByCmdExecute(sSql, SyoDate, SqlStr(TextBox1.Text), SqlStr(TextBox2.Text), SqlStr(TextBox4.Text), SqlStr(TextBox6.Text),
                    SqlStr(TextBox9.Text), SqlStr(TextBox8.Text), Suu, Double.Parse(Trim(TextBox12.Text)), SqlStr(TextBox13.Text), gTerminalNo, Seq) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
            ' A correction ends entry and returns to idle. A new line instead opens the next line
            ' through DataIns.
            Call DataRead()
            Call DataEnd()
            Exit Sub
        End If
        If Direct Then
            ' The whole quantity is staged on the typed shelf and lot even when it exceeds stock,
            ' so posting can take 在庫マスタ below zero there.
            If LineAdd(SyoDate, TextBox1.Text, TextBox2.Text, TextBox4.Text, TextBox6.Text, TextBox9.Text, TextBox8.Text, Suu, TextBox12.Text, TextBox13.Text) = False Then
                Exit Sub
            End If
        Else
            ' 出庫在庫指定: × leaves FrmWin05's old picks in cSelectListZai, so the list is emptied first.
            cSelectListZai = New Collection
            ' The dialog receives the item, the destination, the typed shelf and the quantity. It
            ' returns its picks in cSelectListZai as records holding 棚番コード, ロット番号 and 出庫数.
            Dim fWin05 As New FrmWin05
            fWin05.HinCode = Trim(TextBox6.Text)
            fWin05.HinName = TextBox7.Text
            fWin05.TokCode = Trim(TextBox2.Text)
            fWin05.TokName = TextBox3.Text
            fWin05.LocCode = Trim(TextBox9.Text)
            fWin05.SyuSuu = Suu.ToString
            fWin05.AutoMode = 1
            fWin05.ShowDialog()
            fWin05.Dispose()
            ' No picks means the dialog was closed without allocating, so nothing is staged and
            ' entry stays on the quantity.
            If cSelectListZai.Count = 0 Then
                TextBox11.Focus()
                Exit Sub
            End If
            ' Each pick becomes its own line with its own shelf, lot and quantity, and the lot
            ' typed in TextBox8 is not used. The first failed insert stops the loop, and lines
            ' already staged stay in the table.
            For Each Zai As Collection In cSelectListZai
                If LineAdd(SyoDate, TextBox1.Text, TextBox2.Text, TextBox4.Text, TextBox6.Text, Zai.Item("棚番コード"), Zai.Item("ロット番号"), Zai.Item("出庫数"), TextBox12.Text, TextBox13.Text) = False Then
                    Exit For
                End If
            Next
        End If
        ' The grid is reread and a fresh line is opened. DataIns keeps the date, 出荷番号, 出荷先 and 担当者
        ' for the next entry.
        Call DataRead()
        Call DataIns()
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
        ' DataUpd loads the current grid row into the boxes and enters correcting mode.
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
        ' The 連番 comes from hidden column 0 of the current row, so only that one staged line is
        ' removed.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp出庫登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, CInt(DataGridView1.CurrentRow.Cells(0).Value)) < 0 Then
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
        ' TempTableClear also clears the header fields, resets GridIndexMax and rebinds the empty
        ' grid.
        Call TempTableClear()
    End Sub

    ''' <summary>
    ''' 出荷取込: the plans picked in FrmWin04 are allocated one by one through FrmWin05 and staged with
    ''' 出庫日付 = 出荷日付, since FrmWin04 nets staged lines by that date, item and destination.
    ''' </summary>
    Private Sub BtnFnc07_Click(sender As Object, e As EventArgs) Handles BtnFnc07.Click
        ' The list is reset before the dialog, so a cancelled FrmWin04 leaves it empty and the
        ' loop below does nothing.
        cSelectListSyu = New Collection
        Dim fWin04 As New FrmWin04
        fWin04.DispMode = 0
        fWin04.ShowDialog()
        fWin04.Dispose()
        ' The picked plans are kept in SyuList, because cSelectListZai is replaced for each plan.
        ' This stops the picks of one plan from carrying over into the next.
        Dim SyuList As Collection = cSelectListSyu
        For Each Syu As Collection In SyuList
            cSelectListZai = New Collection
            Dim fWin05 As New FrmWin05
            fWin05.HinCode = Trim(Syu.Item("物品コード"))
            fWin05.HinName = Syu.Item("物品名") & ""
            fWin05.TokCode = Syu.Item("出荷先コード") & ""
            fWin05.TokName = Syu.Item("出荷先名") & ""
            ' Under 棚番区分 1 the item's fixed shelf is passed to the dialog. Otherwise no shelf is
            ' set here.
            If LocMode = 1 Then
                fWin05.LocCode = HinLocGet(fWin05.HinCode)
            End If
            fWin05.SyuSuu = Syu.Item("出庫数").ToString
            fWin05.AutoMode = 0
            fWin05.ShowDialog()
            For Each Zai As Collection In cSelectListZai
                ' Each pick is staged with the plan's date, 出荷番号, 出荷先, 担当者 and 払出単価, and with a
                ' blank 出庫理由. The failure exit leaves only this plan's loop, and the next plan
                ' still opens its dialog.
                If LineAdd(Syu.Item("出荷日付"), Syu.Item("出荷番号") & "", Syu.Item("出荷先コード") & "", Syu.Item("担当者コード") & "", fWin05.HinCode, Zai.Item("棚番コード"), Zai.Item("ロット番号"), Zai.Item("出庫数"), Syu.Item("払出単価") & "", "") = False Then
                    Exit For
                End If
            Next
            ' The dialog is disposed only after the loop, because the loop reads fWin05.HinCode.
            fWin05.Dispose()
        Next
        ' The grid is reread once, after all plans have been handled.
        Call DataRead()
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
        ' Each line adds one 実績データ row.
        If CheckDemoLimit("実績データ", DataGridView1.RowCount) = False Then
            Exit Sub
        End If
        If MsgBox("更新します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            DataGridView1.Focus()
            Exit Sub
        End If
        ' On failure, the lines posted before the error have already been written and removed from
        ' staging. The DataRead below shows only the lines that remain.
        If DataUpdate() = False Then
            MsgBox("データ更新中にエラーが発生しました。", MsgBoxStyle.Critical, "異常")
        ElseIf gSykLabelSuu > 0 And gLabelSelect <> 0 Then
            ' Labels per [LABEL] SYK-SUU start at CCoPrint, which the trial edition refuses with its message.
            If MsgBox("ラベルを発行します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") = MsgBoxResult.Yes Then
                ' The label printer name comes from [LABEL] PRINTER in Zaiko10.Ini under the
                ' application path.
                Call New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1).iPrintStart(0, getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER"), "", "CoReports Document")
            End If
        End If
        ' DispClear clears the header fields and GridDT, and DataRead then rebinds the grid to
        ' whatever is still staged.
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click
        '"印刷"
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("印刷できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        Dim fSub05 As New FrmSub05
        fSub05.DispMode = 0
        fSub05.ShowDialog()
        ' PrintMode 0 means the options were cancelled. The chosen print (PrintMode, SortMode, BarMode,
        ' ListMode) starts at CCoPrint, which the trial edition refuses with its message.
        If fSub05.PrintMode <> 0 Then
            Call New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1).iPrintStart(0, "", "", "CoReports Document")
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
    ''' DispClear resets every field and disables the entry panel, but it leaves the button captions
    ''' and TableLayoutPanel7.Tag unchanged.
    ''' </summary>
    Private Sub DispClear()
        If GridDT IsNot Nothing Then
            GridDT = Nothing
            DataGridView1.DataSource = Nothing
        End If
        For Each Box As TextBox In New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox13}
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
        ' Only the item-level boxes are cleared. The quantity defaults to 1 and the price to 0.00,
        ' until a silent HinCheck in adding mode copies the master's 払出単価.
        For Each Box As TextBox In New TextBox() {TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox13}
            Box.Text = ""
        Next
        TextBox11.Text = "1"
        TextBox12.Text = "0.00"
        ' Mode 1 has to be set before any item lookup, because HinCheck fills the price only when
        ' Tag = 1.
        Call BtnSet(1)
        DateTimePicker2.Focus()
    End Sub

    Private Sub DataUpd()
        ' The box order follows grid columns 2 to 14. For example, ix 0 takes Cells(2) 出荷番号, ix 7
        ' (TextBox8) takes Cells(9) ロット番号, and ix 12 (TextBox13) takes Cells(14) 出庫理由.
        Dim Boxes() As TextBox = {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13}
        DateTimePicker2.Value = CDate(DataGridView1.CurrentRow.Cells(1).Value)
        For ix As Integer = 0 To Boxes.Length - 1
            Boxes(ix).Text = DataGridView1.CurrentRow.Cells(ix + 2).Value & ""
        Next
        ' BtnSet(2) has to come before HinCheck, so that Tag = 2 keeps the staged price instead of
        ' the master's. HinCheck then reapplies the lot lock and, under 棚番区分 1, replaces the shelf
        ' with the fixed one.
        Call BtnSet(2)
        Call HinCheck(False)
        DateTimePicker2.Focus()
    End Sub

    Private Sub DataEnd()
        ' The idle bar re-enables the grid so that a row can be picked for 訂正 or 削除.
        Call BtnSet(0)
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Sets the button bar and the entry panel for Mode 0 idle, 1 adding or 2 correcting.
    ''' </summary>
    Private Sub BtnSet(ByVal Mode As Integer)
        Dim Idle As Boolean = (Mode = 0)
        ' Modes 1 and 2 share the entry captions. A button with an empty caption is disabled, so
        ' only 登録, 取消 and 中止 work during entry, and buttons 1 and 2 are dead while idle.
        Dim Caps() As String = If(Idle, New String() {"", "", "追加", "訂正", "削除", "全削除", "出荷取込", "更新", "印刷", "閉じる"}, New String() {"登録", "取消", "", "", "", "", "", "", "", "中止"})
        Dim Btns() As Button = {BtnFnc01, BtnFnc02, BtnFnc03, BtnFnc04, BtnFnc05, BtnFnc06, BtnFnc07, BtnFnc08, BtnFnc09, BtnFnc10}
        For ix As Integer = 0 To 9
            Btns(ix).Text = Caps(ix)
            Btns(ix).Enabled = (Caps(ix) <> "")
        Next
        ' The grid is disabled while entering, so the current row cannot change under a correction.
        DataGridView1.Enabled = Idle
        ' BtnFnc01, BtnFnc02 and HinCheck read this Tag as the entry mode.
        TableLayoutPanel7.Tag = Mode
        ' FormClosing and BtnFnc10 treat an enabled panel as being in entry.
        TableLayoutPanel7.Enabled = Not Idle
    End Sub

    Private Sub TempTableClear()
        ' Only this terminal's lines are deleted, so other terminals' staging stays untouched. On
        ' failure the counter and the fields are left as they were.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp出庫登録 WHERE 端末番号 = ?", gTerminalNo) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        GridIndexMax = 0
        Call DispClear()
        Call DataRead()
    End Sub

    Private Sub DataRead()
        CDbCtrl = New ClassDbCtrl
        ' The column order fixes every Cells(n) index on this screen (DataUpd reads 1 to 14 in the order of its boxes).
        GridDT = CDbCtrl.SelectDbByCmdTable("SELECT A.連番, A.出庫日付, A.出荷番号, A.出荷先コード, C.出荷先名, A.担当者コード, D.担当者名, A.物品コード, B.物品名, A.ロット番号, A.棚番コード, E.棚番名, A.出庫数, A.払出単価, A.出庫理由 FROM Temp出庫登録 A" _
            & " LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 出荷先マスタ C ON (A.出荷先コード = C.出荷先コード)" _
            & " LEFT OUTER JOIN 担当者マスタ D ON (A.担当者コード = D.担当者コード) LEFT OUTER JOIN 棚番マスタ E ON (A.棚番コード = E.棚番コード)" _
            & " WHERE A.端末番号 = ? ORDER BY A.連番", gTerminalNo)
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        DataGridView1.DataSource = GridDT
        ' Column 0 (連番) is hidden but still read as Cells(0) by 登録, 訂正 and 削除.
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "出庫日　"
        DataGridView1.Columns(3).HeaderText = "出荷先CD　"
        DataGridView1.Columns(5).HeaderText = "担当者CD　"
        DataGridView1.Columns(7).HeaderText = "物品CD　"
        DataGridView1.Columns(9).HeaderText = "LotNo.　"
        DataGridView1.Columns(10).HeaderText = "棚番CD　"
        ' Columns 12 and 13 are the quantity and the unit price.
        DataGridView1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        For ix As Integer = 0 To DataGridView1.ColumnCount - 1
            ' With sorting disabled, the grid stays in the 連番 order given by ORDER BY.
            DataGridView1.Columns(ix).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(ix).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        ' The newest line becomes current. Cells(1) is used because a hidden cell cannot be made
        ' current.
        If DataGridView1.RowCount > 0 Then
            DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1)
        End If
    End Sub

    ''' <summary>
    ''' Stages one line in Temp出庫登録 under the next 連番.
    ''' </summary>
    Private Function LineAdd(SyoDate As String, SyuNo As String, TokCD As String, SyaCD As String, HinCD As String, LocCD As String, LotNo As String, Suu As Integer, Tanka As String, Riyu As String) As Boolean
        ' The number is taken before the insert, so a failed insert still uses it up. 連番 values
        ' are only ordered and matched, so gaps are harmless.
        GridIndexMax += 1
        Dim sSql As String = "INSERT INTO Temp出庫登録 (端末番号, 連番, 出庫日付, 出荷番号, 物品コード, 棚番コード, ロット番号, 出庫数, 払出単価, 出荷先コード, 担当者コード, 出庫理由, Excel取込) VALUES( " _
            & "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, '' )"
        ' The parameters follow the column list, with 出荷先 and 担当者 after the price. Val reads the
        ' leading number of the price text, so "" becomes 0 and "12.5" stays 12.5.
        If CDbCtrl.QueryDbByCmdExecute(sSql, gTerminalNo, GridIndexMax, SqlStr(SyoDate), SqlStr(SyuNo), SqlStr(HinCD), SqlStr(LocCD),
                SqlStr(LotNo), Suu, Val(Tanka), SqlStr(TokCD), SqlStr(SyaCD), SqlStr(Riyu)) < 0 Then
            MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Stock of the item typed (on the shelf and lot when given) less what this terminal has staged,
    ''' leaving out line Seq.
    ''' </summary>
    Private Function ZaiSuuGet(ByVal LocCD As String, ByVal LotNo As String, ByVal Seq As Integer) As Integer
        ' The item code is read from TextBox6, not passed in, so the check always concerns the
        ' item on screen.
        Dim sWhere As String = "物品コード = ?"
        ' sWhere appears in both subqueries, so WhereV is supplied twice around the terminal and
        ' Seq. Example: shelf A1 and a blank lot give the parameters item, A1, terminal, Seq,
        ' item, A1.
        Dim WhereV As New List(Of Object) From {SqlStr(TextBox6.Text)}
        If LocCD <> "" Then
            sWhere = sWhere & " AND 棚番コード = ?"
            WhereV.Add(SqlStr(LocCD))
        End If
        If LotNo <> "" Then
            sWhere = sWhere & " AND ロット番号 = ?"
            WhereV.Add(SqlStr(LotNo))
        End If
        ' IFNULL makes missing stock or staging rows count as 0. Example: 10 in stock on A1 and 4
        ' already staged there by other lines gives 残数 6, and over-staging can make 残数 negative.
        Dim TbRec As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT (SELECT IFNULL(SUM(在庫数), 0) FROM 在庫マスタ WHERE " & sWhere & ") - (SELECT IFNULL(SUM(出庫数), 0) FROM Temp出庫登録 WHERE 端末番号 = ? AND 連番 <> ? AND " & sWhere & ") 残数",
            WhereV.Concat(New Object() {gTerminalNo, Seq}).Concat(WhereV).ToArray())
        Return CInt(TbRec.Item(1).Item("残数"))
    End Function

    ''' <summary>
    ''' Posts every staged line: 実績データ 処理モード 2, 在庫マスタ less the quantity (a missing row is opened
    ''' below zero), 物品マスタ.在庫数 as the sum of 在庫マスタ, and the plan of that date, item, destination
    ''' (and lot, where the plan has one) lowered and deleted at 0. Stops at the first failed write.
    ''' </summary>
    Private Function DataUpdate() As Boolean
        ' Seq numbers the 実績順序 from 1 within one 更新. Every row shares the same sNow, split into
        ' date (the first 10 characters) and time (from index 11).
        Dim Seq As Integer = 0
        Dim sNow As String = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")
        CDbPost = New ClassDbCtrl
        ' Rows are posted in 連番 order, the order in which DataRead loaded them.
        For Each Row As DataRow In GridDT.Rows
            Dim SyoDate As String = SqlStr(Row("出庫日付"))
            Dim HinCD As String = SqlStr(Row("物品コード"))
            Dim LocCD As String = SqlStr(Row("棚番コード"))
            Dim LotNo As String = SqlStr(Row("ロット番号"))
            Dim TokCD As String = SqlStr(Row("出荷先コード"))
            Dim Suu As Integer = CInt(Row("出庫数"))
            Seq += 1
            Dim sSql As String = "INSERT INTO 実績データ (実績日付, 実績時刻, 実績日時, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号, 担当者コード, 仕入先コード, 出荷先コード, 受入単価, 払出単価, 入庫数, 出庫数, 返却数, 入庫回数, 出庫回数, 返却回数, 出庫理由, 発注番号, 出荷番号, 備考) VALUES( " _
                & "?, ?, ?, ?, ?, ?, 2, ?, ?, ?, ?, '', ?, 0, ?, 0, ?, 0, 0, 1, 0, ?, '', ?, '' )"
            If CDbPost.QueryDbByCmdExecute(sSql, sNow.Substring(0, 10), sNow.Substring(11), sNow, Seq, gTerminalNo, SyoDate, HinCD, LocCD, LotNo,
                    SqlStr(Row("担当者コード")), TokCD, Val(Row("払出単価") & ""), Suu, SqlStr(Row("出庫理由")), SqlStr(Row("出荷番号"))) < 0 Then
                MsgBox("実績データ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Return False
            End If
            Dim sKey As String = " WHERE 物品コード = ? AND 棚番コード = ? AND ロット番号 = ?"
            ' The update returns the number of affected rows. 0 means there is no stock row for
            ' this item, shelf and lot, and the insert below opens one.
            Dim Cnt As Integer = CDbPost.QueryDbByCmdExecute("UPDATE 在庫マスタ SET 在庫数 = 在庫数 - ?, 出庫日付 = ?" & sKey, Suu, SyoDate, HinCD, LocCD, LotNo)
            If Cnt = 0 Then
                ' The new row takes 受入単価 from 物品マスタ and starts at minus the quantity. Example: 出庫数
                ' 5 with no existing row leaves 在庫数 at -5.
                Cnt = CDbPost.QueryDbByCmdExecute("INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 仕入先コード, 受入単価, 在庫数, 登録日付, 入庫日付, 出庫日付, 返却日付) SELECT 物品コード, ?, ?, '', 受入単価, -?, ?, '', ?, '' FROM 物品マスタ WHERE 物品コード = ?",
                    LocCD, LotNo, Suu, sNow.Substring(0, 10), SyoDate, HinCD)
            End If
            If Cnt < 0 Then
                MsgBox("在庫マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Return False
            End If
            ' The item total is recomputed from every stock row of the item, not adjusted by the
            ' quantity, so it follows both the update and the insert above.
            If CDbPost.QueryDbByCmdExecute("UPDATE 物品マスタ SET 在庫数 = (SELECT IFNULL(SUM(在庫数), 0) FROM 在庫マスタ WHERE 物品コード = ?), 更新日付 = ?, 更新時刻 = ?, 更新日時 = ? WHERE 物品コード = ?",
                    HinCD, sNow.Substring(0, 10), sNow.Substring(11), sNow, HinCD) < 0 Then
                MsgBox("物品マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Return False
            End If
            ' The plan this line fulfils: otherwise it stays red on the menu and in 商品出納帳's 予定.
            sKey = " WHERE 出荷日付 = ? AND 物品コード = ? AND 出荷先コード = ? AND (ロット番号 = '' OR ロット番号 = ?)"
            ' Or evaluates both statements, so the delete of plans at 0 or below runs together
            ' with the decrement.
            If CDbPost.QueryDbByCmdExecute("UPDATE 出荷データ SET 出庫数 = 出庫数 - ?" & sKey, Suu, SyoDate, HinCD, TokCD, LotNo) < 0 _
            Or CDbPost.QueryDbByCmdExecute("DELETE FROM 出荷データ" & sKey & " AND 出庫数 <= 0", SyoDate, HinCD, TokCD, LotNo) < 0 Then
                MsgBox("出荷データ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Return False
            End If
            ' The staged line is removed only after all its writes succeed, so an error leaves
            ' that line and every later line staged.
            If CDbPost.QueryDbByCmdExecute("DELETE FROM Temp出庫登録 WHERE 端末番号 = ? AND 連番 = ?", gTerminalNo, CInt(Row("連番"))) < 0 Then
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
    ''' Returns the item's fixed 棚番コード, or "" for an unknown item or an empty column.
    ''' </summary>
    Private Function HinLocGet(ByVal HinCode As String) As String
        Dim TbRec As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT 棚番コード FROM 物品マスタ WHERE 物品コード = ?", SqlStr(HinCode))
        If TbRec.Count = 0 Then
            Return ""
        End If
        Return TbRec.Item(1).Item("棚番コード") & ""
    End Function

    ''' <summary>
    ''' Looks the item up: name, 管理区分 into TextBox6.Tag (0 locks the lot empty), the master's 払出単価 while
    ''' adding on the silent check, and the fixed shelf when 棚番区分 = 1. Returns False only for an unknown code.
    ''' </summary>
    Private Function HinCheck(ByVal Check As Boolean) As Boolean
        ' A blank item is valid here and leaves the lot lock as it was. 登録 rejects a blank item
        ' separately.
        If Trim(TextBox6.Text) = "" Then
            TextBox7.Text = ""
            Return True
        End If
        CDbCtrl = New ClassDbCtrl
        Dim TbRec As Collection = CDbCtrl.SelectDbByCmdArray("SELECT 物品名, 払出単価, 管理区分, 棚番コード FROM 物品マスタ WHERE 物品コード = ?", SqlStr(TextBox6.Text))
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
        ' The master price is copied only when adding with the silent check. Re-entering the item
        ' on LostFocus overwrites a typed price, but 登録's HinCheck(True) keeps it.
        If TableLayoutPanel7.Tag = 1 And Check = False Then
            TextBox12.Text = TbRec.Item(1).Item("払出単価")
        End If
        If LocMode = 1 Then
            TextBox9.Text = TbRec.Item(1).Item("棚番コード")
            ' LocCheck fills the shelf name for the fixed shelf, or clears it when that shelf is
            ' unknown.
            Call LocCheck(False)
        End If
        ' With TabStop following ReadOnly, Enter navigation skips a locked lot box, and clearing
        ' it keeps a stale lot from being staged.
        TextBox8.ReadOnly = (TextBox6.Tag = 0)
        TextBox8.TabStop = Not TextBox8.ReadOnly
        If TextBox8.ReadOnly Then
            TextBox8.Text = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' The Caption argument builds the message, for example "出荷先CDはマスタに未登録です。".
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
        ' The name is cleared first, so neither a blank nor an unknown code leaves the previous
        ' name showing.
        NameBox.Text = ""
        If Trim(CodeBox.Text) = "" Then
            Return True
        End If
        CDbCtrl = New ClassDbCtrl
        ' The table and column names come only from the fixed arguments of the three wrappers,
        ' while the code itself is passed as a parameter.
        Dim TbRec As Collection = CDbCtrl.SelectDbByCmdArray("SELECT " & NameCol & " FROM " & Table & " WHERE " & CodeCol & " = ?", SqlStr(CodeBox.Text))
        If TbRec.Count = 0 Then
            If Check = True Then
                MsgBox(Caption & "CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                CodeBox.SelectAll()
                CodeBox.Focus()
            End If
            Return False
        End If
        NameBox.Text = TbRec.Item(1).Item(NameCol) & ""
        Return True
    End Function

End Class
