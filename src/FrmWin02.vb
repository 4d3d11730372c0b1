''' <summary>
''' Shows rows of 入荷データ joined to the item, supplier, staff and shelf masters, filtered by the
''' header controls, in a grid whose first column is an unbound checkbox, and lets the checked rows
''' be returned, re-dated, deleted or exported. The caller sets DispMode, and for modes 2 and 3 also
''' HinCode or SelDate, before showing the form; Shown reads these to enable buttons, preset and
''' lock filters, and run the first search. DataFind is the single refresh path: every filter
''' change, search dialog and write action ends in it, and it rebuilds GridDT. The action buttons
''' gather checked rows into the shared cSelectListNyu collection, keyed by column name; BtnFnc01
''' and BtnFnc10 leave it filled or empty for whoever opened the form. Outside mode 1, DataFind
''' subtracts quantities already held in Temp入庫登録 for this terminal and hides rows with nothing
''' left.
''' </summary>
Public Class FrmWin02
    ''' <summary>
    ''' Apart from running queries, this also acts as the "form is live" flag: it is created in Load
    ''' and cleared on closing, and the change handlers skip DataFind while it is Nothing.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Used only for the duplicate-date lookup in BtnFnc03, kept apart from CDbCtrl, which runs the
    ''' UPDATE.
    ''' </summary>
    Private CDbPost As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Runs the per-row Temp入庫登録 lookups inside DataFind and is recreated for every row.
    ''' </summary>
    Private CDbView As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Result of the last successful DataFind and the grid's data source; Nothing means no search
    ''' has succeeded yet, which the action buttons check before doing anything.
    ''' </summary>
    Private GridDT As DataTable
    ''' <summary>
    ''' 0 enables the 取込 button, 1 is the list view with that button off and no Temp subtraction,
    ''' and 2 or 3 disable the select-all, edit-date, delete and import buttons and lock the filter
    ''' panel.
    ''' </summary>
    Public DispMode As Integer = 0
    ''' <summary>
    ''' Product code preset into TextBox1 when DispMode is 2 or 3.
    ''' </summary>
    Public HinCode As String = ""
    ''' <summary>
    ''' In mode 3, assigned to DateTimePicker2 as the upper date bound, so it has to be text that
    ''' converts to a Date.
    ''' </summary>
    Public SelDate As String = ""

    ''' <summary>
    ''' Creating CDbCtrl here is what arms the filter change handlers; any control text set before
    ''' this point triggers no query.
    ''' </summary>
    Private Sub FrmWin02_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl
        If CDbPost IsNot Nothing Then CDbPost = Nothing
        CDbPost = New ClassDbCtrl
        If CDbView IsNot Nothing Then CDbView = Nothing
        CDbView = New ClassDbCtrl
    End Sub

    ''' <summary>
    ''' Each assignment to a filter control below raises its change handler, so a changed value can
    ''' run DataFind before the explicit call at the end.
    ''' </summary>
    Private Sub FrmWin02_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        If DispMode = 0 Then
            Label1.Text = "入荷取込"
            BtnFnc01.Text = "取込"
            BtnFnc01.Enabled = True
        End If
        If DispMode = 1 Then
            Label1.Text = "入荷予定一覧"
            BtnFnc01.Text = ""
            BtnFnc01.Enabled = False
        End If
        ' A detail view only reads, so every button that selects, edits, deletes or returns rows
        ' is blanked and disabled.
        If DispMode = 2 Or DispMode = 3 Then
            Label1.Text = "入荷予定明細"
            BtnFnc01.Text = ""
            BtnFnc03.Text = ""
            BtnFnc05.Text = ""
            BtnFnc08.Text = ""
            BtnFnc01.Enabled = False
            BtnFnc03.Enabled = False
            BtnFnc05.Enabled = False
            BtnFnc08.Enabled = False
        End If

        ' Must run before SelectedIndex = 0, because CategoryRead puts the blank entry at index 0.
        CategoryRead()

        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox4.Text = ""
        DateTimePicker1.Value = Today
        DateTimePicker2.Value = Today
        DateTimePicker1.Checked = False
        DateTimePicker2.Checked = False
        ' Index 0 is the blank entry, which means no category filter.
        ComboBox1.SelectedIndex = 0
        TextBox1.Focus()
        DataGridView1.RowHeadersVisible = False
        ' Undocking and shrinking the grid before docking it to Fill again makes the fill layout
        ' recalculate from a small height.
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' The product filter is forced from HinCode and the filter panel is disabled, so the user
        ' cannot widen the search.
        If DispMode = 2 Then
            TextBox1.Text = HinCode
            TableLayoutPanel9.Enabled = False
        End If
        If DispMode = 3 Then
            TextBox1.Text = HinCode
            ' Both bounds start unchecked, so only the upper bound is active: rows dated on or
            ' before SelDate.
            DateTimePicker2.Value = SelDate
            DateTimePicker2.Checked = True
            TableLayoutPanel9.Enabled = False
        End If

        ' The INI value must parse as an integer; 0 selects Excel output and any other number
        ' selects CSV. BtnFnc09 reads the same key again.
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "WIN02")) = 0 Then
            BtnFnc09.Text = "Excel出力"
        Else
            BtnFnc09.Text = "Csv出力"
        End If

        ' Runs even when the assignments above already searched, so the grid is always loaded once
        ' on show.
        DataFind()

    End Sub

    Private Sub FrmWin02_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If GridDT IsNot Nothing Then GridDT = Nothing
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        If CDbPost IsNot Nothing Then CDbPost = Nothing
        If CDbView IsNot Nothing Then CDbView = Nothing
    End Sub

    ''' <summary>
    ''' Pressing Enter moves focus between controls like Tab does.
    ''' </summary>
    Private Sub FrmWin02_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim bShiftkey As Boolean

        ' Holding Shift makes this False, so Shift+Enter moves focus backward and plain Enter
        ' moves forward.
        bShiftkey = Not (e.Modifiers = Keys.Shift)
        Select Case e.KeyCode
            Case Keys.Enter
                SelectNextControl(ActiveControl, bShiftkey, True, True, True)
        End Select
    End Sub

    ''' <summary>
    ''' One handler serves all four text filters, so any edit re-runs the whole query.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, ComboBox1.TextChanged, TextBox4.TextChanged
        If CDbCtrl Is Nothing Then Exit Sub
        DataFind()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged, DateTimePicker2.ValueChanged
        If CDbCtrl Is Nothing Then Exit Sub
        DataFind()
    End Sub

    ''' <summary>
    ''' Swallowing Enter keeps the grid from moving to the next row when the form-level Enter
    ''' navigation fires.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' FrmWin31 is shown modally; a non-empty HinCode afterward is copied into the product filter
    ''' and the grid is refreshed.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim fHinSearch As New FrmWin31
        fHinSearch.ShowDialog()

        If fHinSearch.HinCode <> "" Then
            TextBox1.Text = fHinSearch.HinCode
            If CDbCtrl Is Nothing Then Exit Sub
            DataFind()
        End If
        fHinSearch.Dispose()

    End Sub

    ''' <summary>
    ''' Same pattern as Button1, using FrmWin35's SiiCode to fill the supplier filter.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim fSiiSearch As New FrmWin35
        fSiiSearch.ShowDialog()

        If fSiiSearch.SiiCode <> "" Then
            TextBox4.Text = fSiiSearch.SiiCode
            If CDbCtrl Is Nothing Then Exit Sub
            DataFind()
        End If
        fSiiSearch.Dispose()

    End Sub

    ''' <summary>
    ''' Collects the checked rows with nine fields each and closes the form, leaving them in
    ''' cSelectListNyu for the opener.
    ''' </summary>
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        Dim lngIdxPtr As Integer
        Dim lngCnt As Integer

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        ' RowCount counts rows after the Temp subtraction, so it can be 0 even when GridDT had
        ' rows.
        If DataGridView1.RowCount = 0 Then
            MsgBox("取込できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If
        ' A new collection each time stops rows from an earlier press from being mixed in.
        If cSelectListNyu IsNot Nothing Then cSelectListNyu = Nothing
        cSelectListNyu = New Collection

        ' The current row is saved so the cursor can be put back after the scan.
        lngIdxPtr = DataGridView1.CurrentCell.RowIndex
        For lngCnt = 0 To DataGridView1.RowCount - 1
            ' Column 1 is used because column 0 is the checkbox; moving CurrentCell row by row
            ' lets CurrentRow address each row in turn.
            DataGridView1.CurrentCell = DataGridView1.Rows(lngCnt).Cells(1)
            ' An untouched checkbox holds no value, which CBool turns into False, so only ticked
            ' rows are collected.
            If CBool(DataGridView1.CurrentRow.Cells(0).Value) = True Then
                Dim cItemColl As New Collection
                cItemColl.Add(DataGridView1.CurrentRow.Cells(1).Value, "入荷日付")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(2).Value, "発注番号")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(3).Value, "物品コード")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(6).Value, "ロット番号")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(7).Value, "入庫数")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(8).Value, "受入単価")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(9).Value, "仕入先コード")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(11).Value, "担当者コード")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(13).Value, "棚番コード")
                cSelectListNyu.Add(cItemColl)
            End If
        Next
        DataGridView1.CurrentCell = DataGridView1.Rows(lngIdxPtr).Cells(1)

        ' With nothing ticked the form stays open and cSelectListNyu remains an empty collection.
        If cSelectListNyu.Count = 0 Then
            MsgBox("選択しているデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Moves each checked row's 入荷日付 to the date chosen in FrmWin08, identifying rows by the old
    ''' date, product code and lot number.
    ''' </summary>
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        Dim lngIdxPtr As Integer
        Dim lngCnt As Integer

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("変更できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        If cSelectListNyu IsNot Nothing Then cSelectListNyu = Nothing
        cSelectListNyu = New Collection

        lngIdxPtr = DataGridView1.CurrentCell.RowIndex
        For lngCnt = 0 To DataGridView1.RowCount - 1
            DataGridView1.CurrentCell = DataGridView1.Rows(lngCnt).Cells(1)
            If CBool(DataGridView1.CurrentRow.Cells(0).Value) = True Then
                Dim cItemColl As New Collection
                cItemColl.Add(DataGridView1.CurrentRow.Cells(1).Value, "入荷日付")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(3).Value, "物品コード")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(6).Value, "ロット番号")
                cSelectListNyu.Add(cItemColl)
            End If
        Next
        DataGridView1.CurrentCell = DataGridView1.Rows(lngIdxPtr).Cells(1)

        If cSelectListNyu.Count = 0 Then
            MsgBox("選択しているデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        ' RunMode is preset to False, so only a dialog that sets it to True confirms the change;
        ' the new date is then read from the global gInvDate.
        Dim fInvDate As New FrmWin08
        fInvDate.DispMode = 2
        fInvDate.RunMode = False
        fInvDate.LocCode = ""
        fInvDate.ShowDialog()

        If fInvDate.RunMode = True Then
            For Each cItemColl As Collection In cSelectListNyu
                Dim sSQL As String
                Dim cRecordColl As Collection = Nothing

                ' Both connections are recreated for every selected row.
                If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
                CDbCtrl = New ClassDbCtrl
                If CDbPost IsNot Nothing Then CDbPost = Nothing
                CDbPost = New ClassDbCtrl

                ' Checks whether a row with the same product and lot already sits on the target
                ' date; moving another onto it would make two rows share that key.
                sSQL = "SELECT 入荷日付, 物品コード, ロット番号" & " FROM 入荷データ" &
                       " WHERE 入荷日付 = '" & Format(gInvDate, "yyyy/MM/dd") & "'" &
                       " AND 物品コード = '" & Replace(Trim(cItemColl("物品コード")), "'", "''") & "'" &
                       " AND ロット番号 = '" & Replace(Trim(cItemColl("ロット番号")), "'", "''") & "'"

                If cRecordColl IsNot Nothing Then cRecordColl = Nothing
                cRecordColl = CDbPost.SelectDbByCmdArray(sSQL)

                ' Example: product P1, lot L1 is moved to date D; if P1/L1 already exists on D,
                ' the lookup finds it and a message is shown instead of the update, and the loop
                ' goes on with the next row.
                If cRecordColl.Count = 0 Then
                    sSQL = "UPDATE 入荷データ" & " SET " &
                           "入荷日付 = '" & Format(gInvDate, "yyyy/MM/dd") & "'" &
                           " WHERE 入荷日付 = '" & Replace(Trim(cItemColl("入荷日付")), "'", "''") & "'" &
                           " AND 物品コード = '" & Replace(Trim(cItemColl("物品コード")), "'", "''") & "'" &
                           " AND ロット番号 = '" & Replace(Trim(cItemColl("ロット番号")), "'", "''") & "'"

                    If CDbCtrl.QueryDbByCmdExecute(sSQL) < 0 Then
                        MsgBox("入荷データ書込でエラーが発生しました。", vbCritical, "異常")
                        Exit Sub
                    End If
                Else
                    ' The conflict is only reported; the remaining selected rows are still
                    ' processed.
                    MsgBox("同一の入荷日が存在した為、変更できません。" & vbCrLf & vbCrLf &
                           "入荷日 : " & Trim(cItemColl("入荷日付")) & vbCrLf &
                           "物品CD : " & Trim(cItemColl("物品コード")) & vbCrLf &
                           "LotNo. : " & Trim(cItemColl("ロット番号")), vbCritical, "異常")
                End If
            Next

            ' The reload shows the new dates and re-applies the Temp subtraction.
            If CDbCtrl IsNot Nothing Then DataFind()
            DataGridView1.Focus()
        End If
        fInvDate.Dispose()

    End Sub

    ''' <summary>
    ''' Opens FrmSub02 for the current row and copies any values it returns back into that grid row;
    ''' no database write happens here.
    ''' </summary>
    Private Sub BtnFnc04_Click(sender As Object, e As EventArgs) Handles BtnFnc04.Click

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        ' Checks GridDT, unlike the other buttons, so it can pass when every row was hidden by the
        ' Temp subtraction.
        If GridDT.Rows.Count = 0 Then
            MsgBox("訂正できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        Dim fSubChg As New FrmSub02
        fSubChg.NyuDate = Trim(DataGridView1.CurrentRow.Cells(1).Value)
        fSubChg.HinCode = Trim(DataGridView1.CurrentRow.Cells(3).Value)
        fSubChg.LotNo = DataGridView1.CurrentRow.Cells(6).Value
        fSubChg.SiiCode = DataGridView1.CurrentRow.Cells(9).Value
        ' Emptied first, so the grid is only updated when FrmSub02 added an entry during this
        ' call.
        cSelectListNyu = New Collection
        fSubChg.ShowDialog()
        fSubChg.Dispose()

        If cSelectListNyu.Count <> 0 Then
            For Each cItemColl As Collection In cSelectListNyu
                ' Each returned entry must carry all ten keys read here. Every entry writes to the
                ' same current row, so with several entries the last one wins.
                DataGridView1.CurrentRow.Cells(1).Value = cItemColl.Item("入荷日付").ToString
                DataGridView1.CurrentRow.Cells(2).Value = cItemColl.Item("発注番号").ToString
                DataGridView1.CurrentRow.Cells(7).Value = cItemColl.Item("入庫数").ToString
                DataGridView1.CurrentRow.Cells(8).Value = cItemColl.Item("受入単価").ToString
                DataGridView1.CurrentRow.Cells(9).Value = cItemColl.Item("仕入先コード").ToString
                DataGridView1.CurrentRow.Cells(10).Value = cItemColl.Item("仕入先名").ToString
                DataGridView1.CurrentRow.Cells(11).Value = cItemColl.Item("担当者コード").ToString
                DataGridView1.CurrentRow.Cells(12).Value = cItemColl.Item("担当者名").ToString
                DataGridView1.CurrentRow.Cells(13).Value = cItemColl.Item("棚番コード").ToString
                DataGridView1.CurrentRow.Cells(14).Value = cItemColl.Item("棚番名").ToString
            Next
            DataGridView1.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the checked rows from 入荷データ after a Yes/No confirmation, matching each by date,
    ''' product code and lot number.
    ''' </summary>
    Private Sub BtnFnc05_Click(sender As Object, e As EventArgs) Handles BtnFnc05.Click
        Dim lngIdxPtr As Integer
        Dim lngCnt As Integer

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If
        If DataGridView1.RowCount = 0 Then
            MsgBox("削除できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        If cSelectListNyu IsNot Nothing Then cSelectListNyu = Nothing
        cSelectListNyu = New Collection

        lngIdxPtr = DataGridView1.CurrentCell.RowIndex
        For lngCnt = 0 To DataGridView1.RowCount - 1
            DataGridView1.CurrentCell = DataGridView1.Rows(lngCnt).Cells(1)
            If CBool(DataGridView1.CurrentRow.Cells(0).Value) = True Then
                Dim cItemColl As New Collection
                cItemColl.Add(DataGridView1.CurrentRow.Cells(1).Value, "入荷日付")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(3).Value, "物品コード")
                cItemColl.Add(DataGridView1.CurrentRow.Cells(6).Value, "ロット番号")
                cSelectListNyu.Add(cItemColl)
            End If
        Next
        DataGridView1.CurrentCell = DataGridView1.Rows(lngIdxPtr).Cells(1)

        If cSelectListNyu.Count = 0 Then
            MsgBox("選択しているデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        ' Any answer other than Yes cancels the delete, and focus goes back to the grid.
        If MsgBox("選択されているデータを削除します。" & vbCrLf & vbCrLf &
                  "よろしいですか？", vbQuestion Or vbYesNo, "確認") <> vbYes Then
            DataGridView1.Focus()
            Exit Sub
        End If

        For Each cItemColl As Collection In cSelectListNyu

            If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
            CDbCtrl = New ClassDbCtrl

            ' The values come from the grid, not from user typing, but quotes are still doubled so
            ' they fit inside the SQL literals.
            Dim sSQL As String = "DELETE FROM 入荷データ" &
                                 " WHERE 入荷日付 = '" & Replace(Trim(cItemColl("入荷日付")), "'", "''") &
                                 "' AND 物品コード = '" & Replace(Trim(cItemColl("物品コード")), "'", "''") &
                                 "' AND ロット番号 = '" & Replace(Trim(cItemColl("ロット番号")), "'", "''") & "'"

            ' A failed delete stops the loop; rows deleted before it stay deleted and the grid is
            ' not refreshed.
            If CDbCtrl.QueryDbByCmdExecute(sSQL) < 0 Then
                MsgBox("入力用テーブル削除でエラーが発生しました。", vbCritical, "異常")
                Exit Sub
            End If
        Next

        If CDbCtrl IsNot Nothing Then DataFind()
        DataGridView1.Focus()

    End Sub

    ''' <summary>
    ''' Ticks every visible row; there is no matching action to clear the ticks other than a
    ''' refresh, which rebuilds the rows.
    ''' </summary>
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        Dim lngIdxPtr As Integer
        Dim lngCnt As Integer

        If DataGridView1.RowCount = 0 Then
            MsgBox("全選択できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        lngIdxPtr = DataGridView1.CurrentCell.RowIndex
        For lngCnt = 0 To DataGridView1.RowCount - 1
            DataGridView1.CurrentCell = DataGridView1.Rows(lngCnt).Cells(1)
            DataGridView1.CurrentRow.Cells(0).Value = True
        Next
        DataGridView1.CurrentCell = DataGridView1.Rows(lngIdxPtr).Cells(1)

    End Sub

    ''' <summary>
    ''' Exports GridDT to Excel or CSV, chosen by the same INI key Shown reads, using the
    ''' XlsFileMake or CsvFileMake helpers.
    ''' </summary>
    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If
        If GridDT.Rows.Count = 0 Then
            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "WIN02")) = 0 Then
                MsgBox("Excel出力できるデータが存在しません。", vbExclamation, "警告")
            Else
                MsgBox("Csv出力できるデータが存在しません。", vbExclamation, "警告")
            End If
            Exit Sub
        End If
        ' GridDT has no checkbox column, so its indexes are one lower than the grid's: GridDT
        ' column 2 is 物品コード, shown as grid column 3.
        GridDT.Columns(2).Caption = "物品CD "
        GridDT.Columns(4).Caption = "カテゴリ"
        GridDT.Columns(5).Caption = "LotNo. "
        GridDT.Columns(6).Caption = "入荷数 "
        GridDT.Columns(8).Caption = "仕入先CD "
        GridDT.Columns(10).Caption = "担当者CD "
        GridDT.Columns(12).Caption = "棚番CD "

        ' Both branches offer the desktop folder and a default file name; nothing is written if
        ' the dialog is cancelled.
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "WIN02")) = 0 Then
            Dim sfd As New SaveFileDialog()
            sfd.Title = "Excel出力"
            sfd.FileName = "入荷予定一覧"
            sfd.DefaultExt = "Xlsx"
            sfd.Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"
            sfd.InitialDirectory = strDisktopPathName

            If sfd.ShowDialog() = DialogResult.OK Then
                XlsFileMake(GridDT, sfd.FileName, 0)
            End If
            sfd.Dispose()
        Else
            Dim sfd As New SaveFileDialog()
            sfd.Title = "CsvFile出力"
            sfd.FileName = "入荷予定一覧"
            sfd.DefaultExt = "Csv"
            sfd.Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
            sfd.InitialDirectory = strDisktopPathName

            If sfd.ShowDialog() = DialogResult.OK Then
                CsvFileMake(GridDT, sfd.FileName, 0)
            End If
            sfd.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Closes with an empty selection, so the opener sees no rows even if some were ticked.
    ''' </summary>
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        If cSelectListNyu IsNot Nothing Then cSelectListNyu = Nothing
        cSelectListNyu = New Collection

        Me.Close()

    End Sub

    ''' <summary>
    ''' Rebuilds the query from the current filters, binds the result, fixes column layout and,
    ''' outside mode 1, subtracts staged Temp quantities row by row.
    ''' </summary>
    Private Sub DataFind()
        ' --- Show Data ---
        Dim sSQL As String
        Dim cViewColl As Collection
        Dim lngCnt As Integer

        ' The checkbox column is added only on the first successful load; later reloads rebind the
        ' data columns next to it, so it stays at index 0.
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        Else
            Dim clmnCheck As New DataGridViewCheckBoxColumn()
            DataGridView1.Columns.Add(clmnCheck)
            DataGridView1.Columns(0).HeaderText = "選択　"
        End If
        cViewColl = Nothing

        ' Each search recreates the connection, so CDbCtrl being non-null stays true as long as
        ' the form is open.
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl

        ' The LEFT OUTER JOINs keep a row even when a master has no match; the name columns then
        ' come back empty. The column order here fixes every cell index used elsewhere: 1 date, 3
        ' product code, 6 lot, 7 quantity, 9 supplier, 11 staff, 13 shelf.
        sSQL = "SELECT A.入荷日付, A.発注番号, A.物品コード, B.物品名, B.型式," &
               " A.ロット番号, A.入庫数, A.受入単価, A.仕入先コード, C.仕入先名," &
               " A.担当者コード, D.担当者名, A.棚番コード, E.棚番名" &
               " FROM 入荷データ A" &
               " LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード)" &
               " LEFT OUTER JOIN 仕入先マスタ C ON (A.仕入先コード = C.仕入先コード)" &
               " LEFT OUTER JOIN 担当者マスタ D ON (A.担当者コード = D.担当者コード)" &
               " LEFT OUTER JOIN 棚番マスタ E ON (A.棚番コード = E.棚番コード)" &
               " WHERE A.物品コード IS NOT NULL"

        ' Product code and name are substring matches: typing AB finds any code or name containing
        ' AB.
        If Trim(TextBox1.Text) <> "" Then
            sSQL &= " AND A.物品コード LIKE '%" & Replace(Trim(TextBox1.Text), "'", "''") & "%'"
        End If
        If Trim(TextBox2.Text) <> "" Then
            sSQL &= " AND B.物品名 LIKE '%" & Replace(Trim(TextBox2.Text), "'", "''") & "%'"
        End If
        ' The category has no % added, so it is an exact match unless the text itself holds
        ' wildcards.
        If Trim(ComboBox1.Text) <> "" Then
            sSQL = sSQL & " AND B.型式 LIKE '" & Replace(Trim(ComboBox1.Text), "'", "''") & "'"
        End If
        ' The supplier code must match exactly.
        If Trim(TextBox4.Text) <> "" Then
            sSQL = sSQL & " AND A.仕入先コード = '" & Replace(Trim(TextBox4.Text), "'", "''") & "'"
        End If
        ' Both date bounds are inclusive; the Date is turned into text by Trim's implicit
        ' conversion in the current culture format and compared as a quoted literal.
        If DateTimePicker1.Checked = True Then
            sSQL = sSQL & " AND A.入荷日付 >= '" & Trim(DateTimePicker1.Value) & "'"
        End If
        If DateTimePicker2.Checked = True Then
            sSQL = sSQL & " AND A.入荷日付 <= '" & Trim(DateTimePicker2.Value) & "'"
        End If

        sSQL = sSQL & " ORDER BY A.入荷日付, A.物品コード, A.ロット番号"

        ' Nothing from the query means it failed, not that it found no rows; an empty result is an
        ' empty table.
        GridDT = CDbCtrl.SelectDbByCmdTable(sSQL)

        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", vbCritical, "異常")
            Exit Sub
        End If

        ' Binding appends the query columns after the checkbox, which shifts every data column up
        ' by one in the grid.
        DataGridView1.DataSource = GridDT
        DataGridView1.Columns(1).HeaderText = "入荷日　"
        DataGridView1.Columns(3).HeaderText = "物品CD　"
        DataGridView1.Columns(5).HeaderText = "カテゴリ　"
        DataGridView1.Columns(6).HeaderText = "LotNo.　"
        DataGridView1.Columns(7).HeaderText = "入荷数　"
        DataGridView1.Columns(9).HeaderText = "仕入先CD　"
        DataGridView1.Columns(11).HeaderText = "担当者CD　"
        DataGridView1.Columns(13).HeaderText = "棚番CD　"
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Sorting is turned off so row order stays as in the ORDER BY, and every column is made
        ' read-only before the checkbox is made editable again.
        For lngCnt = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(lngCnt).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(lngCnt).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1.Columns(lngCnt).ReadOnly = True
        Next
        ' --- Auto Width Off ---
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        ' Widths measured by the DisplayedCells auto-size are saved in Tag so they can be
        ' reapplied once auto-sizing is off.
        For lngCnt = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(lngCnt).Tag = DataGridView1.Columns(lngCnt).Width
        Next
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For lngCnt = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(lngCnt).Width = DataGridView1.Columns(lngCnt).Tag
        Next
        DataGridView1.AllowUserToResizeColumns = True
        ' Only the checkbox column can be edited by the user.
        DataGridView1.Columns(0).ReadOnly = False
        ' --- Exists Check ---
        If DispMode <> 1 Then
            If DataGridView1.RowCount > 0 Then
                lngCnt = 0
                ' A While loop is used because removing a row shifts the next one into the same
                ' index, so the counter only moves on when a row is kept.
                Do While lngCnt < DataGridView1.RowCount
                    If CDbView IsNot Nothing Then CDbView = Nothing
                    CDbView = New ClassDbCtrl

                    DataGridView1.CurrentCell = DataGridView1.Rows(lngCnt).Cells(1)
                    ' Sums the quantities already staged in Temp入庫登録 for this terminal with the
                    ' same date, product and lot; GROUP BY gives one row or none.
                    sSQL = "SELECT IFNULL(SUM(入庫数), 0) 入庫数" &
                           " FROM Temp入庫登録" &
                           " WHERE 端末番号 = " & gTerminalNo.ToString &
                           " AND 入庫日付 = '" & Replace(Trim(DataGridView1.CurrentRow.Cells(1).Value), "'", "''") & "'" &
                           " AND 物品コード = '" & Replace(Trim(DataGridView1.CurrentRow.Cells(3).Value), "'", "''") & "'" &
                           " AND ロット番号 = '" & Replace(Trim(DataGridView1.CurrentRow.Cells(6).Value), "'", "''") & "'" &
                           " GROUP BY 入庫日付, 物品コード, ロット番号"

                    If cViewColl IsNot Nothing Then cViewColl = Nothing
                    cViewColl = CDbView.SelectDbByCmdArray(sSQL)

                    ' No staged quantity means the row is kept unchanged. The returned collection
                    ' is 1-based, so item 1 is the only row.
                    If cViewColl.Count <> 0 Then
                        ' Example: 10 expected and 4 staged shows 6; 10 expected and 10 staged
                        ' gives 0, and the row is removed.
                        DataGridView1.CurrentRow.Cells(7).Value -= Integer.Parse(cViewColl(1).Item("入庫数"))
                        If DataGridView1.CurrentRow.Cells(7).Value < 1 Then
                            ' Removing the row from GridDT also removes it from the bound grid, so
                            ' RowCount drops by one.
                            GridDT.Rows.RemoveAt(lngCnt)
                        Else
                            lngCnt += 1
                        End If
                    Else
                        lngCnt += 1
                    End If

                Loop

                ' The scan leaves the cursor on the last row it checked, so it is put back on the
                ' first row.
                If DataGridView1.RowCount > 0 Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Refills the category drop-down from カテゴリマスタ in 連番 order, with a blank first entry meaning no
    ''' filter.
    ''' </summary>
    Private Sub CategoryRead()
        Dim sSQL As String
        Dim cRecordColl As Collection = Nothing
        Dim strFieldData As String

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("")

        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl

        sSQL = "SELECT 連番, カテゴリ" & " FROM カテゴリマスタ" & " ORDER BY 連番"

        If cRecordColl IsNot Nothing Then cRecordColl = Nothing
        cRecordColl = CDbCtrl.SelectDbByCmdArray(sSQL)
        ' With no categories only the blank entry remains.
        If cRecordColl.Count = 0 Then
            Exit Sub
        End If

        For Each cItemColl As Collection In cRecordColl
            strFieldData = Trim(cItemColl("カテゴリ"))
            ' When chkLength reports more than 30, the text returned by getMidB(text, 0, 30) is
            ' added instead, so long names appear shortened.
            If chkLength(strFieldData) > 30 Then
                ComboBox1.Items.Add(getMidB(strFieldData, 0, 30))
            Else
                ComboBox1.Items.Add(strFieldData)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the double-clicked cell's text to the clipboard, skipping the checkbox column and
    ''' empty cells.
    ''' </summary>
    Private Sub DataGridView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        If DataGridView1.RowCount = 0 Then Exit Sub
        If DataGridView1.CurrentCell.ColumnIndex = 0 Then Exit Sub
        ' A database null gives an empty string here, so blank cells copy nothing.
        If DataGridView1.CurrentCell.Value.ToString = "" Then Exit Sub
        Clipboard.SetText(DataGridView1.CurrentCell.Value.ToString)
    End Sub

    ''' <summary>
    ''' The same copy hint is shown for every cell, the checkbox column included.
    ''' </summary>
    Private Sub DataGridView1_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView1.CellToolTipTextNeeded
        e.ToolTipText = "セル上でダブルクリックを行うと、クリップボードにコピーします。"
    End Sub

End Class
