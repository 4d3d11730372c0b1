' Maintains a per-terminal work list of label entries in Temp発行登録: rows are added or corrected by
' hand, deleted, or imported from Excel or CSV, and labels are printed for the valid ones. The
' grid and the entry boxes both bind to the one DataTable that DataRead builds, so moving the
' grid's current row decides what the boxes show, and every change to the table is followed by
' DataRead. TableLayoutPanel7.Tag holds the mode: 0 browsing, 1 adding an unsaved placeholder row
' from DataIns, 2 correcting through DataUpd. DataEnd returns to browsing, and the function
' buttons are relabelled and enabled for each mode. Printed rows are deleted from the work table,
' and the terminal's rows are cleared when the form opens and again when it closes.
Option Explicit On

Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' TableLayoutPanel7.Enabled being True means an add or a correction is in progress. That blocks
''' closing and turns BtnFnc02 and BtnFnc10 from import and close into cancel and abort; its Tag is
''' the mode number that BtnFnc01, BtnFnc02 and DataEnd branch on.
''' </summary>
Public Class FrmPro09

    ''' <summary>
    ''' Main database helper. DataRead, HinCheck and HinLocGet each replace it with a fresh
    ''' ClassDbCtrl before querying, so other methods use whichever instance was created last.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Second helper, created at load and released at close alongside CDbCtrl.
    ''' </summary>
    Dim CDbPost As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Table behind both DataGridView1 and the entry-box bindings. Nothing means no read has
    ''' succeeded, which the Fnc03 to Fnc08 handlers report as 検索が実行されていません.
    ''' </summary>
    Dim GridDT      As DataTable
    ''' <summary>
    ''' Highest 連番 given out for this terminal. DataIns shows GridIndexMax + 1 on its placeholder
    ''' and each insert raises the counter first, so the inserted key matches the shown one. Only
    ''' TempTableClear resets it, so deletions leave gaps and numbers are not reused.
    ''' </summary>
    Dim GridIndexMax As Integer = 0

    ''' <summary>
    ''' Creates the helpers before Shown runs, because Shown queries the settings table through
    ''' CDbCtrl straight away.
    ''' </summary>
    Private Sub FrmPro09_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl
    End Sub

    ''' <summary>
    ''' Runs once the form is visible: it applies settings and layout, wipes this terminal's
    ''' leftover work rows, and ends in add mode with an empty placeholder row.
    ''' </summary>
    Private Sub FrmPro09_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim sSql As String
        sSql = "SELECT * FROM 設定データ WHERE システムキー = 0"
        ' A 受入単価入力扱い of 0 makes the price box read-only. The imports then store price 0 because
        ' they test TextBox5.ReadOnly, and HinCheck skips copying the master price.
        If Integer.Parse(CDbCtrl.SelectDbByCmdArray(sSql).Item(1).Item("受入単価入力扱い")) = 0 Then
            TextBox5.TabStop = False
            TextBox5.ReadOnly = True
        End If
        DataGridView1.RowHeadersWidth = 24
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill
        ' gMaxSize = 1 opens the form maximized; any other value keeps the designer size.
        If gMaxSize = 1 Then
            WindowState = FormWindowState.Maximized
        End If
        ' Order matters. TempTableClear resets the counter and reads an empty table into GridDT,
        ' DataEnd puts the buttons into browse state, and BtnFnc03_Click needs GridDT to exist
        ' before DataIns adds the first placeholder.
        Call TempTableClear()
        Call DataEnd()
        Call BtnFnc03_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Closing is refused while editing and confirmed while unissued rows remain; otherwise this
    ''' terminal's work rows are removed so they do not come back next time.
    ''' </summary>
    Private Sub FrmPro09_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' While an add or correction is open the close is cancelled without a message, so the user
        ' must register or abort with BtnFnc10 first.
        If TableLayoutPanel7.Enabled = True Then
            e.Cancel = True
            Exit Sub
        End If
        ' Every remaining grid row counts as unissued, because PrintOut deletes the rows it
        ' prints.
        If DataGridView1.RowCount <> 0 Then
            If MsgBox("更新されていないデータが存在します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
                ' キャンセル（終了中止）
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Reached only after confirmation or with an empty grid. TempTableClear deletes the table
        ' rows and rebinds an empty grid.
        Call TempTableClear()
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus the way Tab does, and Shift+Enter moves it backward.
    ''' </summary>
    Private Sub FrmPro09_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' True unless Shift is the only modifier, and SelectNextControl reads True as forward. For
        ' example, Shift+Enter gives False and focus moves to the previous control, while
        ' Ctrl+Shift+Enter still counts as forward.
        Dim shiftFlg As Boolean = Not (e.Modifiers = Keys.Shift)
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(ActiveControl, shiftFlg, True, True, True)
                DataGridView1.Refresh()
        End Select
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Length is counted in Shift_JIS bytes, so a double-byte character counts as two toward
        ' MaxLength.
        Dim byteArr As Byte() = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(TextBox1.Text)
        ' Once the byte count reaches MaxLength, leading and trailing blanks are trimmed. For
        ' example, with MaxLength 20, a 19-byte code typed with a trailing space loses the space.
        ' Over-long text is still rejected by the chkMaxLength check in BtnFnc01_Click.
        If TextBox1.MaxLength <= byteArr.Length Then
            TextBox1.Text = Trim(TextBox1.Text)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the code box looks the code up without messages, which fills the name and sets which
    ''' boxes are editable.
    ''' </summary>
    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        Call HinCheck(False)
    End Sub

    ''' <summary>
    ''' Shared by the quantity, price and copies boxes to keep keystrokes numeric.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress, TextBox5.KeyPress, TextBox6.KeyPress
        ' Rejects the characters from space through the comma, anything above 9, and the slash.
        ' Control keys below space (such as Backspace), the minus sign, the period and digits get
        ' through; for example, 'a' beeps while '.' is accepted for prices.
        If (e.KeyChar >= " "c And e.KeyChar < "-"c) Or (e.KeyChar > "9"c) Or (e.KeyChar = "/"c) Then
            Beep()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Swallows Enter in the grid so that it does not move the current row down.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        ' Draws only the row-header cells of data rows. The numbers are 1-based display positions,
        ' not the 連番 key, so they renumber after a deletion.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            '背景などを描画する
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            '行番号を描く範囲を決定する（少し小さくする）
            Dim indexRect As Rectangle = e.CellBounds
            ' Shrinks the rectangle by 2 pixels on each side so the right-aligned number keeps a
            ' small margin from the header edge.
            indexRect.Inflate(-2, -2)
            '行番号を描画する
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, _
                (e.RowIndex + 1).ToString(), _
                e.CellStyle.Font, _
                indexRect, _
                e.CellStyle.ForeColor, _
                System.Windows.Forms.TextFormatFlags.Right Or _
                System.Windows.Forms.TextFormatFlags.VerticalCenter)
            '描画が完了したことを知らせる
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the product picker. The choice is copied only when a code came back, and HinCheck then
    ''' refreshes the dependent fields as if the code had been typed.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim HinSel As New FrmWin31
        HinSel.ShowDialog()
        If HinSel.HinCode <> "" Then
            TextBox1.Text = HinSel.HinCode
            TextBox2.Text = HinSel.HinName
            Call HinCheck(False)
        End If
        HinSel.Dispose()
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Registers the entry panel. Each field is checked in turn, and the first failure focuses that
    ''' box and stops. Mode 1 inserts a new work row and opens another placeholder; mode 2 updates
    ''' the current row and returns to browsing.
    ''' </summary>
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        '"登録"
        If chkMaxLength(TextBox1) = False Then
            ' The byte-length checks run first, so the later parses never see an over-long value.
            MsgBox("物品CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox3) = False Then
            MsgBox("LotNo.の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox3.SelectAll()
            TextBox3.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox4) = False Then
            MsgBox("数量の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox4.SelectAll()
            TextBox4.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox5) = False Then
            MsgBox("受入単価の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox5.SelectAll()
            TextBox5.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox6) = False Then
            MsgBox("発行枚数の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If

        ' An empty code is rejected before the master lookup, because HinCheck treats a blank code
        ' as success.
        If Trim(TextBox1.Text) = "" Then
            MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.Focus()
            Exit Sub
        End If
        ' HinCheck(True) reports an unknown code itself. It also refreshes 管理区分 in Cells(8), which
        ' the lot and quantity rules below depend on.
        If HinCheck(True) = False Then
            Exit Sub
        End If
        ' LotNo. is required only when HinCheck left the box editable, that is, when 管理区分 is not
        ' 0.
        If TextBox3.ReadOnly = False Then
            If Trim(TextBox3.Text) = "" Then
                MsgBox("LotNo.が未入力です。", MsgBoxStyle.Exclamation, "警告")
                TextBox3.Focus()
                Exit Sub
            End If
        End If
        ' A blank quantity becomes 0, which then fails the 1 to 999999 range check, so a blank is
        ' reported as 数量の値が不正です instead of being accepted.
        If Trim(TextBox4.Text) = "" Then
            TextBox4.Text = "0"
        End If
        If Integer.TryParse(Trim(TextBox4.Text), 1) = False Then
            MsgBox("数量の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox4.SelectAll()
            TextBox4.Focus()
            Exit Sub
        End If
        ' For example, 1000000 exceeds 999999 and is refused, and 0 or a negative number fails the
        ' lower bound.
        If Integer.Parse(Trim(TextBox4.Text)) < 1 Or Integer.Parse(Trim(TextBox4.Text)) > 999999 Then
            MsgBox("数量の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox4.SelectAll()
            TextBox4.Focus()
            Exit Sub
        End If
        ' When 管理区分 is 2, only a quantity of exactly 1 is allowed; HinCheck normally has the box
        ' locked to 1 for these items already.
        If DataGridView1.CurrentRow.Cells(8).Value = 2 Then
            If Integer.Parse(Trim(TextBox4.Text)) < 1 Or Integer.Parse(Trim(TextBox4.Text)) > 1 Then
                MsgBox("数量の値が不正です。（単品管理）", MsgBoxStyle.Exclamation, "警告")
                TextBox4.SelectAll()
                TextBox4.Focus()
                Exit Sub
            End If
        End If
        ' A blank price defaults to 0.00, which lies inside the accepted range of 0 to
        ' 99999999.99.
        If Trim(TextBox5.Text) = "" Then
            TextBox5.Text = "0.00"
        End If
        If Double.TryParse(Trim(TextBox5.Text), 1) = False Then
            MsgBox("受入単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox5.SelectAll()
            TextBox5.Focus()
            Exit Sub
        End If
        ' For example, -1 or 100000000 is refused, and 99999999.99 is the largest price accepted.
        If Not (Double.Parse(Trim(TextBox5.Text)) >= 0 And Double.Parse(Trim(TextBox5.Text)) <= 99999999.99) Then
            MsgBox("受入単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox5.SelectAll()
            TextBox5.Focus()
            Exit Sub
        End If
        ' Blank copies become 0 and are refused by the range check below, just as a blank quantity
        ' is.
        If Trim(TextBox6.Text) = "" Then
            TextBox6.Text = "0"
        End If
        If Integer.TryParse(Trim(TextBox6.Text), 1) = False Then
            MsgBox("発行枚数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If
        If Integer.Parse(Trim(TextBox6.Text)) < 1 Or Integer.Parse(Trim(TextBox6.Text)) > 999999 Then
            MsgBox("発行枚数の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If

        ' Declining keeps the panel open, with focus on the lot box.
        If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            TextBox3.Focus()
            Exit Sub
        End If
        ' In mode 1 the grid row is still only a placeholder in GridDT, so the row is written to
        ' the table first.
        If TableLayoutPanel7.Tag = 1 Then
            Dim sSql As String
            GridIndexMax += 1
            ' GridIndexMax was raised on the line above, so this 連番 equals the one DataIns placed
            ' on the grid row. Quantity and copies are concatenated unquoted as numbers, which
            ' depends on the parse and range checks above; the parsed price is bound. An empty
            ' Excel取込 marks the row as printable.
            sSql = "INSERT INTO Temp発行登録 (端末番号, 連番, 発行日付, 物品コード, ロット番号, 数量, 受入単価, 発行枚数, Excel取込) VALUES( " & " " & gTerminalNo.ToString & ", " & GridIndexMax.ToString & ",'" & Trim(DateTimePicker2.Value) & "','" & Replace(Trim(TextBox1.Text), "'", "''") & "','" & Replace(Trim(TextBox3.Text), "'", "''") & "', " & Trim(TextBox4.Text) & ", ?, " & Trim(TextBox6.Text) & ",'' )"
            ' The price is passed as the value for the single ? placeholder. A negative result is
            ' treated as failure, and the panel stays open.
            If CDbCtrl.QueryDbByCmdExecute(sSql, Double.Parse(Trim(TextBox5.Text))) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
            ' Copies the registered date into DateTimePicker1, which DataIns uses as the default
            ' 発行日付 of the next placeholder.
            DateTimePicker1.Value = DateTimePicker2.Value
            ' The bound boxes do not write into the grid row under Mono, so the grid is read back.
            Call DataRead()
            ' After the reread, DataIns appends a fresh placeholder so that entry continues row
            ' after row; the mode stays 1.
            Call DataIns()
        End If
        If TableLayoutPanel7.Tag = 2 Then
            Dim sSql As String
            ' Mode 2 rewrites the row keyed by terminal and by the 連番 in the current row's hidden
            ' Cells(0). Excel取込 is cleared, so a corrected import row becomes printable.
            sSql = "UPDATE Temp発行登録 SET 発行日付 = '" & Trim(DateTimePicker2.Value) & "',物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "',ロット番号 = '" & Replace(Trim(TextBox3.Text), "'", "''") & "',数量 = " & Trim(TextBox4.Text) & ",受入単価 = ?,発行枚数 = " & Trim(TextBox6.Text) & ",Excel取込 = '' WHERE 端末番号 = " & gTerminalNo.ToString & " AND 連番 = " & Trim(DataGridView1.CurrentRow.Cells(0).Value)
            If CDbCtrl.QueryDbByCmdExecute(sSql, Double.Parse(Trim(TextBox5.Text))) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
            Call DataRead()
            ' DataEnd sees mode 2, removes no grid row, and returns to browse state.
            Call DataEnd()
        End If
        DataGridView1.Refresh()
    End Sub

    ''' <summary>
    ''' In edit mode this button cancels the entry. In browse mode it imports a file, Excel or CSV
    ''' according to IMP-FILE-TYPE in Zaiko10.Ini.
    ''' </summary>
    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click
        If TableLayoutPanel7.Enabled = True Then
            If TableLayoutPanel7.Tag = 1 Then
                ' In mode 1 the unsaved placeholder is dropped from the grid and a new one
                ' started, so cancelling just resets the entry.
                DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)
                If DataGridView1.RowCount <> 0 Then
                    DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True
                End If
                Call DataIns()
            End If
            If TableLayoutPanel7.Tag = 2 Then
                Dim ix As Integer
                ' In mode 2 each cell is restored from the Tag snapshot taken by BtnFnc04_Click,
                ' the bound boxes then reload the restored values, and correction mode stays on.
                For ix = 0 To DataGridView1.CurrentRow.Cells.Count - 1
                    DataGridView1.CurrentRow.Cells(ix).Value = DataGridView1.CurrentRow.Cells(ix).Tag
                Next ix
                DateTimePicker2.DataBindings("TEXT").ReadValue()
                TextBox1.DataBindings("TEXT").ReadValue()
                TextBox2.DataBindings("TEXT").ReadValue()
                TextBox3.DataBindings("TEXT").ReadValue()
                TextBox4.DataBindings("TEXT").ReadValue()
                TextBox5.DataBindings("TEXT").ReadValue()
                TextBox6.DataBindings("TEXT").ReadValue()
                Call DataUpd()
            End If
        Else
            Dim OpenFileDialog1 As New OpenFileDialog
            ' IMP-FILE-TYPE 0 selects Excel and any other number selects CSV. The same key is read
            ' again after the dialog and in DataEnd, so all three reads must agree.
            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO09")) = 0 Then
                OpenFileDialog1.Title = "Excelｲﾝﾎﾟｰﾄ"
                ' デフォルトでFileNameに表示されるファイル名
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.DefaultExt = "Xlsx"
                ' ファイルの種類を指定する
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
                ' Reads the key again to call the importer that matches the dialog's filter.
                If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO09")) = 0 Then
                    Call ExcelImport(OpenFileDialog1.FileName)
                Else
                    Call CsvImport(OpenFileDialog1.FileName)
                End If
                DataGridView1.Focus()
            End If
            OpenFileDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Starts an add, which needs a table read by DataRead.
    ''' </summary>
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        '"追加"
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        Call DataIns()
    End Sub

    ''' <summary>
    ''' Saves each cell value of the current row into the cell's Tag, then enters correction mode;
    ''' BtnFnc02 and BtnFnc10 use that snapshot to undo the changes.
    ''' </summary>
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
        For ix = 0 To DataGridView1.CurrentRow.Cells.Count - 1
            DataGridView1.CurrentRow.Cells(ix).Tag = DataGridView1.CurrentRow.Cells(ix).Value
        Next ix
        Call DataUpd()
    End Sub

    ''' <summary>
    ''' Deletes the current row from the work table by its 連番 after confirmation.
    ''' </summary>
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
        ' The table row is deleted before the grid is read back (under Mono, Rows.RemoveAt on the
        ' bound grid left the wrong row), so a failed DELETE leaves both unchanged.
        sSql = "DELETE FROM Temp発行登録 WHERE 端末番号 = " & gTerminalNo.ToString & " AND 連番 = " & Trim(DataGridView1.CurrentRow.Cells(0).Value)
        If CDbCtrl.QueryDbByCmdExecute(sSql) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        Call DataRead()
        ' After the reread, reselects the row that now holds the current cell so the highlight
        ' matches it.
        If DataGridView1.RowCount <> 0 Then
            DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True
        End If
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Removes every work row of this terminal after confirmation; TempTableClear also resets the
    ''' 連番 counter.
    ''' </summary>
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
    ''' Issues labels for the rows whose 取込結果 allows printing, then clears and rereads the grid so
    ''' that only rows still in the table remain.
    ''' </summary>
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        '"発行"
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("ラベル発行できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        Dim ix As Integer
        Dim rowCnt As Integer = 0
        ' Counts the printable rows, those whose 取込結果 is empty or starts with 警告. Import messages
        ' start with 異常, so a list holding only such rows is refused below.
        For ix = 0 To DataGridView1.RowCount - 1
            DataGridView1.CurrentCell = DataGridView1.Rows(ix).Cells(1)
            If DataGridView1.CurrentRow.Cells(9).Value = "" Or getMidB(DataGridView1.CurrentRow.Cells(9).Value, 0, 4) = "警告" Then
                rowCnt += 1
            End If
        Next ix
        ' Puts the current cell back on the first row, because the scan left it on the last.
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
        If rowCnt = 0 Then
            MsgBox("ラベル発行できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If MsgBox("ラベルを発行します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            DataGridView1.Focus()
            Exit Sub
        End If
        ' A False result means the label program was missing or a delete failed; the grid is
        ' cleared and reread either way.
        If PrintOut() = False Then
            MsgBox("ラベル発行中にエラーが発生しました。", MsgBoxStyle.Critical, "異常")
        End If
        Call DispClear()
        Call DataRead()
        If DataGridView1.RowCount > 0 Then
            DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
        End If
    End Sub

    ''' <summary>
    ''' In edit mode this aborts the entry; in browse mode it closes the form.
    ''' </summary>
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        '"中止", "閉じる"
        If TableLayoutPanel7.Enabled = True Then
            ' A correction first restores the snapshot saved by BtnFnc04_Click.
            If TableLayoutPanel7.Tag = 2 Then
                Dim ix As Integer
                For ix = 0 To DataGridView1.CurrentRow.Cells.Count - 1
                    DataGridView1.CurrentRow.Cells(ix).Value = DataGridView1.CurrentRow.Cells(ix).Tag
                Next ix
                DateTimePicker2.DataBindings("TEXT").ReadValue()
                TextBox1.DataBindings("TEXT").ReadValue()
                TextBox2.DataBindings("TEXT").ReadValue()
                TextBox3.DataBindings("TEXT").ReadValue()
                TextBox4.DataBindings("TEXT").ReadValue()
                TextBox5.DataBindings("TEXT").ReadValue()
                TextBox6.DataBindings("TEXT").ReadValue()
            End If
            ' In mode 1, DataEnd removes the placeholder row found at the current cell.
            Call DataEnd()
        Else
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Detaches the grid and resets the entry boxes and both dates to their defaults. Callers
    ''' follow this with DataRead to attach a new table.
    ''' </summary>
    Private Sub DispClear()
        If GridDT IsNot Nothing Then
            GridDT = Nothing
            DataGridView1.DataSource = Nothing
        End If
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = "1"
        TextBox5.Text = "0.00"
        TextBox6.Text = "1"
        ' DateTimePicker1 holds the default date for the next placeholder, which is today after a
        ' clear.
        DateTimePicker1.Value = Today
        DateTimePicker2.Value = Today
        TableLayoutPanel7.Enabled = False
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Appends an unsaved placeholder row with default values to GridDT and makes it current, so
    ''' the bound boxes show those defaults. Nothing reaches the database until BtnFnc01_Click
    ''' registers the row.
    ''' </summary>
    Private Sub DataIns()
        Dim NewRow As DataRow
        NewRow = GridDT.NewRow()
        ' Shows the 連番 the insert will use, because BtnFnc01 raises GridIndexMax by one before
        ' inserting.
        NewRow("連番") = GridIndexMax + 1
        ' The date comes from DateTimePicker1, which carries the last registered date forward.
        NewRow("発行日付") = Format(DateTimePicker1.Value, "yyyy/MM/dd")
        NewRow("物品コード") = ""
        NewRow("物品名") = ""
        NewRow("ロット番号") = ""
        NewRow("数量") = "1"
        NewRow("受入単価") = "0.00"
        NewRow("発行枚数") = "1"
        NewRow("管理区分") = "0"
        NewRow("型式") = ""
        NewRow("形状寸法") = ""
        NewRow("最低在庫数") = "0"
        NewRow("メーカー") = ""
        GridDT.Rows.Add(NewRow)
        ' Moving the current cell to the new last row moves the binding position, which fills the
        ' entry boxes from the placeholder.
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1)

        ' Only register and cancel stay usable, plus BtnFnc10 as abort. The grid is disabled so
        ' that the current row cannot change in the middle of an entry.
        BtnFnc01.Text = "登録"
        BtnFnc02.Text = "取消"
        BtnFnc03.Text = ""
        BtnFnc04.Text = ""
        BtnFnc05.Text = ""
        BtnFnc06.Text = ""
        BtnFnc08.Text = ""
        BtnFnc10.Text = "中止"
        BtnFnc01.Enabled = True
        BtnFnc02.Enabled = True
        BtnFnc03.Enabled = False
        BtnFnc04.Enabled = False
        BtnFnc05.Enabled = False
        BtnFnc06.Enabled = False
        BtnFnc08.Enabled = False
        DataGridView1.Enabled = False
        ' Mode 1 tells BtnFnc01, BtnFnc02 and DataEnd that the current row is an unsaved
        ' placeholder.
        TableLayoutPanel7.Tag = 1
        TableLayoutPanel7.Enabled = True
        DateTimePicker2.Focus()
    End Sub

    ''' <summary>
    ''' Uses the same button layout as DataIns but sets mode 2, so the existing current row is
    ''' edited in place.
    ''' </summary>
    Private Sub DataUpd()
        BtnFnc01.Text = "登録"
        BtnFnc02.Text = "取消"
        BtnFnc03.Text = ""
        BtnFnc04.Text = ""
        BtnFnc05.Text = ""
        BtnFnc06.Text = ""
        BtnFnc08.Text = ""
        BtnFnc10.Text = "中止"
        BtnFnc01.Enabled = True
        BtnFnc02.Enabled = True
        BtnFnc03.Enabled = False
        BtnFnc04.Enabled = False
        BtnFnc05.Enabled = False
        BtnFnc06.Enabled = False
        BtnFnc08.Enabled = False
        DataGridView1.Enabled = False
        TableLayoutPanel7.Tag = 2
        TableLayoutPanel7.Enabled = True
        ' Refreshes the name and the lot and quantity locks for the row's code without messages.
        ' Because the mode is 2, the master price does not overwrite the saved one.
        Call HinCheck(False)
        DateTimePicker2.Focus()
    End Sub

    ''' <summary>
    ''' Returns to browse state. In mode 1 the grid row at the current cell, expected to be the
    ''' placeholder, is first removed from the grid.
    ''' </summary>
    Private Sub DataEnd()
        If TableLayoutPanel7.Tag = 1 Then
            DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)
            If DataGridView1.RowCount <> 0 Then
                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True
            End If
        End If
        BtnFnc01.Text = ""
        ' Labels BtnFnc02 with the import type, read from the same IMP-FILE-TYPE key that
        ' BtnFnc02_Click uses.
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO09")) = 0 Then
            BtnFnc02.Text = "Excel ｲﾝﾎﾟｰﾄ"
        Else
            BtnFnc02.Text = "Csv ｲﾝﾎﾟｰﾄ"
        End If
        BtnFnc03.Text = "追加"
        BtnFnc04.Text = "訂正"
        BtnFnc05.Text = "削除"
        BtnFnc06.Text = "全削除"
        BtnFnc08.Text = "発行"
        BtnFnc10.Text = "閉じる"
        BtnFnc01.Enabled = False
        BtnFnc02.Enabled = True
        BtnFnc03.Enabled = True
        BtnFnc04.Enabled = True
        BtnFnc05.Enabled = True
        BtnFnc06.Enabled = True
        BtnFnc08.Enabled = True
        DataGridView1.Enabled = True
        ' Mode 0 is browsing: the panel is disabled and the grid is usable.
        TableLayoutPanel7.Tag = 0
        TableLayoutPanel7.Enabled = False
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Deletes every work row of this terminal. Only when that succeeds are the counter reset, the
    ''' display cleared and the empty table reread.
    ''' </summary>
    Private Sub TempTableClear()
        Dim sSql As String
        sSql = "DELETE FROM Temp発行登録 WHERE 端末番号 = " & gTerminalNo.ToString
        If CDbCtrl.QueryDbByCmdExecute(sSql) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        ' Numbering can restart at 1 because the table now holds no rows for this terminal.
        GridIndexMax = 0
        Call DispClear()
        Call DataRead()
    End Sub

    ''' <summary>
    ''' Rebuilds GridDT from the work table and rebinds the grid and the entry boxes; every change
    ''' to the table is followed by a call here.
    ''' </summary>
    Private Sub DataRead()
        Dim sSql    As String
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If
        ' Each read gets a new helper in place of CDbCtrl.
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
        ' The column order here fixes the grid indexes used across the form: 0 連番, 1 発行日付, 2
        ' 物品コード, 3 物品名, 4 ロット番号, 5 数量, 6 受入単価, 7 発行枚数, 8 管理区分, 9 Excel取込, 10 型式, 11 形状寸法, 12
        ' 最低在庫数, 13 メーカー. The LEFT OUTER JOIN keeps rows whose code is not in the master, with
        ' null master columns.
        sSql = "SELECT A.連番, A.発行日付, A.物品コード, B.物品名, A.ロット番号, A.数量, A.受入単価, A.発行枚数, B.管理区分, A.Excel取込, B.型式, B.形状寸法, B.最低在庫数, B.メーカー FROM Temp発行登録 A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) WHERE A.端末番号 = " & gTerminalNo.ToString & " ORDER BY A.連番"
        GridDT = CDbCtrl.SelectDbByCmdTable(sSql)
        ' Nothing is treated as a failed query. GridDT then stays Nothing, and the Fnc03 to Fnc08
        ' handlers refuse to act.
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        DataGridView1.DataSource = GridDT
        Dim ix As Integer
        DataGridView1.Columns(1).HeaderText = "発行日　" '発行日付
        DataGridView1.Columns(2).HeaderText = "物品CD　"
        DataGridView1.Columns(4).HeaderText = "LotNo.　"
        DataGridView1.Columns(9).HeaderText = "取込結果　" 'Excel取込
        DataGridView1.Columns(5).DefaultCellStyle.Alignment = _
                    DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(6).DefaultCellStyle.Alignment = _
                    DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = _
                    DataGridViewContentAlignment.MiddleRight

        ' The key and the master attributes are hidden but are still read by index in HinCheck,
        ' BtnFnc01 and PrintOut.
        DataGridView1.Columns(0).Visible = False '連番
        DataGridView1.Columns(8).Visible = False '管理区分
        DataGridView1.Columns(10).Visible = False '型式
        DataGridView1.Columns(11).Visible = False '寸法
        DataGridView1.Columns(12).Visible = False '最低在庫数
        DataGridView1.Columns(13).Visible = False 'メーカー

        ' Sorting is disabled, so the rows stay in 連番 order. PrintOut walks them in that order,
        ' and the header numbers follow display position.
        For ix = 0 To DataGridView1.ColumnCount - 1 Step 1
            DataGridView1.Columns(ix).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(ix).HeaderCell.Style.Alignment = _
                    DataGridViewContentAlignment.MiddleCenter
            DataGridView1.Columns(ix).AutoSizeMode = _
                    DataGridViewAutoSizeColumnMode.NotSet
        Next ix
        ' Widths are measured once by autosizing to the displayed cells and kept in each column's
        ' Tag. They are written back after autosizing is switched off, so the columns start fitted
        ' but can still be resized by the user.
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

        ' The old bindings point at the previous table, so they are cleared before binding to the
        ' new GridDT.
        DateTimePicker2.DataBindings.Clear()
        TextBox1.DataBindings.Clear()
        TextBox2.DataBindings.Clear()
        TextBox3.DataBindings.Clear()
        TextBox4.DataBindings.Clear()
        TextBox5.DataBindings.Clear()
        TextBox6.DataBindings.Clear()

        ' The boxes bind to the same DataTable as the grid, so they follow the grid's current row.
        ' OnPropertyChanged pushes each edit into that row as it is typed.
        DateTimePicker2.DataBindings.Add("TEXT", GridDT, "発行日付", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox1.DataBindings.Add("TEXT", GridDT, "物品コード", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox2.DataBindings.Add("TEXT", GridDT, "物品名", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox3.DataBindings.Add("TEXT", GridDT, "ロット番号", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox4.DataBindings.Add("TEXT", GridDT, "数量", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox5.DataBindings.Add("TEXT", GridDT, "受入単価", True, DataSourceUpdateMode.OnPropertyChanged)
        TextBox6.DataBindings.Add("TEXT", GridDT, "発行枚数", True, DataSourceUpdateMode.OnPropertyChanged)

        DateTimePicker1.Focus()
    End Sub

    ''' <summary>
    ''' Looks up TextBox1's code in the master, fills the name, copies master attributes into the
    ''' current row's hidden cells, and sets which boxes are editable. With Check True an unknown
    ''' code also gets a message. Returns False only for a non-blank code that is not in the master.
    ''' </summary>
    Private Function HinCheck(ByVal Check As Boolean) As Boolean
        Dim sSql    As String
        If Trim(TextBox1.Text) <> "" Then
            If CDbCtrl IsNot Nothing Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl
            ' Single quotes in the code are doubled before the code goes into the literal.
            sSql = "SELECT 物品コード, 物品名, 型式, 形状寸法, 受入単価, 払出単価, 最低在庫数, 仕入先コード, 管理区分, メーカー FROM 物品マスタ WHERE 物品コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
            Dim TbRec   As Collection = Nothing
            TbRec = CDbCtrl.SelectDbByCmdArray(sSql)
            ' For an unknown code the name is cleared in both box and grid; focus moves to the lot
            ' box only when Check is True.
            If TbRec.Count = 0 Then
                If Check = True Then
                    MsgBox("物品CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                    TextBox3.SelectAll()
                    TextBox3.Focus()
                End If
                TextBox2.Text = ""
                DataGridView1.CurrentRow.Cells(3).Value = TextBox2.Text
                DataGridView1.Refresh()
                Return False
            End If
            ' Item(1) is the first record in the Collection that SelectDbByCmdArray returns.
            TextBox2.Text = TbRec.Item(1).Item("物品名")
            DataGridView1.CurrentRow.Cells(8).Value = TbRec.Item(1).Item("管理区分")
            DataGridView1.CurrentRow.Cells(10).Value = TbRec.Item(1).Item("型式")
            DataGridView1.CurrentRow.Cells(11).Value = TbRec.Item(1).Item("形状寸法")
            DataGridView1.CurrentRow.Cells(12).Value = TbRec.Item(1).Item("最低在庫数")
            DataGridView1.CurrentRow.Cells(13).Value = TbRec.Item(1).Item("メーカー")
            ' The master price overwrites the box only when adding, looking up silently, and the
            ' price is editable, so a correction or a registration check keeps the typed price.
            If TableLayoutPanel7.Tag = 1 And Check = False Then
                If TextBox5.ReadOnly = False Then
                    TextBox5.Text = TbRec.Item(1).Item("受入単価")
                    DataGridView1.CurrentRow.Cells(6).Value = TextBox5.Text
                End If
            End If
            '管理区分
            If DataGridView1.CurrentRow.Cells(8).Value = 0 Then
                ' 管理区分 0 needs no lot, so the box is locked and emptied in both box and grid.
                TextBox3.TabStop = False
                TextBox3.ReadOnly = True
                TextBox3.Text = ""
                DataGridView1.CurrentRow.Cells(4).Value = TextBox3.Text
            Else
                TextBox3.TabStop = True
                TextBox3.ReadOnly = False
            End If
            '管理区分
            If DataGridView1.CurrentRow.Cells(8).Value = 2 Then
                ' 管理区分 2 locks the quantity to 1, matching the rule enforced in BtnFnc01_Click and
                ' in both imports.
                TextBox4.TabStop = False
                TextBox4.ReadOnly = True
                TextBox4.Text = 1
                DataGridView1.CurrentRow.Cells(5).Value = TextBox4.Text
            Else
                TextBox4.TabStop = True
                TextBox4.ReadOnly = False
            End If
        Else
            ' A blank code only clears the name and unlocks the quantity; the lot box keeps its
            ' earlier state.
            TextBox2.Text = ""
            TextBox4.TabStop = True
            TextBox4.ReadOnly = False
        End If
        DataGridView1.CurrentRow.Cells(3).Value = TextBox2.Text
        DataGridView1.Refresh()
        ' Focus goes to the first editable box among lot, quantity and price, or to copies if all
        ' three are locked. For example, a 管理区分 0 item moves straight to quantity.
        If TextBox3.ReadOnly = True Then
            If TextBox4.ReadOnly = True Then
                If TextBox5.ReadOnly = True Then
                    TextBox6.Focus()
                Else
                    TextBox5.Focus()
                End If
            Else
                TextBox4.Focus()
            End If
        Else
            TextBox3.Focus()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Prints a label for each printable grid row and removes the printed rows from the work table.
    ''' Sizes 9 and 10 go through a CSV file handed to an external program, and the other sizes are
    ''' rendered through report forms opened on FrmPro01.AxCrDraw1. Also returns True when the label
    ''' choice is cancelled.
    ''' </summary>
    Private Function PrintOut() As Boolean
        Dim Ret     As Integer
        Dim Crf     As CoReports.CrForm
        Dim ix      As Integer
        Dim Sx      As Integer
        Dim Px      As Integer
        Dim sSql    As String
        Dim WK      As String
        Dim PrinterName As String
        ' Rows sent to the printer; they are deleted only once the whole job has ended.
        Dim Printed As New List(Of Integer)
        ' The printer for the report path is the PRINTER key of the LABEL section.
        PrinterName = getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")
        Dim CoRep   As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
        gLabelSize = 0
        ' With gLabelSelect 1 the user chooses in FrmProLb, which leaves the choice in gLabelSize;
        ' 0 afterwards means cancelled, and nothing is printed. Any other gLabelSelect is used
        ' directly as the size.
        If gLabelSelect = 1 Then
            Dim LbForm    As New FrmProLb
            LbForm.LabelType = 0
            LbForm.ShowDialog()
            LbForm.Dispose()
            If gLabelSize = 0 Then
                Return True
            End If
        Else
            gLabelSize = gLabelSelect
        End If
        ' Sizes 9 and 10 share one CSV and differ only in the template and in the last field.
        If gLabelSize = 9 Or gLabelSize = 10 Then
            Dim SetProg As String
            Dim SetArg As String
            Dim SetCSV As String
            SetProg = ""
            SetArg = ""
            SetCSV = strAppRunPathName & "\TEPRA.CSV"
            If gLabelSize = 9 Then
                SetArg = strAppRunPathName & "\Crf\TepraB.Tpe"
            Else
                SetArg = strAppRunPathName & "\Crf\TepraQ.Tpe"
            End If
            ' The program is looked for in two fixed install folders. If neither has it, the
            ' function stops before any CSV row is written or deleted.
            If System.IO.File.Exists("C:\PROGRAM FILES (X86)\KING JIM\TEPRA SPC10\SPC10.EXE") = True Then
                SetProg = "C:\PROGRAM FILES (X86)\KING JIM\TEPRA SPC10\SPC10.EXE"
            ElseIf System.IO.File.Exists("C:\PROGRAM FILES\KING JIM\TEPRA SPC10\SPC10.EXE") = True Then
                SetProg = "C:\PROGRAM FILES\KING JIM\TEPRA SPC10\SPC10.EXE"
            End If
            If SetProg = "" Then
                MsgBox("TEPRA SPC10 がインストールされていません。", MsgBoxStyle.Critical, "異常")
                Return False
            End If
            ' The CSV is overwritten on each run and written in Shift-JIS.
            Dim writer As New StreamWriter(SetCSV, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            For ix = 0 To DataGridView1.RowCount - 1 Step 1
                DataGridView1.CurrentCell = DataGridView1.Rows(ix).Cells(1)
                ' Uses the same printable test as BtnFnc08_Click: an empty 取込結果 or one starting
                ' with 警告.
                If DataGridView1.CurrentRow.Cells(9).Value = "" Or getMidB(DataGridView1.CurrentRow.Cells(9).Value, 0, 4) = "警告" Then
                        ' Sx keeps the row's 連番 for the delete below.
                        Sx = CInt(DataGridView1.CurrentRow.Cells(0).Value)

                        If gLabelSize = 9 Then
                            WK = CStr(DataGridView1.CurrentRow.Cells(2).Value)
                            ' ﾃﾌﾟﾗﾛｰﾙ用
                        Else
                            ' For size 10 the last field is the code padded to 20, the lot padded
                            ' to 10, and 0 right-aligned in 10. For example, code A1 with lot L5
                            ' gives A1 and 18 spaces, L5 and 8 spaces, then 9 spaces and 0, 40
                            ' characters in all. The format does not shorten longer values. Size 9
                            ' sends the code alone.
                            WK = String.Format("{0, -20}", (DataGridView1.CurrentRow.Cells(2).Value)) & _
                                 String.Format("{0, -10}", (DataGridView1.CurrentRow.Cells(4).Value)) & _
                                 String.Format("{0, 10}", 0)
                        End If

                        '物品CD,品名,LotNo,枚数,QRコード部
                        sSql = ""
                        ' Builds one CSV line: the quoted code, name and lot, the quantity as a
                        ' plain integer, then the quoted WK field.
                        sSql = sSql & """"
                        sSql = sSql & DataGridView1.CurrentRow.Cells(2).Value
                        sSql = sSql & ""","
                        sSql = sSql & """"
                        sSql = sSql & DataGridView1.CurrentRow.Cells(3).Value
                        sSql = sSql & ""","
                        sSql = sSql & """"
                        sSql = sSql & DataGridView1.CurrentRow.Cells(4).Value
                        sSql = sSql & ""","
                        sSql = sSql & Format(Integer.Parse(DataGridView1.CurrentRow.Cells(5).Value), "#####0")
                        sSql = sSql & ","
                        sSql = sSql & """" & WK & """"
                        writer.WriteLine(sSql)
                        '削除
                        sSql = "DELETE FROM Temp発行登録 WHERE 端末番号 = " & gTerminalNo.ToString & " AND 連番 = " & Sx.ToString
                        ' On this path each row is deleted as soon as its line is written, before
                        ' the program is started.
                        If CDbCtrl.QueryDbByCmdExecute(sSql) < 0 Then
                            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                            Return False
                        End If
                    End If
            Next ix
            ' The file is closed before the program starts, so the program reads the complete CSV.
            writer.Close()
            'TEPRA SPC10.EXE  ”.\OnlineMake.tpe”,”.\Barcord.csv“,”1”,”/TW -off”,”/p” ' Excel、TEXT大きい文字タイプ
            System.Diagnostics.Process.Start(SetProg, """" & SetArg & """," & """" & SetCSV & """, ""1"", ""/TW -off"", ""/p""")
            Return True
        Else
            ' On the report path any failure is thrown into the Catch, which aborts the job.
            Try
                ' CoReports 印刷開始
                Ret = CoRep.iPrintStart(0, PrinterName, "", "CoReports Document")
                ' A nonzero result from iPrintStart is turned into an exception, so the Catch
                ' handles it like any other print error.
                If Ret <> 0 Then
                    Throw New ApplicationException("Print Start Error. (" & Ret.ToString & ")")
                End If

                ' Each size number opens its own form file from the Crf folder; a size with no
                ' file leaves Crf as Nothing.
                Select Case gLabelSize
                    Case 2
                        Crf = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\060-040-B1.Crf")
                    Case 3
                        Crf = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\055-015-Q1.Crf")
                    Case 4
                        Crf = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\060-040-Q1.Crf")
                    Case 5
                        Crf = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\060-030-Q1.Crf")
                    Case 6
                        Crf = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\070-025-Q1.Crf")
                    Case 7
                        Crf = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\070-030-Q1.Crf")
                    Case 8
                        Crf = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\070-025-B1.Crf")
                    Case 11
                        Crf = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\Letter-Q1.Crf")
                    Case Else
                        Crf = Nothing
                End Select

                ' Walks the grid rows in display order, moving the current cell so that CurrentRow
                ' is the row being printed.
                For ix = 0 To DataGridView1.RowCount - 1 Step 1
                    DataGridView1.CurrentCell = DataGridView1.Rows(ix).Cells(1)
                    If DataGridView1.CurrentRow.Cells(9).Value = "" Or getMidB(DataGridView1.CurrentRow.Cells(9).Value, 0, 4) = "警告" Then
                        Sx = CInt(DataGridView1.CurrentRow.Cells(0).Value)

                        Dim Crfx As CoReports.CrForm
                        ' Crfx refers to Crf itself and is cleared before each row, so no field
                        ' carries over from the previous label.
                        Crfx = Crf
                        Crfx.ClearAllFields()
                        ' Each size fills its own set of named fields. Sizes 3 to 7 put WK, built
                        ' as for the size 10 CSV, into the CrQR data of MEI02_01.
                        Select Case gLabelSize
                            Case 2
                                Crfx.CrObjects("HED01").Text = DataGridView1.CurrentRow.Cells(1).Value
                                Crfx.CrObjects("MEI01_01").Text = DataGridView1.CurrentRow.Cells(2).Value
                                Crfx.CrObjects("MEI02_01").Text = DataGridView1.CurrentRow.Cells(2).Value
                                Crfx.CrObjects("MEI03_01").Text = DataGridView1.CurrentRow.Cells(3).Value
                                Crfx.CrObjects("MEI04_01").Text = " "
                                Crfx.CrObjects("MEI05_01").Text = Format(Integer.Parse(DataGridView1.CurrentRow.Cells(5).Value), "#####0")
                                Crfx.CrObjects("MEI06_01").Text = DataGridView1.CurrentRow.Cells(4).Value
                                Crfx.CrObjects("MEI07_01").Text = DataGridView1.CurrentRow.Cells(4).Value
                                Crfx.CrObjects("MEI08_01").Text = " "
                                ' The price gets thousands separators and at most two decimals;
                                ' for example, 1234.5 prints as 1,234.5.
                                Crfx.CrObjects("MEI09_01").Text = Format(Double.Parse(DataGridView1.CurrentRow.Cells(6).Value), "###,###,##0.##")
                            Case 3, 6
                                WK = String.Format("{0, -20}", (DataGridView1.CurrentRow.Cells(2).Value)) & _
                                     String.Format("{0, -10}", (DataGridView1.CurrentRow.Cells(4).Value)) & _
                                     String.Format("{0, 10}", 0)

                                Crfx.CrObjects("MEI01_01").Text = DataGridView1.CurrentRow.Cells(2).Value
                                Crfx.CrObjects("MEI02_01").CrQR.Data = WK
                                Crfx.CrObjects("MEI03_01").Text = DataGridView1.CurrentRow.Cells(3).Value
                                Crfx.CrObjects("MEI04_01").Text = DataGridView1.CurrentRow.Cells(4).Value
                            Case 4
                                WK = String.Format("{0, -20}", (DataGridView1.CurrentRow.Cells(2).Value)) & _
                                     String.Format("{0, -10}", (DataGridView1.CurrentRow.Cells(4).Value)) & _
                                     String.Format("{0, 10}", 0)

                                Crfx.CrObjects("HED01").Text = DataGridView1.CurrentRow.Cells(1).Value
                                Crfx.CrObjects("MEI01_01").Text = DataGridView1.CurrentRow.Cells(2).Value
                                Crfx.CrObjects("MEI02_01").CrQR.Data = WK
                                Crfx.CrObjects("MEI03_01").Text = DataGridView1.CurrentRow.Cells(3).Value
                                Crfx.CrObjects("MEI04_01").Text = " "
                                Crfx.CrObjects("MEI05_01").Text = Format(Integer.Parse(DataGridView1.CurrentRow.Cells(5).Value), "#####0")
                                Crfx.CrObjects("MEI06_01").Text = DataGridView1.CurrentRow.Cells(4).Value
                                Crfx.CrObjects("MEI07_01").Text = " "
                                Crfx.CrObjects("MEI08_01").Text = " "
                                Crfx.CrObjects("MEI09_01").Text = Format(Double.Parse(DataGridView1.CurrentRow.Cells(6).Value), "###,###,##0.##")
                            Case 5
                                WK = String.Format("{0, -20}", (DataGridView1.CurrentRow.Cells(2).Value)) & _
                                     String.Format("{0, -10}", (DataGridView1.CurrentRow.Cells(4).Value)) & _
                                     String.Format("{0, 10}", 0)

                                Crfx.CrObjects("MEI01_01").Text = DataGridView1.CurrentRow.Cells(2).Value
                                Crfx.CrObjects("MEI02_01").CrQR.Data = WK
                                Crfx.CrObjects("MEI03_01").Text = DataGridView1.CurrentRow.Cells(3).Value
                                Crfx.CrObjects("MEI04_01").Text = DataGridView1.CurrentRow.Cells(11).Value
                                Crfx.CrObjects("MEI05_01").Text = ""
                                Crfx.CrObjects("MEI06_01").Text = DataGridView1.CurrentRow.Cells(4).Value
                                Crfx.CrObjects("MEI07_01").Text = Format(Double.Parse(DataGridView1.CurrentRow.Cells(6).Value), "###,###,##0.##")
                            Case 7
                                WK = String.Format("{0, -20}", (DataGridView1.CurrentRow.Cells(2).Value)) & _
                                     String.Format("{0, -10}", (DataGridView1.CurrentRow.Cells(4).Value)) & _
                                     String.Format("{0, 10}", 0)

                                Crfx.CrObjects("HED01").Text = DataGridView1.CurrentRow.Cells(1).Value
                                Crfx.CrObjects("MEI01_01").Text = DataGridView1.CurrentRow.Cells(2).Value
                                Crfx.CrObjects("MEI02_01").CrQR.Data = WK
                                Crfx.CrObjects("MEI03_01").Text = DataGridView1.CurrentRow.Cells(11).Value
                                Crfx.CrObjects("MEI04_01").Text = DataGridView1.CurrentRow.Cells(4).Value
                                Crfx.CrObjects("MEI05_01").Text = DataGridView1.CurrentRow.Cells(3).Value
                                ' A 最低在庫数 of 0 is printed as a blank rather than 0.
                                If DataGridView1.CurrentRow.Cells(12).Value = 0 Then
                                    Crfx.CrObjects("MEI06_01").Text = ""
                                Else
                                    Crfx.CrObjects("MEI06_01").Text = DataGridView1.CurrentRow.Cells(12).Value
                                End If
                            Case 8
                                Crfx.CrObjects("HED01").Text = DataGridView1.CurrentRow.Cells(1).Value
                                Crfx.CrObjects("MEI01_01").Text = DataGridView1.CurrentRow.Cells(2).Value
                                Crfx.CrObjects("MEI02_01").Text = DataGridView1.CurrentRow.Cells(2).Value
                                Crfx.CrObjects("MEI03_01").Text = DataGridView1.CurrentRow.Cells(3).Value
                                Crfx.CrObjects("MEI04_01").Text = DataGridView1.CurrentRow.Cells(13).Value
                                Crfx.CrObjects("MEI05_01").Text = Format(Integer.Parse(DataGridView1.CurrentRow.Cells(5).Value), "#####0")
                            Case 11
                                Dim strHinCD    As String
                                Dim strHinLoc   As String
                                strHinCD = DataGridView1.CurrentRow.Cells(2).Value
                                ' Size 11 also prints the 棚番コード, fetched for each row by
                                ' HinLocGet; an unknown code prints an empty location.
                                strHinLoc = HinLocGet(strHinCD)
                                Crfx.CrObjects("MEI01_01").Text = strHinCD
                                Crfx.CrObjects("MEI01_02").Text = strHinCD
                                Crfx.CrObjects("MEI01_03").Text = strHinCD
                                Crfx.CrObjects("MEI02_01").Text = DataGridView1.CurrentRow.Cells(3).Value
                                Crfx.CrObjects("MEI02_02").Text = DataGridView1.CurrentRow.Cells(3).Value
                                Crfx.CrObjects("MEI02_03").Text = DataGridView1.CurrentRow.Cells(3).Value
                                Crfx.CrObjects("MEI03_01").Text = strHinLoc
                                Crfx.CrObjects("MEI03_02").Text = strHinLoc
                                Crfx.CrObjects("MEI04_01").CrQR.Data = strHinCD
                                Crfx.CrObjects("MEI04_02").CrQR.Data = strHinCD
                                Crfx.CrObjects("MEI05_01").Text = DataGridView1.CurrentRow.Cells(1).Value
                                Crfx.CrObjects("MEI06_01").Text = DataGridView1.CurrentRow.Cells(11).Value
                                Crfx.CrObjects("MEI06_02").Text = DataGridView1.CurrentRow.Cells(11).Value
                        End Select
                        ' The filled form is printed once per copy from 発行枚数 in Cells(7), so 3
                        ' means three PrintOut calls. Any nonzero result aborts the whole job.
                        For Px = 1 To CInt(DataGridView1.CurrentRow.Cells(7).Value) Step 1
                            Ret = Crf.PrintOut()
                            If Ret <> 0 Then
                                Throw New Exception("Err:PrintOut(" & CoRep.sGetErrMessage(Ret))
                            End If
                        Next Px
                        Crfx = Nothing
                        ' A row is recorded for deletion only after all of its copies have
                        ' printed.
                        Printed.Add(Sx)
                    End If
                Next ix

                ' CoReports 印刷終了
                Ret = CoRep.iPrintEnd(0, FrmPro01)
                ' The job must end without error before any row is deleted, so a failed end keeps
                ' every row.
                If Ret <> 0 Then
                    Throw New ApplicationException("Print End Error. " & Ret.ToString & ")")
                End If
                '削除
                For Each Sx In Printed
                    ' Deletes each printed row by 連番. A failure stops at that row, and the later
                    ' rows stay in the table.
                    sSql = "DELETE FROM Temp発行登録 WHERE 端末番号 = " & gTerminalNo.ToString & " AND 連番 = " & Sx.ToString
                    If CDbCtrl.QueryDbByCmdExecute(sSql) < 0 Then
                        MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Return False
                    End If
                Next Sx

            Catch ex As Exception

                ' Any CoReports error is shown and the job is aborted, and the method still
                ' returns True below, so the caller shows no second message. No row is deleted, so
                ' every row stays for the next issue.
                MsgBox(Err.Description, MsgBoxStyle.Exclamation)

                ' CoReports 印刷中止
                CoRep.vPrintAbort(0)
            End Try
            Return True
        End If

    End Function

    ''' <summary>
    ''' Reads rows from the first worksheet through Excel automation and validates each one. Every
    ''' row is inserted into the work table with its problem text in Excel取込, so invalid rows appear
    ''' in the grid but cannot be printed. Returns False when Excel cannot be started or an insert
    ''' fails.
    ''' </summary>
    Private Function ExcelImport(ByVal XlsFileName As String) As Boolean
        Dim sSql    As String
        Dim TbRec   As Collection = Nothing
        Dim Err001  As String = ""
        Dim ErrFlg  As Boolean = False
        Dim iDate   As Date
        Dim ix      As Integer = 1
        Dim iNo     As String
        Dim iHin    As String
        Dim iLot    As String
        Dim iSu     As Integer
        Dim iTan    As Double
        Dim iKa     As Integer
        Dim objExcel As Object
        Dim Wbk As Object
        Dim Wst As Object

        Try
            ' Late-bound automation; a failure to create the object is reported as Excel not being
            ' installed.
            objExcel = CreateObject("Excel.Application")
        Catch ex As System.Exception
            MsgBox("Microsoft Excel インストールされていません。", MsgBoxStyle.Critical, "異常")
            Return False
        End Try
        Try
        'Excel アプリケーション非表示	False
        With objExcel
            'ブックを開く
            Wbk = .Workbooks.Open(XlsFileName)
            'シートインデックス指定でシートオブジェクト取得()
            Wst = Wbk.Worksheets(1)
            .DisplayAlerts = False
            .Visible = False
        End With

        ' Row 1 is skipped as a header: ix starts at 1 and is raised before the first read, so
        ' data begins at row 2. The columns are 1 date, 2 code, 3 lot, 4 quantity, 5 price, 6
        ' copies.
        Do
            ix += 1
            '物品CDが無い場合
            If Trim(Wst.Cells(ix, 2).Text.ToString) = "" Then
                ' The first row with a blank 物品CD cell ends the import, so rows after a gap are
                ' never read.
                Exit Do
            End If
            ' The title shows a running count; ix - 1 is the data row number, so sheet row 2 shows
            ' 000001.
            Me.Text = "棚番１０" & "  件数:" & String.Format("{0:D6}", (ix - 1))
            Err001 = ""
            ' A blank date defaults to today. An unparsable date also gets today, but the row is
            ' marked as an error.
            If Trim(Wst.Cells(ix, 1).Value) = "" Then
                iNo = Format(Today, "yyyy/MM/dd")
            Else
                If Date.TryParse(Trim(Wst.Cells(ix, 1).Value), iDate) = False Then
                    Err001 = "異常:「発行日」日付形式以外"
                    iNo = Format(Today, "yyyy/MM/dd")
                Else
                    iNo = Format(iDate, "yyyy/MM/dd")
                End If
            End If
            ' Codes and lots are trimmed and upper-cased before the checks and lookups.
            iHin = Trim(Wst.Cells(ix, 2).Value).ToUpper
            If iHin = "" Then
                Err001 = "異常:「物品CD」未入力"
            End If
            ' A code longer than 20 by chkLength marks the row and is cut with getMidB; lots are
            ' limited to 10 the same way.
            If chkLength(iHin) > 20 Then
                Err001 = "異常:「物品CD」桁溢れ"
                iHin = getMidB(iHin, 0, 20)
            End If
            iLot = Trim(Wst.Cells(ix, 3).Value).ToUpper
            If chkLength(iLot) > 10 Then
                Err001 = "異常:「LotNo.」桁溢れ"
                iLot = getMidB(iLot, 0, 10)
            End If
            ' Err001 holds one message, and each later check overwrites it, so the stored text
            ' names the last problem found in the row.
            If Integer.TryParse(Trim(Wst.Cells(ix, 4).Value), 1) = False Then
                Err001 = "異常:「数量」数値以外"
                iSu = 0
            Else
                iSu = Trim(Wst.Cells(ix, 4).Value)
            End If
            ' An out-of-range quantity is stored as 0, with the value in the message. Non-numeric
            ' text first sets 数値以外 and iSu 0, and this check then overwrites the message with
            ' 範囲以外(0).
            If iSu < 1 Or iSu > 999999 Then
                Err001 = "異常:「数量」範囲以外(" & iSu.ToString & ")"
                iSu = 0
            End If
            ' With the price box read-only the price column is ignored and 0 stored. Otherwise a
            ' blank means 0, and values must lie between 0 and 99999999.99.
            If TextBox5.ReadOnly = True Then
                iTan = 0
            Else
                If Trim(Wst.Cells(ix, 5).Value) = "" Then
                    iTan = 0
                Else
                    If Double.TryParse(Trim(Wst.Cells(ix, 5).Value), 1) = False Then
                        Err001 = "異常:「受入単価」数値以外"
                        iTan = 0
                    Else
                        iTan = Trim(Wst.Cells(ix, 5).Value)
                    End If
                End If
                If iTan < 0 Or iTan > 99999999.99 Then
                    Err001 = "異常:「受入単価」範囲以外(" & iTan.ToString & ")"
                    iTan = 0
                End If
            End If
            ' Copies follow the quantity rules: a non-numeric value, or one outside 1 to 999999,
            ' is stored as 0.
            If Integer.TryParse(Trim(Wst.Cells(ix, 6).Value), 1) = False Then
                Err001 = "異常:「発行枚数」数値以外"
                iKa = 0
            Else
                iKa = Trim(Wst.Cells(ix, 6).Value)
            End If
            If iKa < 1 Or iKa > 999999 Then
                Err001 = "異常:「発行枚数」範囲以外(" & iKa.ToString & ")"
                iKa = 0
            End If
            '物品チェック
            sSql = "SELECT 物品コード, 物品名, 管理区分 FROM 物品マスタ WHERE 物品コード = '" & Replace(Trim(iHin), "'", "''") & "'"
            If TbRec IsNot Nothing Then
                TbRec = Nothing
            End If
            ' The master lookup runs even when the code was blank or cut, so a code not in the
            ' master sets マスタ未登録 and hides any earlier message.
            TbRec = CDbCtrl.SelectDbByCmdArray(sSql)
            If TbRec.Count = 0 Then
                Err001 = "異常:「物品CD」マスタ未登録"
            Else
                ' The lot rules follow 管理区分: 0 forbids a lot, any other value requires one, and 2
                ' also allows only a quantity of 1.
                If TbRec.Item(1).Item("管理区分") = 0 Then
                    If Trim(iLot) <> "" Then
                        Err001 = "異常:「LotNo.」入力不要"
                    End If
                Else
                    If Trim(iLot) = "" Then
                        Err001 = "異常:「LotNo.」未入力"
                    End If
                End If
                '管理区分
                If TbRec.Item(1).Item("管理区分") = 2 Then
                    If iSu < 1 Or iSu > 1 Then
                        Err001 = "異常:「数量」範囲以外（単品管理）"
                        iSu = 0
                    End If
                End If
            End If
            ' ErrFlg records that at least one row had a message, for the summary warning at the
            ' end.
            If Trim(Err001) <> "" Then
                ErrFlg = True
            End If
            ' Rows with problems are inserted too, each taking the next 連番.
            GridIndexMax += 1
            ' Unlike the manual insert, the price is concatenated into the SQL as well. The code
            ' and lot have their quotes doubled, while the date and the message are built by this
            ' method.
            sSql = "INSERT INTO Temp発行登録 (端末番号, 連番, 発行日付, 物品コード, ロット番号, 数量, 受入単価, 発行枚数, Excel取込) VALUES( " & " " & gTerminalNo.ToString & ", " & GridIndexMax.ToString & ",'" & Trim(iNo) & "','" & Replace(Trim(iHin), "'", "''") & "','" & Replace(Trim(iLot), "'", "''") & "', " & iSu.ToString & ", " & iTan.ToString & ", " & iKa.ToString & ",'" & Trim(Err001) & "' )"
            ' When an insert fails, the workbook and Excel are closed. Rows inserted so far stay
            ' in the table, and the grid is not reread.
            If CDbCtrl.QueryDbByCmdExecute(sSql) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Wbk.Close()
                objExcel.Quit()
                Wst = Nothing
                Wbk = Nothing
                objExcel = Nothing
                Return False
            End If
        Loop
        Catch
            ' Any other exception quits Excel and is rethrown to the caller.
            objExcel.Quit()
            Throw
        End Try

        ' On a normal end, closes the workbook, quits Excel and drops the references.
        Wbk.Close()
        objExcel.Quit()
        Wst = Nothing
        Wbk = Nothing
        objExcel = Nothing

        ' Rereads so the imported rows appear in the grid with their messages in 取込結果.
        Call DataRead()
        If ErrFlg = True Then
            MsgBox("Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If
        Return True
    End Function

    ''' <summary>
    ''' CSV counterpart of ExcelImport, with the same checks and the same insert. It reads
    ''' comma-separated Shift_JIS records with TextFieldParser and skips the first record, but it
    ''' ends and skips rows differently.
    ''' </summary>
    Private Function CsvImport(ByVal CsvFileName As String) As Boolean
        Dim sSql    As String
        Dim TbRec   As Collection = Nothing
        Dim Err001  As String = ""
        Dim ErrFlg  As Boolean = False
        Dim iDate   As Date
        Dim ix      As Integer = 0
        Dim iNo     As String
        Dim iHin    As String
        Dim iLot    As String
        Dim iSu     As Integer
        Dim iTan    As Double
        Dim iKa     As Integer

        ' A missing file is reported, and nothing is read.
        If System.IO.File.Exists(CsvFileName) = False Then
            MsgBox("指定されたファイルが存在しませんでした。" & vbCrLf & vbCrLf & "もう一度確認して下さい。", MsgBoxStyle.Exclamation, "警告")
            Return False
        End If
        ' TextFieldParser handles quoted fields, so a comma inside quotes does not split a field.
        Dim MyReader As FileIO.TextFieldParser = _
            New FileIO.TextFieldParser(CsvFileName, System.Text.Encoding.GetEncoding("Shift_Jis"))

        'フィールドが区切り文字で分けられているとする
        MyReader.TextFieldType = FileIO.FieldType.Delimited

        '区切り文字を","とする
        MyReader.SetDelimiters(",")
        Dim CurrentRow As String()
        '１行ずつ読み込む
        Do While Not MyReader.EndOfData
            '現在の行を読み込む
            CurrentRow = MyReader.ReadFields()
            ' ix counts every record read, including the header and any skipped records.
            ix += 1
            '１行目はタイトル行と想定し、処理を飛ばす
            If ix = 1 Then
                ' The first record is treated as the header.
                Continue Do
            Else
                Me.Text = "棚番１０" & "  件数:" & String.Format("{0:D6}", (ix - 1))
                ' Records with fewer than 6 fields are skipped with no message and no row, and
                ' fields past the sixth are ignored. A blank code does not end the loop here; it
                ' becomes an error row.
                If CurrentRow.Length >= 6 Then
                    Err001 = ""
                    ' The field order matches the Excel columns: date, code, lot, quantity, price,
                    ' copies.
                    If Trim(CurrentRow(0).ToString) = "" Then
                        iNo = Format(Today, "yyyy/MM/dd")
                    Else
                        If Date.TryParse(Trim(CurrentRow(0).ToString), iDate) = False Then
                            Err001 = "異常:「発行日」日付形式以外"
                            iNo = Format(Today, "yyyy/MM/dd")
                        Else
                            iNo = Format(iDate, "yyyy/MM/dd")
                        End If
                    End If

                    iHin = Trim(CurrentRow(1).ToString).ToUpper
                    If iHin = "" Then
                        Err001 = "異常:「物品CD」未入力"
                    End If
                    If chkLength(iHin) > 20 Then
                        Err001 = "異常:「物品CD」桁溢れ"
                        iHin = getMidB(iHin, 0, 20)
                    End If

                    iLot = Trim(CurrentRow(2).ToString).ToUpper

                    If chkLength(iLot) > 10 Then
                        Err001 = "異常:「LotNo.」桁溢れ"
                        iLot = getMidB(iLot, 0, 10)
                    End If
                    If Integer.TryParse(Trim(CurrentRow(3).ToString), 1) = False Then
                        Err001 = "異常:「数量」数値以外"
                        iSu = 0
                    Else
                        iSu = CInt(Trim(CurrentRow(3).ToString))
                    End If
                    If iSu < 1 Or iSu > 999999 Then
                        Err001 = "異常:「数量」範囲以外(" & iSu.ToString & ")"
                        iSu = 0
                    End If
                    ' The price is ignored when the box is read-only, as in ExcelImport.
                    If TextBox5.ReadOnly = True Then
                        iTan = 0
                    Else
                        If Trim(CurrentRow(4).ToString) <> "" Then
                            If Double.TryParse(Trim(CurrentRow(4).ToString), 1) = False Then
                                Err001 = "異常:「受入単価」数値以外"
                                iTan = 0
                            Else
                                iTan = CDbl(Trim(CurrentRow(4).ToString))
                            End If
                        Else
                            iTan = 0
                        End If
                        If iTan < 0 Or iTan > 99999999.99 Then
                            Err001 = "異常:「受入単価」範囲以外(" & iTan.ToString & ")"
                            iTan = 0
                        End If
                    End If
                    If Integer.TryParse(Trim(CurrentRow(5).ToString), 1) = False Then
                        Err001 = "異常:「発行枚数」数値以外"
                        iKa = 0
                    Else
                        iKa = CInt(Trim(CurrentRow(5).ToString))
                    End If
                    If iKa < 1 Or iKa > 999999 Then
                        Err001 = "異常:「発行枚数」範囲以外(" & iKa.ToString & ")"
                        iKa = 0
                    End If
                    '物品チェック
                    sSql = "SELECT 物品コード, 物品名, 管理区分 FROM 物品マスタ WHERE 物品コード = '" & Replace(Trim(iHin), "'", "''") & "'"
                    If TbRec IsNot Nothing Then
                        TbRec = Nothing
                    End If
                    ' Master check as in ExcelImport: an unknown code, lot presence by 管理区分, and
                    ' quantity 1 for 管理区分 2.
                    TbRec = CDbCtrl.SelectDbByCmdArray(sSql)
                    If TbRec.Count = 0 Then
                        Err001 = "異常:「物品CD」マスタ未登録"
                    Else
                        If TbRec.Item(1).Item("管理区分") = 0 Then
                            If Trim(iLot) <> "" Then
                                Err001 = "異常:「LotNo.」入力不要"
                            End If
                        Else
                            If Trim(iLot) = "" Then
                                Err001 = "異常:「LotNo.」未入力"
                            End If
                        End If
                        '管理区分
                        If TbRec.Item(1).Item("管理区分") = 2 Then
                            If iSu < 1 Or iSu > 1 Then
                                Err001 = "異常:「数量」範囲以外（単品管理）"
                                iSu = 0
                            End If
                        End If
                    End If
                    If Trim(Err001) <> "" Then
                        ErrFlg = True
                    End If
                    ' Each record that reaches here, valid or not, takes the next 連番.
                    GridIndexMax += 1
                    sSql = "INSERT INTO Temp発行登録 (端末番号, 連番, 発行日付, 物品コード, ロット番号, 数量, 受入単価, 発行枚数, Excel取込) VALUES( " & " " & gTerminalNo.ToString & ", " & GridIndexMax.ToString & ",'" & Trim(iNo) & "','" & Replace(Trim(iHin), "'", "''") & "','" & Replace(Trim(iLot), "'", "''") & "', " & iSu.ToString & ", " & iTan.ToString & ", " & iKa.ToString & ",'" & Trim(Err001) & "' )"
                    ' On failure the reader is closed, and earlier inserts remain in the table.
                    If CDbCtrl.QueryDbByCmdExecute(sSql) < 0 Then
                        MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        MyReader.Close()
                        Return False
                    End If
                End If
            End If
        Loop

        MyReader.Close()

        ' Rereads the table and warns once if any record carried a message.
        Call DataRead()
        If ErrFlg = True Then
            MsgBox("Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns a product's 棚番コード from the master, or an empty string when the code is not found.
    ''' </summary>
    Private Function HinLocGet(ByVal HinCode As String) As String
        Dim sSql    As String
        Dim TbRec   As Collection = Nothing
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' Replaces the shared CDbCtrl with a new helper, as DataRead and HinCheck do.
        CDbCtrl = New ClassDbCtrl
        sSql = "SELECT 物品コード, 物品名, 棚番コード FROM 物品マスタ WHERE 物品コード = '" & Replace(Trim(HinCode), "'", "''") & "'"
        If TbRec IsNot Nothing Then
            TbRec = Nothing
        End If
        TbRec = CDbCtrl.SelectDbByCmdArray(sSql)
        If TbRec.Count = 0 Then
            Return ""
        Else
            Return CStr(TbRec.Item(1).Item("棚番コード"))
        End If
    End Function

End Class
