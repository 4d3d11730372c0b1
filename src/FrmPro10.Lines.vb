' Drives a receiving screen: header fields (item, supplier, lot, quantity, unit price, location,
' staff) are checked against master tables, and issue lines are kept per terminal in Temp入出登録 and
' shown in DataGridView1 through GridDT. The lookup functions HinCheck, SiiCheck, LocCheck and
' SyaCheck fill the name fields, and HinCheck also decides whether the lot field can be edited;
' BtnFnc08 runs them with messages before writing. Issue lines are edited in a detail panel whose
' Tag holds the mode (0 browse, 1 insert, 2 edit), set by DataIns and DataUpd and reset by
' DataEnd. After a save or a temp-table clear, DispClear then DataRead rebuild the form, and
' DataRead rebinds the detail controls to the new GridDT.
Imports Zaiko10.MdlCommon

Partial Public Class FrmPro10
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, focusing the field at
    ''' fault; only when all pass does it confirm, write, and reset the form.
    ''' </summary>
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click

        ' Length checks come before any parsing, so an overlong entry is reported as too long
        ' rather than as an invalid value.
        If chkMaxLength(TextBox3) = False Then

            MsgBox("物品CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox3.SelectAll()

            TextBox3.Focus()

            Exit Sub

        End If

        If chkMaxLength(TextBox5) = False Then

            MsgBox("仕入先CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox5.SelectAll()

            TextBox5.Focus()

            Exit Sub

        End If

        If chkMaxLength(TextBox7) = False Then

            MsgBox("LotNo.の文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox7.SelectAll()

            TextBox7.Focus()

            Exit Sub

        End If

        If chkMaxLength(TextBox8) = False Then

            MsgBox("入庫数の文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox8.SelectAll()

            TextBox8.Focus()

            Exit Sub

        End If

        If chkMaxLength(TextBox9) = False Then

            MsgBox("受入単価の文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox9.SelectAll()

            TextBox9.Focus()

            Exit Sub

        End If

        If chkMaxLength(TextBox1) = False Then

            MsgBox("棚番CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox1.SelectAll()

            TextBox1.Focus()

            Exit Sub

        End If

        If chkMaxLength(TextBox17) = False Then

            MsgBox("担当者CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox17.SelectAll()

            TextBox17.Focus()

            Exit Sub

        End If

        If Trim(TextBox3.Text) = "" Then

            MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox3.Focus()

            Exit Sub

        End If

        ' With True, HinCheck only reports and does not auto-fill supplier or price, so values the
        ' user typed are kept; it can still reset the lot to blank or 自動割付 by 管理区分, which is why
        ' the lot check follows it.
        If HinCheck(True) = False Then

            Exit Sub

        End If

        If TextBox7.ReadOnly = False And Trim(TextBox7.Text) = "" Then

            MsgBox("LotNo.が未入力です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox7.Focus()

            Exit Sub

        End If

        If SiiCheck(True) = False Then

            Exit Sub

        End If

        If TextBox7.ReadOnly = False And Trim(TextBox7.Text) = "" Then

            ' TextBox10 must already hold an integer text; Int32.Parse throws on anything else.
            If Int32.Parse(Trim(TextBox10.Text)) > 0 Then

                MsgBox("LotNo.が未入力です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

                TextBox7.Focus()

                Exit Sub

            End If

        End If

        ' A blank quantity becomes "0", which then fails the range check below, so blank is
        ' reported as an invalid value.
        If Trim(TextBox8.Text) = "" Then TextBox8.Text = "0"

        If Int32.TryParse(Trim(TextBox8.Text), Nothing) = False Then

            MsgBox("入庫数の値が不正です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox8.SelectAll()

            TextBox8.Focus()

            Exit Sub

        End If

        ' Accepted range is 1 to 999999 inclusive.
        If Int32.Parse(Trim(TextBox8.Text)) < 1 Or _
        Int32.Parse(Trim(TextBox8.Text)) > 999999 Then

            MsgBox("入庫数の値が不正です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox8.SelectAll()

            TextBox8.Focus()

            Exit Sub

        End If

        ' For 管理区分 2 with lot Tag 1, a positive TextBox10 must be exactly 1; the two comparisons
        ' reduce to "<> 1", so 2 is rejected and 0 is let through.
        If TextBox3.Tag = 2 And TextBox7.Tag = 1 Then

            If Int32.Parse(Trim(TextBox10.Text)) > 0 Then
                If Int32.Parse(Trim(TextBox10.Text)) < 1 Or _
                Int32.Parse(Trim(TextBox10.Text)) > 1 Then

                    MsgBox("入庫数の値が不正です。（単品管理）", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

                    TextBox8.SelectAll()

                    TextBox8.Focus()

                    Exit Sub

                End If

            End If

        End If

        ' Blank price is allowed and stored as 0.00.
        If Trim(TextBox9.Text) = "" Then TextBox9.Text = "0.00"

        If Double.TryParse(Trim(TextBox9.Text), Nothing) = False Then

            MsgBox("受入単価の値が不正です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox9.SelectAll()

            TextBox9.Focus()

            Exit Sub

        End If

        ' Accepted range is 0 to 99999999.99 inclusive.
        If Not (Double.Parse(Trim(TextBox9.Text)) >= 0 And
        Double.Parse(Trim(TextBox9.Text)) <= 99999999.99) Then

            MsgBox("受入単価の値が不正です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox9.SelectAll()

            TextBox9.Focus()

            Exit Sub

        End If

        ' A negative TextBox10 is reported as issues exceeding receipts.
        If Int32.Parse(Trim(TextBox10.Text)) < 0 Then

            MsgBox("入庫数と出庫数の大小関係に誤りがあります。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            TextBox8.SelectAll()

            TextBox8.Focus()

            Exit Sub

        End If

        ' Location is required only when TextBox10 is positive, e.g. 0 lets a blank location pass.
        If Trim(TextBox1.Text) = "" Then

            If Int32.Parse(Trim(TextBox10.Text)) > 0 Then

                MsgBox("棚番CDが未入力です。（在庫登録の為）", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

                TextBox1.Focus()

                Exit Sub

            End If

        End If

        If LocCheck(True) = False Then

            Exit Sub

        End If

        If SyaCheck(True) = False Then

            Exit Sub

        End If

        ' ZaiCheck runs only for 管理区分 2.
        If TextBox3.Tag = 2 Then

            If ZaiCheck(True) = False Then

                Exit Sub

            End If

        End If

        ' A pending line edit is cancelled, not saved: edit mode restores the old values and
        ' insert mode drops the new row, so only committed lines are written.
        If TableLayoutPanel8.Enabled = True Then

            BtnFnc10_Click(sender, e)

        End If

        If GridDT Is Nothing Then

            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

            Exit Sub

        End If

        ' DataUpdate1 writes the receipt and one row per line; DataUpdate2 (単品, 自動割付) writes one
        ' row per unit received and per unit issued (入庫数 + 入庫数 - 残数).
        Dim iRows As Integer = 1 + DataGridView1.RowCount
        ' Example: 入庫数 3 and TextBox10 1 give 2*3-1 = 5 rows instead of 1 + grid rows.
        If Trim(TextBox7.Text) = "自動割付" And TextBox3.Tag = 2 Then iRows = 2 * Int32.Parse(Trim(TextBox8.Text)) - Int32.Parse(Trim(TextBox10.Text))
        ' The write goes ahead only when CheckDemoLimit returns True for 実績データ with the row count
        ' above.
        If CheckDemoLimit("実績データ", iRows) = True Then

            If MsgBox("更新します。" & vbNewLine & vbNewLine & "よろしいですか？", _
            MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then

                DataGridView1.Focus()

                Exit Sub

            End If
            ' Any lot other than 自動割付 goes through DataUpdate1; with 自動割付 the writer is picked by
            ' 管理区分, and a value other than 1 or 2 writes nothing.
            If Trim(TextBox7.Text) <> "自動割付" Then
                If DataUpdate1() = False Then

                    MsgBox("データ更新中にエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")

                End If

            Else

                If TextBox3.Tag = 1 Then
                    If DataUpdate1() = False Then

                        MsgBox("データ更新中にエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")

                    End If
                End If
                If TextBox3.Tag = 2 Then
                    If DataUpdate2() = False Then

                        MsgBox("データ更新中にエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")

                    End If
                End If

            End If

            ' Runs whether the write succeeded or failed, clearing the header and reloading the
            ' lines.
            DispClear()
            DataRead()

            If DataGridView1.RowCount > 0 Then

                ' Column 1 is used because column 0 is hidden by DataRead.
                DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Acts as cancel while the detail panel is open and as close otherwise; BtnFnc08 also calls it
    ''' directly.
    ''' </summary>
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click

        If TableLayoutPanel8.Enabled = True Then

            ' In edit mode the bindings have already written typed values into the row, so each
            ' cell is restored from its Tag and ReadValue pulls those values back into the detail
            ' controls.
            If TableLayoutPanel8.Tag = 2 Then

                For i = 0 To DataGridView1.CurrentRow.Cells.Count - 1

                    DataGridView1.CurrentRow.Cells(i).Value = DataGridView1.CurrentRow.Cells(i).Tag

                Next

                DateTimePicker2.DataBindings("TEXT").ReadValue()

                TextBox12.DataBindings("TEXT").ReadValue()

                TextBox13.DataBindings("TEXT").ReadValue()

                TextBox14.DataBindings("TEXT").ReadValue()

                TextBox15.DataBindings("TEXT").ReadValue()

                TextBox16.DataBindings("TEXT").ReadValue()

            End If

            DataEnd()

        Else

            Close()

        End If

    End Sub

    ''' <summary>
    ''' Resets the header to its defaults and drops the grid data; callers follow it with DataRead
    ''' to reload lines.
    ''' </summary>
    Private Sub DispClear()

        If GridDT IsNot Nothing Then

            GridDT = Nothing

            DataGridView1.DataSource = Nothing

        End If

        ' The default location comes from key DEF-LOC in section SYSTEM of Zaiko10.Ini in the
        ' application path.
        TextBox1.Text = getIniFileString(strAppRunPathName & "\" & "Zaiko10" & ".Ini", _
        "SYSTEM", "DEF-LOC")

        TextBox2.Text = ""

        TextBox3.Text = ""

        TextBox4.Text = ""

        TextBox5.Text = ""

        TextBox6.Text = ""

        TextBox7.Text = ""

        ' Defaults: quantity 1, price 0.00, TextBox10 0, both dates today.
        TextBox8.Text = "1"

        TextBox9.Text = "0.00"

        TextBox10.Text = "0"

        TextBox12.Text = ""

        TextBox13.Text = ""

        TextBox14.Text = "0"

        TextBox15.Text = "0.00"

        TextBox16.Text = ""

        TextBox17.Text = ""

        TextBox18.Text = ""

        DateTimePicker1.Value = Today

        DateTimePicker2.Value = Today

        TableLayoutPanel8.Enabled = False

        DateTimePicker1.Focus()

        ' When TextBox17.Tag is 1 the logged-in staff code is prefilled.
        If TextBox17.Tag = 1 Then

            TextBox17.Text = strLoginSyaCD

        End If

        ' Called with False so names are filled silently without warning messages.
        LocCheck(False)

        SyaCheck(False)

    End Sub

    ''' <summary>
    ''' Appends a new issue line to GridDT and switches the buttons and detail panel into insert
    ''' mode.
    ''' </summary>
    Private Sub DataIns()

        Dim Nrow As DataRow = GridDT.NewRow

        ' Numbered one past GridIndexMax, which this method reads but does not change.
        Nrow("連番") = GridIndexMax + 1

        Nrow("入出庫日付") = Format(DateTimePicker1.Value, "yyyy/MM/dd")

        Nrow("出荷先コード") = ""

        Nrow("出荷先名") = ""

        Nrow("出庫数") = "1"

        ' Label18.Tag holds the item's 払出単価 set by HinCheck, or "0.00" when no item is entered.
        Nrow("払出単価") = Label18.Tag

        Nrow("出庫理由") = ""

        Nrow("Excel取込") = ""

        GridDT.Rows.Add(Nrow)

        ' Moving the current cell to the new last row makes the bound detail controls show and
        ' edit that row.
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1)

        BtnFnc01.Text = "登録"

        BtnFnc02.Text = "取消"

        BtnFnc03.Text = ""

        BtnFnc04.Text = ""

        BtnFnc05.Text = ""

        BtnFnc06.Text = ""

        BtnFnc09.Text = ""

        BtnFnc10.Text = "中止"

        BtnFnc01.Enabled = True

        BtnFnc02.Enabled = True

        BtnFnc03.Enabled = False

        BtnFnc04.Enabled = False

        BtnFnc05.Enabled = False

        BtnFnc06.Enabled = False

        DataGridView1.Enabled = False

        ' Tag 1 tells DataEnd to remove this row when the edit is cancelled.
        TableLayoutPanel8.Tag = 1

        TableLayoutPanel8.Enabled = True

        DateTimePicker2.Focus()

    End Sub

    ''' <summary>
    ''' Switches to edit mode on the current line; edits go straight into the existing row through
    ''' the bindings.
    ''' </summary>
    Private Sub DataUpd()

        BtnFnc01.Text = "登録"

        BtnFnc02.Text = "取消"

        BtnFnc03.Text = ""

        BtnFnc04.Text = ""

        BtnFnc05.Text = ""

        BtnFnc06.Text = ""

        BtnFnc09.Text = ""

        BtnFnc10.Text = "中止"

        BtnFnc01.Enabled = True

        BtnFnc02.Enabled = True

        BtnFnc03.Enabled = False

        BtnFnc04.Enabled = False

        BtnFnc05.Enabled = False

        BtnFnc06.Enabled = False

        DataGridView1.Enabled = False

        TableLayoutPanel8.Tag = 2

        TableLayoutPanel8.Enabled = True

        DateTimePicker2.Focus()

    End Sub

    ''' <summary>
    ''' Leaves insert or edit mode and returns the buttons, grid and panel to browse mode.
    ''' </summary>
    Private Sub DataEnd()

        If TableLayoutPanel8.Tag = 1 Then

            ' In insert mode the current row is the one DataIns added, so cancelling removes it.
            DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)

            If DataGridView1.RowCount <> 0 Then

                DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Selected = True

            End If

        End If

        BtnFnc01.Text = ""

        BtnFnc02.Text = ""

        BtnFnc03.Text = "追加"

        BtnFnc04.Text = "訂正"

        BtnFnc05.Text = "削除"

        BtnFnc06.Text = "全削除"

        BtnFnc10.Text = "閉じる"

        BtnFnc01.Enabled = False

        BtnFnc02.Enabled = False

        BtnFnc03.Enabled = True

        BtnFnc04.Enabled = True

        BtnFnc05.Enabled = True

        BtnFnc06.Enabled = True

        DataGridView1.Enabled = True

        ' Tag 0 marks browse mode for BtnFnc08 and BtnFnc10.
        TableLayoutPanel8.Tag = 0

        TableLayoutPanel8.Enabled = False

        DataGridView1.Focus()

    End Sub

    ''' <summary>
    ''' Deletes this terminal's lines from Temp入出登録 and reloads an empty form.
    ''' </summary>
    Private Sub TempTableClear()

        Dim SqlCmdStr As String

        Dim RetStr As Integer: RetStr = 0

        SqlCmdStr = "DELETE FROM Temp入出登録 WHERE 端末番号 = " & gTerminalNo.ToString

        RetStr = CDbCtrl.QueryDbByCmdExecute(SqlCmdStr)

        ' A negative result is treated as failure; the grid and GridIndexMax are then left as they
        ' were.
        If RetStr < 0 Then

            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")

            Exit Sub

        End If

        GridIndexMax = 0

        DispClear()
        DataRead()

    End Sub

    ''' <summary>
    ''' Reloads this terminal's lines into GridDT, formats the grid, and rebinds the detail controls
    ''' to the new table.
    ''' </summary>
    Private Sub DataRead()

        Dim SqlCmdStr As String

        If GridDT IsNot Nothing Then

            GridDT = Nothing

        End If

        If CDbCtrl IsNot Nothing Then

            CDbCtrl = Nothing

        End If

        ' A fresh ClassDbCtrl is created on each call, the same pattern the lookup functions use.
        CDbCtrl = New ClassDbCtrl

        ' LEFT OUTER JOIN keeps lines whose shipping code has no master entry, listing them with
        ' an empty name.
        SqlCmdStr = "SELECT A.連番, " & _
        "A.入出庫日付, " & _
        "A.出荷先コード, " & _
        "B.出荷先名, " & _
        "A.出庫数, " & _
        "A.払出単価, " & _
        "A.出庫理由, " & _
        "A.Excel取込 " & _
        "FROM Temp入出登録 A " & _
        "LEFT OUTER JOIN 出荷先マスタ B ON (A.出荷先コード = B.出荷先コード) " & _
        "WHERE A.端末番号 = " & gTerminalNo.ToString & " " & _
        "ORDER BY A.連番"

        GridDT = CDbCtrl.SelectDbByCmdTable(SqlCmdStr)

        If GridDT Is Nothing Then

            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")

            Exit Sub

        End If

        ' Column indices follow the SELECT order: 0 連番 and 7 Excel取込 hidden, 4 出庫数 and 5 払出単価
        ' right-aligned.
        DataGridView1.DataSource = GridDT

        DataGridView1.Columns(1).HeaderText = "出庫日　"

        DataGridView1.Columns(2).HeaderText = "出荷先CD　"

        DataGridView1.Columns(7).HeaderText = "取込結果　"

        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(0).Visible = False

        DataGridView1.Columns(7).Visible = False

        For Cindex = 0 To DataGridView1.ColumnCount - 1

            DataGridView1.Columns(Cindex).SortMode = DataGridViewColumnSortMode.NotSortable

            DataGridView1.Columns(Cindex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            DataGridView1.Columns(Cindex).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet

        Next

        ' Widths are measured once by auto-sizing to the displayed cells, saved in each column's
        ' Tag, then reapplied with auto-size off so the user can resize columns.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

        For Cindex = 0 To DataGridView1.ColumnCount - 1

            DataGridView1.Columns(Cindex).Tag = DataGridView1.Columns(Cindex).Width

        Next

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        For Cindex = 0 To DataGridView1.ColumnCount - 1

            DataGridView1.Columns(Cindex).Width = DataGridView1.Columns(Cindex).Tag

        Next

        DataGridView1.AllowUserToResizeColumns = True

        ' Old bindings point at the previous table, and adding a second binding to the same
        ' property throws, so all are cleared first.
        DateTimePicker2.DataBindings.Clear()
        TextBox12.DataBindings.Clear()
        TextBox13.DataBindings.Clear()
        TextBox14.DataBindings.Clear()
        TextBox15.DataBindings.Clear()
        TextBox16.DataBindings.Clear()

        ' OnPropertyChanged writes each change into the current row at once, which is why cancel
        ' must restore values from the cell Tags.
        DateTimePicker2.DataBindings.Add("TEXT", GridDT, "入出庫日付", True, DataSourceUpdateMode.OnPropertyChanged)

        TextBox12.DataBindings.Add("TEXT", GridDT, "出荷先コード", True, DataSourceUpdateMode.OnPropertyChanged)

        TextBox13.DataBindings.Add("TEXT", GridDT, "出荷先名", True, DataSourceUpdateMode.OnPropertyChanged)

        TextBox14.DataBindings.Add("TEXT", GridDT, "出庫数", True, DataSourceUpdateMode.OnPropertyChanged)

        TextBox15.DataBindings.Add("TEXT", GridDT, "払出単価", True, DataSourceUpdateMode.OnPropertyChanged)

        TextBox16.DataBindings.Add("TEXT", GridDT, "出庫理由", True, DataSourceUpdateMode.OnPropertyChanged)

        ZaiSuuDisp()

    End Sub

    ''' <summary>
    ''' Returns True when the staff code is blank or found, filling or clearing TextBox18; returns
    ''' False only when a non-blank code is missing from the master.
    ''' </summary>
    Private Function SyaCheck(ByVal Check As Boolean) As Boolean

        Dim SyaCD As Boolean: SyaCD = False
        Dim SqlCmdStr As String
        Dim CollHanded As Collection = Nothing


        If Trim(TextBox17.Text) <> "" Then

            If CDbCtrl IsNot Nothing Then

                CDbCtrl = Nothing

            End If

            CDbCtrl = New ClassDbCtrl

            ' Single quotes are doubled so the code stays inside the SQL string literal.
            SqlCmdStr = "SELECT 担当者コード, 担当者名 " & _
            "FROM 担当者マスタ " & _
            "WHERE 担当者コード = '" & Replace(Trim(TextBox17.Text), "'", "''") & "'"

            If CollHanded IsNot Nothing Then

                CollHanded = Nothing

            End If

            CollHanded = CDbCtrl.SelectDbByCmdArray(SqlCmdStr)

            If CollHanded.Count = 0 Then

                If Check = True Then

                    MsgBox("担当者CDはマスタに未登録です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

                    TextBox17.SelectAll()

                    TextBox17.Focus()

                End If

                TextBox18.Text = ""

                ' The return value is never assigned on this path, so the function returns False.
                Exit Function

            End If

            ' Collection indexes start at 1, so this takes the first matching row.
            TextBox18.Text = CollHanded(1).Item("担当者名")
        Else

            TextBox18.Text = ""

        End If

        SyaCD = True

        SyaCheck = SyaCD

    End Function

    ''' <summary>
    ''' Same pattern as SyaCheck for the location code, filling or clearing TextBox2.
    ''' </summary>
    Private Function LocCheck(ByVal Check As Boolean) As Boolean

        Dim LocCD As Boolean: LocCD = False
        Dim SqlCmdStr As String
        Dim CollHanded As Collection = Nothing

        If Trim(TextBox1.Text) <> "" Then

            If CDbCtrl IsNot Nothing Then

                CDbCtrl = Nothing

            End If

            CDbCtrl = New ClassDbCtrl

            SqlCmdStr = "SELECT 棚番コード, 棚番名 " & _
            "FROM 棚番マスタ " & _
            "WHERE 棚番コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"

            If CollHanded IsNot Nothing Then

                CollHanded = Nothing

            End If

            CollHanded = CDbCtrl.SelectDbByCmdArray(SqlCmdStr)

            If CollHanded.Count = 0 Then

                If Check = True Then

                    MsgBox("棚番CDはマスタに未登録です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

                    TextBox1.SelectAll()

                    TextBox1.Focus()

                End If

                TextBox2.Text = ""

                Exit Function

            End If

            TextBox2.Text = CollHanded(1).Item("棚番名")
        Else

            TextBox2.Text = ""

        End If

        LocCD = True

        LocCheck = LocCD

    End Function

    ''' <summary>
    ''' Looks up the item, stores its 管理区分 in TextBox3.Tag and its 払出単価 in Label18.Tag, sets lot
    ''' editability, and moves focus; returns False only for an unknown non-blank code.
    ''' </summary>
    Private Function HinCheck(ByVal Check As Boolean) As Boolean

        Dim SqlCmdStr As String
        Dim CollHanded As Collection = Nothing

        If Trim(TextBox3.Text) <> "" Then

            If CDbCtrl IsNot Nothing Then

                CDbCtrl = Nothing

            End If

            CDbCtrl = New ClassDbCtrl

            SqlCmdStr = "SELECT 物品コード, 物品名, 受入単価, 払出単価, 仕入先コード, 管理区分 " & _
            "FROM 物品マスタ " & _
            "WHERE 物品コード = '" & Replace(Trim(TextBox3.Text), "'", "''") & "'"

            If CollHanded IsNot Nothing Then

                CollHanded = Nothing

            End If

            CollHanded = CDbCtrl.SelectDbByCmdArray(SqlCmdStr)

            If CollHanded.Count = 0 Then

                If Check = True Then

                    MsgBox("物品CDはマスタに未登録です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

                    TextBox3.SelectAll()

                    TextBox3.Focus()

                End If

                TextBox4.Text = ""

                Exit Function

            End If

            TextBox4.Text = CollHanded(1).Item("物品名")
            TextBox3.Tag = CollHanded(1).Item("管理区分")
            Label18.Tag = CollHanded(1).Item("払出単価")

            ' Only the silent call fills supplier and price from the master, and only into fields
            ' that are editable.
            If Check = False Then

                If TextBox5.ReadOnly = False Then '仕入先コードと受入単価、自動ｾｯﾄする

                    TextBox5.Text = CollHanded(1).Item("仕入先コード")

                    ' Called with False so the supplier name is filled without a warning.
                    SiiCheck(False)

                End If

                If TextBox9.ReadOnly = False Then

                    TextBox9.Text = CollHanded(1).Item("受入単価")

                End If

            End If

            ' When lot Tag is 0 and the lot is blank or 自動割付, the lot is locked and set by 管理区分:
            ' blank for 0, 自動割付 otherwise.
            If TextBox7.Tag = 0 And (Trim(TextBox7.Text) = "" Or Trim(TextBox7.Text) = "自動割付") Then

                TextBox7.TabStop = False

                TextBox7.ReadOnly = True

                If TextBox3.Tag = 0 Then
                    TextBox7.Text = ""
                Else
                    TextBox7.Text = "自動割付"
                End If

            Else

                ' Otherwise 管理区分 0 still locks and blanks the lot, while any other value lets the
                ' user type one.
                If TextBox3.Tag = 0 Then
                    TextBox7.TabStop = False
                    TextBox7.ReadOnly = True
                    TextBox7.Text = ""
                Else
                    TextBox7.TabStop = True
                    TextBox7.ReadOnly = False
                End If

            End If


        Else

            TextBox4.Text = ""

            Label18.Tag = "0.00"

        End If

        ' Focus goes to the first editable field after the item: lot, then supplier, then
        ' quantity.
        If TextBox7.ReadOnly = True Then

            If TextBox5.ReadOnly = True Then

                TextBox8.Focus()

            Else

                TextBox5.Focus()

            End If

        Else

            TextBox7.Focus()

        End If
        ' Also reached when the code is blank, so a blank item returns True; BtnFnc08 rejects
        ' blank first.
        HinCheck = True

        Exit Function

    End Function

    ''' <summary>
    ''' Same pattern as SyaCheck for the supplier code, filling or clearing TextBox6.
    ''' </summary>
    Private Function SiiCheck(ByVal Check As Boolean) As Boolean

        Dim SiiCD As Boolean: SiiCD = False
        Dim SqlCmdStr As String
        Dim CollHanded As Collection = Nothing

        If Trim(TextBox5.Text) <> "" Then

            If CDbCtrl IsNot Nothing Then

                CDbCtrl = Nothing

            End If

            CDbCtrl = New ClassDbCtrl

            SqlCmdStr = "SELECT 仕入先コード, 仕入先名 " & _
            "FROM 仕入先マスタ " & _
            "WHERE 仕入先コード = '" & Replace(Trim(TextBox5.Text), "'", "''") & "'"

            If CollHanded IsNot Nothing Then

                CollHanded = Nothing

            End If

            CollHanded = CDbCtrl.SelectDbByCmdArray(SqlCmdStr)

            If CollHanded.Count = 0 Then

                If Check = True Then

                    MsgBox("仕入先CDはマスタに未登録です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")

                    TextBox5.SelectAll()

                    TextBox5.Focus()

                End If

                TextBox6.Text = ""

                Exit Function

            End If

            TextBox6.Text = CollHanded(1).Item("仕入先名")

        Else

            TextBox6.Text = ""

        End If

        SiiCD = True

        SiiCheck = SiiCD

    End Function

End Class
