''' <summary>
''' Lists shipment records joined with item, destination, staff and shelf masters, re-querying
''' through DataFind whenever a filter box, the category combo or a date picker changes, and lets
''' the user tick rows to return, re-date, delete or export. DispMode, HinCode and SelDate must be
''' set before the form is shown, because Shown uses them to set the title, disable buttons and lock
''' filters before the first search. Except in mode 1, each row's quantity is lowered by this
''' terminal's pending Temp出庫登録 entries. Ticked rows travel through the shared collection
''' cSelectListSyu. Grid column 0 is an added checkbox, so bound columns sit one index higher than
''' in GridDT.
''' </summary>
Public Class FrmWin04

    ''' <summary>
    ''' Main instance, recreated before each search, category read, update and delete. The change
    ''' handlers run DataFind only once this field is non-null, which is first the case after Load.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing        ' DB制御クラス
    ''' <summary>
    ''' Separate instance used only for the duplicate-date check in BtnFnc03_Click.
    ''' </summary>
    Private CDbPost As ClassDbCtrl = Nothing        ' DB制御クラス
    ''' <summary>
    ''' Separate instance used only to total pending Temp出庫登録 quantities row by row in DataFind.
    ''' </summary>
    Private CDbView As ClassDbCtrl = Nothing        ' DB制御クラス
    ''' <summary>
    ''' Nothing means no search has produced a table yet. The function buttons check this before
    ''' acting, and DataFind checks it to decide whether to add the checkbox column.
    ''' </summary>
    Private GridDT As DataTable                     ' DataGridView1 表示用データテーブル

    ''' <summary>
    ''' 0 = shipment import with BtnFnc01 enabled, 1 = list without quantity deduction, 2 = detail
    ''' fixed to HinCode, 3 = detail fixed to HinCode with SelDate as upper date bound. Other values
    ''' keep the designer's title and buttons.
    ''' </summary>
    Public DispMode As Integer = 0
    ''' <summary>
    ''' Placed in TextBox1 for modes 2 and 3. DataFind matches it with LIKE '%...%', so codes that
    ''' contain it also appear.
    ''' </summary>
    Public HinCode As String = ""
    ''' <summary>
    ''' Read only in mode 3, where CDate must be able to convert it or Shown fails.
    ''' </summary>
    Public SelDate As String = ""

    ' // ---------------------------------------------------------------------
    ' // フォームロード時の処理
    ' // ---------------------------------------------------------------------
    Private Sub FrmWin04_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' // DB接続制御のインスタンス化
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' CDbCtrl is replaced inside loops, while CDbPost and CDbView serve the inner lookups, so
        ' the three are kept as separate instances.
        CDbCtrl = New ClassDbCtrl
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl
        If CDbView IsNot Nothing Then
            CDbView = Nothing
        End If
        CDbView = New ClassDbCtrl
    End Sub

    ' // ---------------------------------------------------------------------
    ' // アクティブ時の処理
    ' // ---------------------------------------------------------------------
    Private Sub FrmWin04_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Only mode 0 enables BtnFnc01 as 取込. Modes 2 and 3 also blank and disable the re-date,
        ' delete and select-all buttons, so those actions exist only in modes 0 and 1.
        If DispMode = 0 Then
            Label1.Text = "出荷取込"
            BtnFnc01.Text = "取込"
            BtnFnc01.Enabled = True
        End If
        If DispMode = 1 Then
            Label1.Text = "出荷予定一覧"
            BtnFnc01.Text = ""
            BtnFnc01.Enabled = False

        End If
        If DispMode = 2 Or DispMode = 3 Then
            Label1.Text = "出荷予定明細"
            BtnFnc01.Text = ""
            BtnFnc03.Text = ""
            BtnFnc05.Text = ""
            BtnFnc08.Text = ""
            BtnFnc01.Enabled = False
            BtnFnc03.Enabled = False
            BtnFnc05.Enabled = False
            BtnFnc08.Enabled = False
        End If

        'カテゴリCombo設定
        CategoryRead()

        ' 値の初期化
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox4.Text = ""
        DateTimePicker1.Value = Today()
        DateTimePicker2.Value = Today()
        ' Unchecked pickers add no date condition in DataFind. Today is only the value shown if
        ' the user ticks one.
        DateTimePicker1.Checked = False
        DateTimePicker2.Checked = False
        ' CDbCtrl already exists from Load, so any of these assignments that actually changes a
        ' value raises a change handler that runs DataFind. Index 0 is the blank entry
        ' CategoryRead adds, meaning no category filter.
        ComboBox1.SelectedIndex = 0

        ' 初期フォーカス設定
        TextBox1.Focus()

        ' DataGridView1 項目横ヘッダー非表示
        DataGridView1.RowHeadersVisible = False

        ' DataGridViewのサイズ設定
        DataGridView1.Dock = DockStyle.None
        ' Sets a small height while undocked and then docks again, so the grid's size comes from
        ' the Fill docking.
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        ' gMaxSize = 1 opens the form maximized; other values keep the designer size.
        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If

        If DispMode = 2 Then
            TextBox1.Text = HinCode
            ' Disabling TableLayoutPanel9 also disables every control inside it, for modes 2 and
            ' 3.
            TableLayoutPanel9.Enabled = False
        End If

        If DispMode = 3 Then
            TextBox1.Text = HinCode
            ' Mode 3 fixes the end date to SelDate and ticks it, limiting the search to shipments
            ' on or before it. The start date stays unchecked.
            DateTimePicker2.Value = CDate(SelDate)
            DateTimePicker2.Checked = True
            TableLayoutPanel9.Enabled = False
        End If

        'エクセルアウトプット判別
        If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "WIN04"))) = 0 Then
            ' EXP-FILE-TYPE under WIN04 in Zaiko10.Ini must parse as an integer. 0 labels BtnFnc09
            ' for Excel and anything else for CSV. BtnFnc09_Click reads the same key again.
            BtnFnc09.Text = "Excel出力"
        Else
            BtnFnc09.Text = "Csv出力"
        End If


        ' 検索実行
        DataFind()

    End Sub

    ' // ---------------------------------------------------------------------
    ' // FormClosing で発生するイベントを処理します。
    ' // ---------------------------------------------------------------------
    Private Sub FrmWin04_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' DataTable 解除
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        ' DB 制御クラス インスタンス解除
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' DB 制御クラス インスタンス解除
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        ' DB 制御クラス インスタンス解除
        If CDbView IsNot Nothing Then
            CDbView = Nothing
        End If
    End Sub

    ' // ---------------------------------------------------------------------
    ' // KeyDown で発生するイベントを処理します。
    ' // ---------------------------------------------------------------------
    Private Sub FrmWin04_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Moves forward unless the only modifier held is Shift, so Shift+Enter goes back. The
        ' arguments limit the move to tab-stop controls, include nested ones and wrap around.
        Dim F As Boolean = e.Modifiers <> Keys.Shift
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, F, True, True, True)
        End Select
    End Sub

    ''' <summary>
    ''' Any text change in the item code, item name or destination box, or in the category combo,
    ''' re-runs the search. The CDbCtrl check skips events raised before Load created it.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged, TextBox1.TextChanged, TextBox4.TextChanged, ComboBox1.TextChanged

        If CDbCtrl IsNot Nothing Then
            DataFind()
        End If

    End Sub

    ''' <summary>
    ''' Either date picker's value change re-runs the search, with the same guard as the text
    ''' handlers.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged, DateTimePicker2.ValueChanged

        If CDbCtrl IsNot Nothing Then
            DataFind()
        End If

    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown

        '動作を減らす為、DataGridView上でEnterキーを押下した時の動作をキャンセル
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If

    End Sub

    ' // ---------------------------------------------------------------------
    ' // Button1.Click で発生するイベントを処理します。
    ' // ---------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim FrmSub As New FrmWin31()         ' 物品検索画面
        FrmSub.ShowDialog()

        ' FrmWin31 is modal, and an empty HinCode after it closes means nothing was picked, so the
        ' filter is left as is. Assigning TextBox1.Text already fires the TextChanged search when
        ' the text differs, so the explicit DataFind runs a further search.
        If FrmSub.HinCode <> "" Then
            TextBox1.Text = FrmSub.HinCode
            If CDbCtrl IsNot Nothing Then
                DataFind()
            End If
        End If
        FrmSub.Dispose()

    End Sub


    ' // ---------------------------------------------------------------------
    ' // Button2.Click で発生するイベントを処理します。
    ' // ---------------------------------------------------------------------
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim FrmSub As New FrmWin36()         ' 出荷先指定画面
        FrmSub.ShowDialog()

        ' Same pattern as the item picker: an empty TokCode leaves TextBox4 alone, and the
        ' assignment can itself trigger a search before the explicit one.
        If FrmSub.TokCode <> "" Then
            TextBox4.Text = FrmSub.TokCode
            If CDbCtrl IsNot Nothing Then
                DataFind()
            End If
        End If
        FrmSub.Dispose()

    End Sub


    ' // ---------------------------------------------------------------------
    ' // ファンクションボタンクリック時の処理
    ' // ---------------------------------------------------------------------
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click

        ' GridDT is Nothing when no search has succeeded yet.
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("取込できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        If cSelectListSyu IsNot Nothing Then
            cSelectListSyu = Nothing
        End If
        ' A fresh list each time, so earlier selections never carry over.
        cSelectListSyu = New Collection

        ' Values are read through CurrentRow, so each row is visited by moving CurrentCell to it.
        ' The original row is restored after the loop.
        Dim TmpRow As Integer = DataGridView1.CurrentCell.RowIndex
        For TmpCnt As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1.CurrentCell = DataGridView1.Rows(TmpCnt).Cells(1)
            ' An untouched checkbox cell can hold Nothing, which CBool turns into False, so such
            ' rows count as unticked.
            If CBool(DataGridView1.CurrentRow.Cells(0).Value) = True Then
                Dim cTmpList As New Collection
                ' Copies grid columns 1 date, 2 shipment no., 3 item code, 4 item name, 6 lot, 7
                ' quantity (already reduced by pending entries), 8 unit price, 9 destination code,
                ' 10 destination name, 11 staff code and 13 shelf code. Category, staff name and
                ' shelf name are not copied.
                cTmpList.Add(DataGridView1.CurrentRow.Cells(1).Value, "出荷日付")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(2).Value, "出荷番号")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(3).Value, "物品コード")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(4).Value, "物品名")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(6).Value, "ロット番号")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(7).Value, "出庫数")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(8).Value, "払出単価")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(9).Value, "出荷先コード")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(10).Value, "出荷先名")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(11).Value, "担当者コード")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(13).Value, "棚番コード")
                cSelectListSyu.Add(cTmpList)
            End If
        Next
        DataGridView1.CurrentCell = DataGridView1.Rows(TmpRow).Cells(1)

        If cSelectListSyu.Count = 0 Then
            MsgBox("選択しているデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        ' Closing with a non-empty cSelectListSyu is how the picked rows leave this form. BtnFnc10
        ' empties it before closing instead.
        Me.Close()

    End Sub

    ' // ---------------------------------------------------------------------
    ' // ファンクションボタンクリック時の処理
    ' // ---------------------------------------------------------------------
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("変更できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If


        If cSelectListSyu IsNot Nothing Then
            cSelectListSyu = Nothing
        End If
        cSelectListSyu = New Collection

        Dim TmpRow As Integer = DataGridView1.CurrentCell.RowIndex
        For TmpCnt As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1.CurrentCell = DataGridView1.Rows(TmpCnt).Cells(1)
            If CBool(DataGridView1.CurrentRow.Cells(0).Value) = True Then
                ' Only the four values used to identify a row in 出荷データ are kept: date, item code,
                ' lot and destination.
                Dim cTmpList As New Collection
                cTmpList.Add(DataGridView1.CurrentRow.Cells(1).Value, "出荷日付")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(3).Value, "物品コード")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(6).Value, "ロット番号")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(9).Value, "出荷先コード")
                cSelectListSyu.Add(cTmpList)
            End If
        Next
        DataGridView1.CurrentCell = DataGridView1.Rows(TmpRow).Cells(1)

        If cSelectListSyu.Count = 0 Then
            MsgBox("選択しているデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        ' FrmWin08 opens in mode 3 with RunMode False. Re-dating happens only if it comes back
        ' with RunMode True, and it uses the global gInvDate as the new date.
        Dim frmWin08 As New FrmWin08
        frmWin08.DispMode = 3
        frmWin08.RunMode = False
        frmWin08.LocCode = ""
        frmWin08.ShowDialog()

        If frmWin08.RunMode = True Then

            For Each cTmpRow As Collection In cSelectListSyu
                ' 変数宣言
                Dim Str As String = ""
                Dim cTmpList As Collection = Nothing

                ' DB 制御クラス
                If CDbCtrl IsNot Nothing Then
                    ' Both instances are rebuilt for every selected row.
                    CDbCtrl = Nothing
                End If
                CDbCtrl = New ClassDbCtrl
                If CDbPost IsNot Nothing Then
                    CDbPost = Nothing
                End If
                CDbPost = New ClassDbCtrl
                ' Looks for a row already on gInvDate with the same item, lot and destination.
                ' Single quotes are doubled so values stay inside the SQL literals.
                Str = "SELECT 出荷日付, 物品コード, ロット番号 FROM 出荷データ WHERE 出荷日付 = '" & Format(gInvDate, "yyyy/MM/dd") & "' AND 物品コード = '" & Replace(Trim(cTmpRow.Item("物品コード")), "'", "''") & "' AND ロット番号 = '" & Replace(Trim(cTmpRow.Item("ロット番号")), "'", "''") & "' AND 出荷先コード = '" & Replace(Trim(cTmpRow.Item("出荷先コード")), "'", "''") & "'"
                If cTmpList IsNot Nothing Then
                    cTmpList = Nothing
                End If
                cTmpList = CDbPost.SelectDbByCmdArray(Str)
                ' The date is updated only when no such row exists. For example, moving item X lot
                ' L for destination T to a date that already holds X/L/T is refused with the
                ' message below, and the loop goes on to the next row.
                If cTmpList.Count = 0 Then
                    Str = "UPDATE 出荷データ SET 出荷日付 = '" & Format(gInvDate, "yyyy/MM/dd") _
                        & "' WHERE 出荷日付 = '" & Replace(Trim(cTmpRow.Item("出荷日付")), "'", "''") & "' AND 物品コード = '" & Replace(Trim(cTmpRow.Item("物品コード")), "'", "''") _
                        & "' AND ロット番号 = '" & Replace(Trim(cTmpRow.Item("ロット番号")), "'", "''") & "' AND 出荷先コード = '" & Replace(Trim(cTmpRow.Item("出荷先コード")), "'", "''") & "'"
                    ' A negative return counts as failure and stops the remaining rows. Rows
                    ' already updated stay updated.
                    If CDbCtrl.QueryDbByCmdExecute(Str) < 0 Then
                        ' 異常終了
                        MsgBox("出荷データ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Exit Sub
                    End If
                Else
                    MsgBox("同一の出荷日が存在した為、変更できません。" & vbCrLf & vbCrLf & "出荷日 : " & Trim(cTmpRow.Item("出荷日付")) & vbCrLf & _
                           "物品CD : " & Trim(cTmpRow.Item("物品コード")) & vbCrLf & _
                           "LotNo. : " & Trim(cTmpRow.Item("ロット番号")) & vbCrLf & _
                           "出荷先 : " & Trim(cTmpRow.Item("出荷先コード")), vbCritical + vbOKOnly, "異常")
                End If
            Next

            ' Re-query so the grid shows the new dates.
            If CDbCtrl IsNot Nothing Then
                DataFind()
            End If


            DataGridView1.Focus()

        End If
        frmWin08.Dispose()
        ' On this path the shared list is emptied after the dialog, whether or not it confirmed.
        cSelectListSyu = New Collection

    End Sub

    ' // ---------------------------------------------------------------------
    ' // ファンクションボタンクリック時の処理
    ' // ---------------------------------------------------------------------
    Private Sub BtnFnc04_Click(sender As Object, e As EventArgs) Handles BtnFnc04.Click

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("訂正できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        ' Works on the current row only, passing its date and item code trimmed and its lot and
        ' destination as stored. Tick boxes play no part.
        Dim FrmSub As New FrmSub04
        FrmSub.SyuDate = Trim(DataGridView1.CurrentRow.Cells(1).Value)
        FrmSub.HinCode = Trim(DataGridView1.CurrentRow.Cells(3).Value)
        FrmSub.LotNo = DataGridView1.CurrentRow.Cells(6).Value
        FrmSub.TokCode = DataGridView1.CurrentRow.Cells(9).Value
        FrmSub.ShowDialog()
        FrmSub.Dispose()

        ' After the dialog, any entries in cSelectListSyu are written into the current row. Each
        ' entry overwrites the same cells, so with several entries the last one wins. Only the
        ' grid changes; nothing is re-queried.
        If cSelectListSyu.Count <> 0 Then
            For Each cTmpRow As Collection In cSelectListSyu
                ' The keys read here include 担当者名 and 棚番名, which BtnFnc01 does not store, so the
                ' entries must come from a source that sets them.
                DataGridView1.CurrentRow.Cells(1).Value = cTmpRow.Item("出荷日付").ToString
                DataGridView1.CurrentRow.Cells(2).Value = cTmpRow.Item("出荷番号").ToString
                DataGridView1.CurrentRow.Cells(7).Value = cTmpRow.Item("出庫数").ToString
                DataGridView1.CurrentRow.Cells(8).Value = cTmpRow.Item("払出単価").ToString
                DataGridView1.CurrentRow.Cells(9).Value = cTmpRow.Item("出荷先コード").ToString
                DataGridView1.CurrentRow.Cells(10).Value = cTmpRow.Item("出荷先名").ToString
                DataGridView1.CurrentRow.Cells(11).Value = cTmpRow.Item("担当者コード").ToString
                DataGridView1.CurrentRow.Cells(12).Value = cTmpRow.Item("担当者名").ToString
                DataGridView1.CurrentRow.Cells(13).Value = cTmpRow.Item("棚番コード").ToString
                DataGridView1.CurrentRow.Cells(14).Value = cTmpRow.Item("棚番名").ToString
            Next

            DataGridView1.Refresh()

        End If

    End Sub

    ' // ---------------------------------------------------------------------
    ' // ファンクションボタンクリック時の処理
    ' // ---------------------------------------------------------------------
    Private Sub BtnFnc05_Click(sender As Object, e As EventArgs) Handles BtnFnc05.Click

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            MsgBox("削除できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If


        If cSelectListSyu IsNot Nothing Then
            cSelectListSyu = Nothing
        End If
        cSelectListSyu = New Collection

        Dim TmpRow As Integer = DataGridView1.CurrentCell.RowIndex
        For TmpCnt As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1.CurrentCell = DataGridView1.Rows(TmpCnt).Cells(1)
            If CBool(DataGridView1.CurrentRow.Cells(0).Value) = True Then
                Dim cTmpList As New Collection
                cTmpList.Add(DataGridView1.CurrentRow.Cells(1).Value, "出荷日付")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(3).Value, "物品コード")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(6).Value, "ロット番号")
                cTmpList.Add(DataGridView1.CurrentRow.Cells(9).Value, "出荷先コード")
                cSelectListSyu.Add(cTmpList)
            End If
        Next
        DataGridView1.CurrentCell = DataGridView1.Rows(TmpRow).Cells(1)

        If cSelectListSyu.Count = 0 Then
            MsgBox("選択しているデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If


        ' Declining clears the gathered list so nothing is left pending.
        If MsgBox("選択されているデータを削除します。" & vbCrLf & vbCrLf & "よろしいですか？", vbQuestion + vbYesNo, "確認") <> vbYes Then
            cSelectListSyu = New Collection
            DataGridView1.Focus()
            Exit Sub
        End If

        For Each cTmpRow As Collection In cSelectListSyu

            ' DB 制御クラス
            If CDbCtrl IsNot Nothing Then
                CDbCtrl = Nothing
            End If
            ' One DELETE per ticked row, matched on date, item, lot and destination, so every
            ' table row sharing those four values is removed together.
            CDbCtrl = New ClassDbCtrl

            ' SQL 文字列
            Dim Str As String = "DELETE FROM 出荷データ WHERE 出荷日付 = '" & Replace(Trim(cTmpRow.Item("出荷日付")), "'", "''") & "' AND 物品コード = '" & _
                                Replace(Trim(cTmpRow.Item("物品コード")), "'", "''") & "' AND ロット番号 = '" & Replace(Trim(cTmpRow.Item("ロット番号")), "'", "''") & "' AND 出荷先コード = '" & Replace(Trim(cTmpRow.Item("出荷先コード")), "'", "''") & "'"

            ' データ削除 SQL 発行
            If CDbCtrl.QueryDbByCmdExecute(Str) < 0 Then
                ' 異常終了
                MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                ' A negative result stops at that row. Earlier deletes stay done and the grid is
                ' not refreshed.
                Exit Sub
            End If
        Next
        ' Clear and re-query so the deleted rows disappear from the grid.
        cSelectListSyu = New Collection

        If CDbCtrl IsNot Nothing Then
            DataFind()
        End If
        DataGridView1.Focus()

    End Sub

    ' // ---------------------------------------------------------------------
    ' // ファンクションボタンクリック時の処理
    ' // ---------------------------------------------------------------------
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click

        If DataGridView1.RowCount = 0 Then
            MsgBox("全選択できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        ' Ticks every row by stepping CurrentCell through them and setting column 0 via
        ' CurrentRow, then returns to the original row.
        Dim WK1 As Integer = DataGridView1.CurrentCell.RowIndex
        For i As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)
            DataGridView1.CurrentRow.Cells(0).Value = True
        Next
        DataGridView1.CurrentCell = DataGridView1.Rows(WK1).Cells(1)

    End Sub


    ' // ---------------------------------------------------------------------
    ' // ファンクションボタンクリック時の処理
    ' // ---------------------------------------------------------------------
    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        ' An empty result stops here, with a message worded by the same INI switch as the button
        ' text.
        If GridDT.Rows.Count = 0 Then
            If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "WIN04"))) = 0 Then
                MsgBox("Excel出力できるデータが存在しません。", vbExclamation, "警告")
            Else
                MsgBox("Csv出力できるデータが存在しません。", vbExclamation, "警告")
            End If
            Exit Sub
        End If

        ' GridDT indexes are one lower than the grid's: 2 item code, 4 型式 shown as category, 5
        ' lot, 6 quantity, 8 destination, 10 staff, 12 shelf. Columns without a set caption keep
        ' their column name as caption.
        GridDT.Columns(2).Caption = "物品CD "
        GridDT.Columns(4).Caption = "カテゴリ"
        GridDT.Columns(5).Caption = "LotNo. "
        GridDT.Columns(6).Caption = "出荷数 "
        GridDT.Columns(8).Caption = "出荷先CD "
        GridDT.Columns(10).Caption = "担当者CD "
        GridDT.Columns(12).Caption = "棚番CD "

        If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "WIN04"))) = 0 Then

            Dim newDialog As New SaveFileDialog
            'タイトル
            newDialog.Title = "Excel出力"
            'デフォルト名
            newDialog.FileName = "出荷予定一覧"
            'デフォルトの拡張子
            newDialog.DefaultExt = "Xlsx"
            'ファイルの種類
            newDialog.Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"

            'デフォルトのディレクトリを設定
            newDialog.InitialDirectory = strDisktopPathName

            'ファイルダイアログを表示し「保存」ボタンが選択されたらファイルを出力
            If newDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Writes GridDT to the path chosen in the dialog. The dialog suggests 出荷予定一覧 in
                ' the folder held in strDisktopPathName.
                XlsFileMake(GridDT, newDialog.FileName, 0)
            End If

            '終了処理
            newDialog.Dispose()
        Else
            Dim newDialog As New SaveFileDialog
            'タイトル
            newDialog.Title = "CsvFile出力"
            'デフォルト名
            newDialog.FileName = "出荷予定一覧"
            'デフォルトの拡張子
            newDialog.DefaultExt = "Csv"
            'ファイルの種類
            newDialog.Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"

            'デフォルトのディレクトリを設定
            newDialog.InitialDirectory = strDisktopPathName

            'ファイルダイアログを表示し「保存」ボタンが選択されたらファイルを出力
            If newDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                CsvFileMake(GridDT, newDialog.FileName, 0)
            End If

            '終了処理
            newDialog.Dispose()

        End If

    End Sub

    ' // ---------------------------------------------------------------------
    ' // ファンクションボタンクリック時の処理
    ' // ---------------------------------------------------------------------
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click

        ' グローバル領域(コレクション解除)
        If cSelectListSyu IsNot Nothing Then
            cSelectListSyu = Nothing
        End If
        ' Emptied so that closing by this button hands back no selection, unlike BtnFnc01.
        cSelectListSyu = New Collection

        Me.Close()      ' フォームアンロード (終了)

    End Sub


    ' --------------------------------------------------------------------------------
    ' // データ検索サブルーチン
    ' --------------------------------------------------------------------------------
    Private Sub DataFind()
        ' 変数定義
        Dim Str As String                  ' SQL 文字列
        Dim Ctmp As Collection = Nothing     ' 予約品数取得用コレクション

        ' DataGridView1 初期化
        If GridDT IsNot Nothing Then
            ' A held table is only released here. The checkbox column is added only when no table
            ' is held, as on the first call, so it stays at index 0 ahead of the bound columns on
            ' later searches.
            GridDT = Nothing
        Else
            ' チェックボックスセルの設定
            Dim dgvcCheck As New DataGridViewCheckBoxColumn()
            ' チェックボックスセル追加
            DataGridView1.Columns.Add(dgvcCheck)
            DataGridView1.Columns(0).HeaderText = "選択　"
        End If

        Ctmp = Nothing

        ' DB 制御クラス
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        ' SQL 文字列生成
        Str = "SELECT A.出荷日付, A.出荷番号, A.物品コード, B.物品名, B.型式, A.ロット番号, A.出庫数, " & _
            " A.払出単価, A.出荷先コード, IFNULL(C.出荷先名, '') 出荷先名, A.担当者コード, D.担当者名, A.棚番コード, E.棚番名 FROM 出荷データ A " & _
       "LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " & _
       "LEFT OUTER JOIN 出荷先マスタ C ON (A.出荷先コード = C.出荷先コード) " & _
       "LEFT OUTER JOIN 担当者マスタ D ON (A.担当者コード = D.担当者コード) " & _
       "LEFT OUTER JOIN 棚番マスタ E ON (A.棚番コード = E.棚番コード) WHERE A.物品コード IS NOT NULL"
        ' 物品コード指定リストがある場合
        If Trim(TextBox1.Text) <> "" Then
            ' Item code and item name filters are substring matches, with % on both sides.
            Str = Str & " AND A.物品コード LIKE '%" & Replace(Trim(TextBox1.Text), "'", "''") & "%'"
        End If
        ' 物品名指定リストがある場合
        If Trim(TextBox2.Text) <> "" Then
            Str = Str & " AND B.物品名 LIKE '%" & Replace(Trim(TextBox2.Text), "'", "''") & "%'"
        End If
        ' カテゴリ指定リストがある場合
        If Trim(ComboBox1.Text) <> "" Then
            ' LIKE without wildcards against 型式, so the category filter acts as an exact match
            ' unless the text itself contains % or _.
            Str = Str & " AND B.型式 LIKE '" & Replace(Trim(ComboBox1.Text), "'", "''") & "'"
        End If
        ' 出荷先指定リストがある場合
        If Trim(TextBox4.Text) <> "" Then
            ' Destination is an exact match.
            Str = Str & " AND A.出荷先コード = '" & Replace(Trim(TextBox4.Text), "'", "''") & "'"
        End If
        ' 出荷日付自指定リストがある場合
        If DateTimePicker1.Checked = True Then
            ' Both date bounds are inclusive. The picker's Value is turned into text implicitly
            ' and compared as text with 出荷日付.
            Str = Str & " AND A.出荷日付 >= '" & Trim(DateTimePicker1.Value) & "'"
        End If
        ' 出荷日付終指定リストがある場合
        If DateTimePicker2.Checked = True Then
            Str = Str & " AND A.出荷日付 <= '" & Trim(DateTimePicker2.Value) & "'"
        End If

        ' ソート順
        Str = Str & " ORDER BY A.出荷日付, A.物品コード, A.ロット番号"

        ' データ検索 SQL 発行
        GridDT = CDbCtrl.SelectDbByCmdTable(Str)
        ' データなし
        If GridDT Is Nothing Then
            ' 異常終了
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            ' On failure the grid keeps its previous binding while GridDT is Nothing, so the
            ' function buttons report that no search has run.
            Exit Sub
        End If

        ' DataGridView 項目追加 (決定列設定時追加)
        DataGridView1.DataSource = GridDT

        ' DataGridView 項目設定
        DataGridView1.Columns(1).HeaderText = "出荷日　"
        ' Grid indexes follow the SELECT order shifted by the checkbox: 1 date, 2 shipment no., 3
        ' item code, 4 item name, 5 型式, 6 lot, 7 quantity, 8 unit price, 9 destination code, 10
        ' destination name, 11 staff code, 12 staff name, 13 shelf code, 14 shelf name.
        DataGridView1.Columns(3).HeaderText = "物品CD　"
        DataGridView1.Columns(5).HeaderText = "カテゴリ　"
        DataGridView1.Columns(6).HeaderText = "LotNo.　"
        DataGridView1.Columns(7).HeaderText = "出荷数　"
        DataGridView1.Columns(9).HeaderText = "出荷先CD　"
        DataGridView1.Columns(11).HeaderText = "担当者CD　"
        DataGridView1.Columns(13).HeaderText = "棚番CD　"

        ' 数量項目の右寄せ
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' 金額項目の右寄せ
        DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The lot column is hidden, but the button handlers still read it.
        DataGridView1.Columns(6).Visible = False

        ' // DataGridView ソートモード設定
        For TmpCnt As Integer = 0 To DataGridView1.ColumnCount - 1
            ' ソートモード解除
            DataGridView1.Columns(TmpCnt).SortMode = DataGridViewColumnSortMode.NotSortable
            ' 項目名を中央寄せ
            DataGridView1.Columns(TmpCnt).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' セルは編集不可
            DataGridView1.Columns(TmpCnt).ReadOnly = True
        Next

        ' 列幅の自動調整を設定
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        ' タグに列幅を設定
        For TmpCnt As Integer = 0 To DataGridView1.ColumnCount - 1
            ' Widths fitted by DisplayedCells are stored in Tag, autosizing is turned off and the
            ' widths are written back. Columns keep the fitted width, stay user-resizable and no
            ' longer refit while scrolling.
            DataGridView1.Columns(TmpCnt).Tag = DataGridView1.Columns(TmpCnt).Width
        Next
        ' 列幅の自動調整を解除
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        ' 列幅復元
        For TmpCnt As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(TmpCnt).Width = CInt(DataGridView1.Columns(TmpCnt).Tag)
        Next
        ' 横スクロールが表示されるように戻す
        DataGridView1.AllowUserToResizeColumns = True

        ' Only the checkbox column becomes editable again after the loop above made every column
        ' read-only.
        DataGridView1.Columns(0).ReadOnly = False

        '予約品数を差し引く　出庫日単位
        '********************
        If DispMode <> 1 Then
            ' Mode 1 shows raw quantities. Other modes net off this terminal's pending Temp出庫登録
            ' entries with the same date, item and destination; the lot is not part of the match.
            If DataGridView1.RowCount > 0 Then
                Dim TmpCnt As Integer = 0
                ' The index advances only when a row stays. After RemoveAt the next row moves into
                ' the same index, so no row is skipped. Example: quantities 5 and 3 with pending
                ' totals 5 and 1 — the first becomes 0 and is removed, and the second becomes
                ' index 0 showing 2.
                Do Until TmpCnt = DataGridView1.RowCount
                    ' DB 制御クラス
                    If CDbView IsNot Nothing Then
                        CDbView = Nothing
                    End If
                    CDbView = New ClassDbCtrl
                    DataGridView1.CurrentCell = DataGridView1.Rows(TmpCnt).Cells(1)
                    ' GROUP BY gives at most one row, and no row when nothing is pending, which
                    ' the Count check treats as nothing to subtract.
                    Str = "SELECT IFNULL(SUM(出庫数), 0) 出庫数 FROM Temp出庫登録 WHERE 端末番号 = " & gTerminalNo.ToString & " AND 出庫日付 = '" & Replace(Trim(DataGridView1.CurrentRow.Cells(1).Value), "'", "''") & "' AND 物品コード = '" & _
                    Replace(Trim(DataGridView1.CurrentRow.Cells(3).Value), "'", "''") & "' AND 出荷先コード = '" & Replace(Trim(DataGridView1.CurrentRow.Cells(9).Value), "'", "''") & "'" & _
                    " GROUP BY 出庫日付, 物品コード, 出荷先コード"
                    If Ctmp IsNot Nothing Then
                        Ctmp = Nothing
                    End If
                    Ctmp = CDbView.SelectDbByCmdArray(Str)
                    ' The collection is 1-based, so Item(1) is the single total. A row whose
                    ' quantity falls below 1 after subtraction is removed from the grid.
                    If Ctmp.Count <> 0 Then
                        ' 出庫数を減数する
                        DataGridView1.CurrentRow.Cells(7).Value -= Integer.Parse(Ctmp.Item(1).Item("出庫数"))
                        ' 引当数が０なら明細を削除
                        If DataGridView1.CurrentRow.Cells(7).Value < 1 Then
                            DataGridView1.Rows.RemoveAt(TmpCnt)
                        Else
                            TmpCnt += 1
                        End If
                    Else
                        TmpCnt += 1
                    End If
                Loop
            End If
            If DataGridView1.RowCount > 0 Then
                ' The loop moved the current cell, so it is put back on the first row.
                DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
            End If
        End If
        '********************

    End Sub

    Private Sub CategoryRead()
        ' 変数定義
        Dim Str As String                  ' SQL 文字列
        Dim TmpText As String              ' カテゴリ
        Dim cList As Collection = Nothing  ' カテゴリマスタコレクション

        ComboBox1.Items.Clear()
        ' The blank first entry means no category filter in DataFind, and it is what Shown
        ' selects.
        ComboBox1.Items.Add("")

        ' DB 制御クラス
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        ' SQL 文字列生成
        Str = "SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番"

        ' データ検索 SQL 発行
        If cList IsNot Nothing Then
            cList = Nothing
        End If
        cList = CDbCtrl.SelectDbByCmdArray(Str)
        ' An empty master leaves only the blank entry.
        If cList.Count <> 0 Then
            ' データあり
            For Each cTmpRow As Collection In cList
                ' Names whose chkLength exceeds 30 are cut with getMidB to 30. Such a shortened
                ' entry, used as a filter, matches only 型式 values equal to the shortened text.
                TmpText = Trim(cTmpRow.Item("カテゴリ"))
                ' 31文字以上ならば、30文字設定
                If chkLength(TmpText) > 30 Then
                    ComboBox1.Items.Add(getMidB(TmpText, 0, 30))
                Else
                    ComboBox1.Items.Add(TmpText)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies the current cell's text, skipping the checkbox column and empty values; DBNull gives
    ''' empty text. Clipboard.SetText rejects an empty string, hence the check.
    ''' </summary>
    Private Sub DataGridView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDoubleClick

        If DataGridView1.RowCount <> 0 Then
            If DataGridView1.CurrentCell.ColumnIndex <> 0 Then
                If DataGridView1.CurrentCell.Value.ToString <> "" Then
                    Clipboard.SetText(DataGridView1.CurrentCell.Value.ToString)
                End If
            End If
        End If

    End Sub


    Private Sub DataGridView1_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView1.CellToolTipTextNeeded

        e.ToolTipText = "セル上でダブルクリックを行うと、クリップボードにコピーします。"

    End Sub

End Class
