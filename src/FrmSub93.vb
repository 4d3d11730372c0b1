''' <summary>
''' Edits one existing stock movement record in 実績データ, picked out by the four public key fields, and
''' hands the edited values back through MdlCommon.cSelectListJis. On Shown it locks the boxes that
''' the 設定データ flags turn off, clears the screen, then DataFind loads the record and locks more boxes
''' according to its processing mode. The five code boxes are checked against their master tables by
''' LocCheck, HinCheck, SiiCheck, TokCheck and SyaCheck: quietly on LostFocus, and with messages
''' when registering. BtnFnc01 validates every box, runs the UPDATE, puts one keyed collection into
''' cSelectListJis and closes the form; BtnFnc09 leaves that collection empty. CDbCtrl is recreated
''' in Load, before the update, before the item lookup that follows it, and in each code check.
''' </summary>
Public Class FrmSub93
    'データベース関連
    Private CDbCtrl As ClassDbCtrl = Nothing
    '実績データ
    Public JisDate As String = ""
    ''' <summary>
    ''' JisDate, JisTime, JisSeq and TermNo together identify the record being edited. DataFind and
    ''' the UPDATE both put them in their WHERE clauses, the first two inside quotes and the last
    ''' two as bare numbers. They therefore have to be assigned before the form reaches Shown.
    ''' </summary>
    Public JisTime As String = ""
    Public JisSeq As Integer = 0
    Public TermNo As Integer = 0
    '*----------------------------------------------------*
    '*　フォームロード時処理
    '*----------------------------------------------------*
    Private Sub FrmSub93_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'データベース制御インスタンス作成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()
    End Sub
    '*----------------------------------------------------*
    '*　フォームがアクティブになった時処理
    '*----------------------------------------------------*
    Private Sub FrmSub93_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        '入力省略対応
        Dim SQL As String
        Dim UpdRs As Collection = Nothing
        ' Only the settings row whose システムキー is 0 is read. Its first element is indexed without a
        ' Count check, so that row has to exist and each flag must parse as an integer.
        SQL = "SELECT * FROM 設定データ WHERE システムキー = 0"
        If (UpdRs IsNot Nothing) Then
            UpdRs = Nothing
        End If
        UpdRs = CDbCtrl.SelectDbByCmdArray(SQL)
        '******************
        '入力省略対応
        '******************
        If Integer.Parse(UpdRs(1).Item("仕入先入力扱い")) = 0 Then
            TextBox7.TabStop = False
            TextBox7.ReadOnly = True
            Button3.Enabled = False
        End If
        If Integer.Parse(UpdRs(1).Item("出荷先入力扱い")) = 0 Then
            TextBox9.TabStop = False
            TextBox9.ReadOnly = True
            Button4.Enabled = False
        End If
        If Integer.Parse(UpdRs(1).Item("担当者入力扱い")) = 0 Then
            TextBox11.TabStop = False
            TextBox11.ReadOnly = True
            Button5.Enabled = False
        End If
        ' The price boxes have no search button, so a 0 flag only locks the box.
        If Integer.Parse(UpdRs(1).Item("受入単価入力扱い")) = 0 Then
            TextBox14.TabStop = False
            TextBox14.ReadOnly = True
        End If
        If Integer.Parse(UpdRs(1).Item("払出単価入力扱い")) = 0 Then
            TextBox15.TabStop = False
            TextBox15.ReadOnly = True
        End If
        ' DispClear has to run first: it sets the date to today and blanks every box, and DataFind
        ' then overwrites them from the record. If no record matches, the form stays blank with
        ' today's date.
        Call DispClear()
        Call DataFind()
    End Sub
    '*----------------------------------------------------*
    '*　フォームが閉じられる時処理
    '*----------------------------------------------------*
    Private Sub FrmSub93_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'データベースクラスを解放
        If (CDbCtrl IsNot Nothing) Then
            ' The form does not use CDbCtrl after this point, so the reference is dropped here.
            CDbCtrl = Nothing
        End If
    End Sub
    '*----------------------------------------------------*
    '*　KeyDownイベント処理
    '*----------------------------------------------------*
    Private Sub FrmSub93_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim NextFlg As Boolean
        ' Enter moves to the next control and Shift+Enter to the previous one. SelectNextControl
        ' is told to visit tab stops only and to wrap around, so boxes locked with TabStop = False
        ' are skipped.
        Select Case e.KeyCode
            Case Keys.Enter
                NextFlg = IIf(e.Modifiers = Keys.Shift, False, True)
                Me.SelectNextControl(Me.ActiveControl, NextFlg, True, True, True)
        End Select
    End Sub
    '*----------------------------------------------------*
    '*　LostFocusイベント処理
    '*----------------------------------------------------*
    '*　セル移動時処理（棚番コードLostfocus）
    '*----------------------------------------------------*
    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        ' Passing False validates quietly: an unknown code only clears the name box, and the
        ' message is left for registration.
        Call LocCheck(False)
    End Sub
    '*----------------------------------------------------*
    '*　セル移動時処理（物品コードLostfocus）
    '*----------------------------------------------------*
    Private Sub TextBox4_LostFocus(sender As Object, e As EventArgs) Handles TextBox4.LostFocus
        Call HinCheck(False)
    End Sub
    '*----------------------------------------------------*
    '*　セル移動時処理（仕入先コードLostfocus）
    '*----------------------------------------------------*
    Private Sub TextBox7_LostFocus(sender As Object, e As EventArgs) Handles TextBox7.LostFocus
        ' TextBox7 may be read-only because of a setting or the mode, but leaving it still runs
        ' this check.
        Call SiiCheck(False)
    End Sub
    '*----------------------------------------------------*
    '*　セル移動時処理（出荷先コードLostfocus）
    '*----------------------------------------------------*
    Private Sub TextBox9_LostFocus(sender As Object, e As EventArgs) Handles TextBox9.LostFocus
        Call TokCheck(False)
    End Sub
    '*----------------------------------------------------*
    '*　セル移動時処理（担当者コードLostfocus）
    '*----------------------------------------------------*
    Private Sub TextBox11_LostFocus(sender As Object, e As EventArgs) Handles TextBox11.LostFocus
        Call SyaCheck(False)
    End Sub
    '*----------------------------------------------------*
    '*　数量入力チェック処理
    '*----------------------------------------------------*
    Private Sub TextBox13_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox13.KeyPress, TextBox14.KeyPress, TextBox15.KeyPress
        ' Every printable character is blocked except digits (48-57), '-' (45) and '.' (46), while
        ' codes below 32, such as Backspace, pass. For example, 'a' (97) or '/' (47) beeps and is
        ' dropped, but '1.5' goes through. Registration still parses and range-checks the values.
        If (((e.KeyChar >= ChrW(32) And e.KeyChar < ChrW(45)) Or (e.KeyChar > ChrW(57)) Or e.KeyChar = ChrW(47))) Then
            Beep()
            e.Handled = True
        End If
    End Sub
    '*----------------------------------------------------*
    '*　登録ボタンクリック時イベント
    '*----------------------------------------------------*
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        Dim SQL As String
        Dim UpdRs As Collection = Nothing
        Dim RstCol As Collection

        '最終処理を設定
        If (MdlCommon.cSelectListJis IsNot Nothing) Then
            MdlCommon.cSelectListJis = Nothing
        End If
        MdlCommon.cSelectListJis = New Collection

        '禁則文字チェック
        If MdlCommon.chkMaxLength(TextBox2) = False Then
            MsgBox("棚番CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox4) = False Then
            MsgBox("物品CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox4.SelectAll()
            TextBox4.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox6) = False Then
            MsgBox("LotNo.の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox7) = False Then
            MsgBox("仕入先CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox7.SelectAll()
            TextBox7.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox9) = False Then
            MsgBox("出荷先CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox9.SelectAll()
            TextBox9.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox11) = False Then
            MsgBox("担当者CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox13) = False Then
            MsgBox("数量の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox13.SelectAll()
            TextBox13.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox14) = False Then
            MsgBox("受入単価の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox14.SelectAll()
            TextBox14.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox15) = False Then
            MsgBox("払出単価の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox15.SelectAll()
            TextBox15.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox16) = False Then
            MsgBox("発注番号の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox16.SelectAll()
            TextBox16.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox17) = False Then
            MsgBox("出荷番号の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox17.SelectAll()
            TextBox17.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox18) = False Then
            MsgBox("出庫・返却理由の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox18.SelectAll()
            TextBox18.Focus()
            Exit Sub
        End If

        'チェック
        If Trim(TextBox2.Text) = "" Then
            MsgBox("棚番CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.Focus()
            Exit Sub
        End If
        ' With True, a failing check has already shown its message and moved focus, so this method
        ' just stops.
        If Not LocCheck(True) Then
            Exit Sub
        End If
        If Trim(TextBox4.Text) = "" Then
            MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox4.Focus()
            Exit Sub
        End If
        If Not HinCheck(True) Then
            Exit Sub
        End If
        If Not SiiCheck(True) Then
            Exit Sub
        End If
        If Not TokCheck(True) Then
            Exit Sub
        End If
        If Not SyaCheck(True) Then
            Exit Sub
        End If
        ' A blank quantity or price is written back as 0 before parsing, so a blank field is saved
        ' as zero.
        If Trim(TextBox13.Text) = "" Then
            TextBox13.Text = "0"
        End If
        If Integer.TryParse(Trim(TextBox13.Text), 1) = False Then
            MsgBox("数量の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox13.SelectAll()
            TextBox13.Focus()
            Exit Sub
        End If
        ' The quantity must be a whole number from 0 to 999999. For example, '-3' passes the key
        ' filter and TryParse but fails here, and '1000000' also fails.
        If (Integer.Parse(Trim(TextBox13.Text)) < 0 Or Integer.Parse(Trim(TextBox13.Text)) > 999999) Then
            MsgBox("数量の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox13.SelectAll()
            TextBox13.Focus()
            Exit Sub
        End If
        If Trim(TextBox14.Text) = "" Then
            TextBox14.Text = "0"
        End If
        ' Prices accept decimals, so '12.5' passes; '1.2.3' fails TryParse.
        If Double.TryParse(Trim(TextBox14.Text), 1.0) = False Then
            MsgBox("受入単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox14.SelectAll()
            TextBox14.Focus()
            Exit Sub
        End If
        ' The range 0 to 99999999.99 matches the eleven-character price box. The parsed number, not
        ' the text, is bound into the UPDATE.
        If Not (Double.Parse(Trim(TextBox14.Text)) >= 0.0 And Double.Parse(Trim(TextBox14.Text)) <= 99999999.99) Then
            MsgBox("受入単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox14.SelectAll()
            TextBox14.Focus()
            Exit Sub
        End If
        If Trim(TextBox15.Text) = "" Then
            TextBox15.Text = "0"
        End If
        ' The 払出単価 box goes through the same blank-to-zero, parse and range steps as 受入単価.
        If Double.TryParse(Trim(TextBox15.Text), 1.0) = False Then
            MsgBox("払出単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox15.SelectAll()
            TextBox15.Focus()
            Exit Sub
        End If
        If Not (Double.Parse(Trim(TextBox15.Text)) >= 0.0 And Double.Parse(Trim(TextBox15.Text)) <= 99999999.99) Then
            MsgBox("払出単価の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox15.SelectAll()
            TextBox15.Focus()
            Exit Sub
        End If

        '完了メッセージ
        If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", _
               MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
               "確認") <> vbYes Then
            ' Answering No returns focus to the date picker and writes nothing; cSelectListJis
            ' stays empty.
            DateTimePicker1.Focus()
            Exit Sub
        End If

        '新規のデータベースクラスを生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        ' A fresh ClassDbCtrl instance is used for the update.
        CDbCtrl = New ClassDbCtrl()

        '実績データ更新
        SQL = "UPDATE 実績データ SET " & _
                "処理日付 = '" & Trim(DateTimePicker1.Text) & "'," & _
                "棚番コード = '" & Replace(Trim(TextBox2.Text), "'", "''") & "'," & _
                "物品コード = '" & Replace(Trim(TextBox4.Text), "'", "''") & "'," & _
                "ロット番号 = '" & Replace(Trim(TextBox6.Text), "'", "''") & "'," & _
                "仕入先コード = '" & Replace(Trim(TextBox7.Text), "'", "''") & "'," & _
                "出荷先コード = '" & Replace(Trim(TextBox9.Text), "'", "''") & "'," & _
                "担当者コード = '" & Replace(Trim(TextBox11.Text), "'", "''") & "'," & _
                "受入単価 = ?," & _
                "払出単価 = ?," & _
                "発注番号 = '" & Replace(Trim(TextBox16.Text), "'", "''") & "'," & _
                "出荷番号 = '" & Replace(Trim(TextBox17.Text), "'", "''") & "'," & _
                "出庫理由 = '" & Replace(Trim(TextBox18.Text), "'", "''") & "'"
        ' The quantity goes into one of three count columns, chosen by the mode label that
        ' DataFind put in TextBox1: 入庫, 即入庫 and 移動(入) set 入庫数; 出庫, 即出庫 and 移動(出) set 出庫数; 返却 sets
        ' 返却数. For example, a 即出庫 record with quantity 5 gets ',出庫数 = 5'. Any other label, such as
        ' the blank left when no record was found, adds no count column, and the two unchosen
        ' columns are not touched.
        Select Case TextBox1.Text
            Case "入庫", "即入庫", "移動(入)"
                SQL = SQL & ",入庫数 = " & Trim(TextBox13.Text)
            Case "出庫", "即出庫", "移動(出)"
                SQL = SQL & ",出庫数 = " & Trim(TextBox13.Text)
            Case "返却"
                SQL = SQL & ",返却数 = " & Trim(TextBox13.Text)
        End Select
        ' The record is selected by the four key fields. The condition matches DataFind's, except
        ' that the 処理モード filter is not repeated.
        SQL = SQL & " WHERE 物品コード IS NOT NULL AND 実績日付 = '" & JisDate & _
                "' AND 実績時刻 = '" & JisTime &
                "' AND 実績順序 = " & JisSeq &
                " AND 端末番号 = " & TermNo
        ' The two Double arguments fill the two ? placeholders in order, 受入単価 then 払出単価. A
        ' negative return is treated as failure; the form then stays open and cSelectListJis stays
        ' empty.
        If (CDbCtrl.QueryDbByCmdExecute(SQL, Double.Parse(Trim(TextBox14.Text)), Double.Parse(Trim(TextBox15.Text))) < 0) Then
            MsgBox("実績データ登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        '最終処理をリターン
        If (MdlCommon.cSelectListJis IsNot Nothing) Then
            MdlCommon.cSelectListJis = Nothing
        End If
        MdlCommon.cSelectListJis = New Collection
        ' RstCol carries the screen values as text, keyed by the names the caller reads. It
        ' includes the names shown in the read-only boxes, and 出庫返却理由 uses the same alias as
        ' DataFind.
        RstCol = New Collection
        RstCol.Add(DateTimePicker1.Text, "処理日付")
        RstCol.Add(TextBox1.Text, "処理")
        RstCol.Add(TextBox2.Text, "棚番コード")
        RstCol.Add(TextBox3.Text, "棚番名")
        RstCol.Add(TextBox4.Text, "物品コード")
        RstCol.Add(TextBox5.Text, "物品名")
        RstCol.Add(TextBox6.Text, "ロット番号")
        RstCol.Add(TextBox7.Text, "仕入先コード")
        RstCol.Add(TextBox8.Text, "仕入先名")
        RstCol.Add(TextBox9.Text, "出荷先コード")
        RstCol.Add(TextBox10.Text, "出荷先名")
        RstCol.Add(TextBox11.Text, "担当者コード")
        RstCol.Add(TextBox12.Text, "担当者名")
        RstCol.Add(TextBox13.Text, "数量")
        RstCol.Add(TextBox14.Text, "受入単価")
        RstCol.Add(TextBox15.Text, "払出単価")
        RstCol.Add(TextBox16.Text, "発注番号")
        RstCol.Add(TextBox17.Text, "出荷番号")
        RstCol.Add(TextBox18.Text, "出庫返却理由")
        '新規のデータベースクラスを生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()
        ' The item master is read again after the update to add unit, model, size and the three
        ' extra fields. If no row matches, these six keys are missing from RstCol, so a reader
        ' cannot assume they are present.
        SQL = "SELECT 物品コード, 物品名, 単位, 型式, 形状寸法, その他1, その他2, その他3 " &
            "FROM 物品マスタ WHERE 物品コード = '" & Replace(Trim(TextBox4.Text), "'", "''") & "'"
        If (UpdRs IsNot Nothing) Then
            UpdRs = Nothing
        End If
        UpdRs = CDbCtrl.SelectDbByCmdArray(SQL)
        If (UpdRs.Count <> 0) Then
            RstCol.Add(UpdRs(1).Item("単位"), "単位")
            RstCol.Add(UpdRs(1).Item("型式"), "型式")
            RstCol.Add(UpdRs(1).Item("形状寸法"), "形状寸法")
            RstCol.Add(UpdRs(1).Item("その他1"), "その他1")
            RstCol.Add(UpdRs(1).Item("その他2"), "その他2")
            RstCol.Add(UpdRs(1).Item("その他3"), "その他3")
        End If
        ' Exactly one RstCol is added on this path. A caller can therefore tell a completed
        ' registration (one item) from a cancel or failure (empty).
        MdlCommon.cSelectListJis.Add(RstCol)
        Me.Close()
    End Sub
    '*----------------------------------------------------*
    '*　中止ボタンクリック時イベント
    '*----------------------------------------------------*
    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click
        '最終処理を設定
        If (MdlCommon.cSelectListJis IsNot Nothing) Then
            MdlCommon.cSelectListJis = Nothing
        End If
        ' An empty collection tells the caller nothing was registered.
        MdlCommon.cSelectListJis = New Collection
        '終了
        Me.Close()
    End Sub
    '*----------------------------------------------------*
    '*　検索ボタンクリック処理
    '*----------------------------------------------------*
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' FrmWin33 is shown modally. An empty LocCode means nothing was chosen, and both boxes
        ' keep their text. Focus goes back to TextBox2, so leaving it runs LocCheck on the chosen
        ' code.
        Dim Frm As New FrmWin33
        Frm.ShowDialog()
        If Frm.LocCode <> "" Then
            TextBox2.Text = Frm.LocCode
            TextBox3.Text = Frm.LocName
        End If
        Frm.Dispose()
        TextBox2.Focus()
    End Sub
    '*----------------------------------------------------*
    '*　検索ボタンクリック処理
    '*----------------------------------------------------*
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Same pattern as the 棚番 search, for items: an empty HinCode leaves TextBox4 and TextBox5
        ' unchanged.
        Dim Frm As New FrmWin31
        Frm.ShowDialog()
        If Frm.HinCode <> "" Then
            TextBox4.Text = Frm.HinCode
            TextBox5.Text = Frm.HinName
        End If
        Frm.Dispose()
        TextBox4.Focus()
    End Sub
    '*----------------------------------------------------*
    '*　検索ボタンクリック処理
    '*----------------------------------------------------*
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Same pattern for suppliers; this button is disabled when settings or the mode lock 仕入先.
        Dim Frm As New FrmWin35
        Frm.ShowDialog()
        If Frm.SiiCode <> "" Then
            TextBox7.Text = Frm.SiiCode
            TextBox8.Text = Frm.SiiName
        End If
        Frm.Dispose()
        TextBox7.Focus()
    End Sub
    '*----------------------------------------------------*
    '*　検索ボタンクリック処理
    '*----------------------------------------------------*
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Same pattern for shipping destinations; Button4 is disabled whenever 出荷先 is locked.
        Dim Frm As New FrmWin36
        Frm.ShowDialog()
        If Frm.TokCode <> "" Then
            TextBox9.Text = Frm.TokCode
            TextBox10.Text = Frm.TokName
        End If
        Frm.Dispose()
        TextBox9.Focus()
    End Sub
    '*----------------------------------------------------*
    '*　検索ボタンクリック処理
    '*----------------------------------------------------*
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Same pattern for the person in charge; disabled only by the settings flag.
        Dim Frm As New FrmWin34
        Frm.ShowDialog()
        If Frm.SyaCode <> "" Then
            TextBox11.Text = Frm.SyaCode
            TextBox12.Text = Frm.SyaName
        End If
        Frm.Dispose()
        TextBox11.Focus()
    End Sub

    '*-----------------------------------------------------------------*
    '*　項目クリア処理
    '*-----------------------------------------------------------------*
    Private Sub DispClear()
        ' Today gives the date with no time part. Every box is blanked so that a missing record
        ' leaves an empty form.
        DateTimePicker1.Value = Today    '現在日付を設定

        TextBox1.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        TextBox11.Text = ""
        TextBox12.Text = ""
        TextBox13.Text = ""
        TextBox14.Text = ""
        TextBox15.Text = ""
        TextBox16.Text = ""
        TextBox17.Text = ""
        TextBox18.Text = ""

        DateTimePicker1.Focus() 'フォーカスセット

    End Sub
    '*-----------------------------------------------------------------*
    '*　実績データ検索処理
    '*-----------------------------------------------------------------*
    Private Sub DataFind()
        Dim SQL As String
        Dim UpdRs As Collection = Nothing

        ' The CASE turns the numeric 処理モード into the label shown in TextBox1, which the locking
        ' below and BtnFnc01 match on. The WHERE list admits exactly the seven modes 1, 2, 3, 21,
        ' 22, 31 and 32, so a returned row always gets a label. 数量 adds the three count columns;
        ' if any of them is NULL the sum is NULL and IFNULL gives 0. The left outer joins keep the
        ' record even when a code has no master row.
        SQL = "SELECT A.処理日付," &
            " CASE WHEN A.処理モード =  1 THEN '入庫'" &
            "      WHEN A.処理モード =  2 THEN '出庫'" &
            "      WHEN A.処理モード =  3 THEN '返却'" &
            "      WHEN A.処理モード = 21 THEN '即入庫'" &
            "      WHEN A.処理モード = 22 THEN '即出庫'" &
            "      WHEN A.処理モード = 31 THEN '移動(入)'" &
            "      WHEN A.処理モード = 32 THEN '移動(出)' END 処理," &
            " A.棚番コード, C.棚番名, A.物品コード, B.物品名, B.型式, B.形状寸法," &
            " A.ロット番号, IFNULL(A.入庫数 + A.出庫数 + A.返却数, 0) 数量," &
            " B.単位, A.受入単価, A.払出単価," &
            " A.出庫理由 出庫返却理由," &
            " A.仕入先コード, D.仕入先名," &
            " A.出荷先コード, E.出荷先名," &
            " B.その他1, B.その他2, B.その他3," &
            " A.発注番号, A.出荷番号," &
            " A.担当者コード, F.担当者名," &
            " A.実績日付, A.実績時刻, A.実績順序, A.端末番号" &
            " FROM 実績データ A" &
            " LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード)" &
            " LEFT OUTER JOIN 棚番マスタ C ON (A.棚番コード = C.棚番コード)" &
            " LEFT OUTER JOIN 仕入先マスタ D ON (A.仕入先コード = D.仕入先コード)" &
            " LEFT OUTER JOIN 出荷先マスタ E ON (A.出荷先コード = E.出荷先コード)" &
            " LEFT OUTER JOIN 担当者マスタ F ON (A.担当者コード = F.担当者コード)" &
            " WHERE A.物品コード IS NOT NULL AND (A.処理モード = 1 OR A.処理モード = 2 OR A.処理モード = 3 OR" &
            "      A.処理モード = 21 OR A.処理モード = 22 OR" &
            "      A.処理モード = 31 OR A.処理モード = 32)" &
                " AND A.実績日付 = '" & JisDate & "'" &
                " AND A.実績時刻 = '" & JisTime & "'" &
                " AND A.実績順序 = " & JisSeq &
                " AND A.端末番号 = " & TermNo
        If (UpdRs IsNot Nothing) Then
            UpdRs = Nothing
        End If
        ' This uses the instance created in Load; DataFind does not recreate CDbCtrl.
        UpdRs = CDbCtrl.SelectDbByCmdArray(SQL)
        ' Only the first row is used, and Collection indices start at 1.
        If (UpdRs.Count <> 0) Then
            DateTimePicker1.Text = UpdRs(1).Item("処理日付")
            TextBox1.Text = UpdRs(1).Item("処理")
            TextBox2.Text = UpdRs(1).Item("棚番コード")
            TextBox3.Text = UpdRs(1).Item("棚番名")
            TextBox4.Text = UpdRs(1).Item("物品コード")
            TextBox5.Text = UpdRs(1).Item("物品名")
            TextBox6.Text = UpdRs(1).Item("ロット番号")
            TextBox7.Text = UpdRs(1).Item("仕入先コード")
            TextBox8.Text = UpdRs(1).Item("仕入先名")
            TextBox9.Text = UpdRs(1).Item("出荷先コード")
            TextBox10.Text = UpdRs(1).Item("出荷先名")
            TextBox11.Text = UpdRs(1).Item("担当者コード")
            TextBox12.Text = UpdRs(1).Item("担当者名")
            TextBox13.Text = UpdRs(1).Item("数量")
            TextBox14.Text = UpdRs(1).Item("受入単価")
            TextBox15.Text = UpdRs(1).Item("払出単価")
            TextBox16.Text = UpdRs(1).Item("発注番号")
            TextBox17.Text = UpdRs(1).Item("出荷番号")
            TextBox18.Text = UpdRs(1).Item("出庫返却理由")
            ' Each mode locks the boxes it does not use, on top of any locks from the settings
            ' flags. For example, 入庫 locks 出荷先, 払出単価 and 出荷番号 and disables the 出荷先 search.
            Select Case TextBox1.Text
                Case "入庫"
                    TextBox9.TabStop = False
                    TextBox9.ReadOnly = True
                    TextBox15.TabStop = False
                    TextBox15.ReadOnly = True
                    TextBox17.TabStop = False
                    TextBox17.ReadOnly = True
                    Button4.Enabled = False
                Case "出庫"
                    TextBox7.TabStop = False
                    TextBox7.ReadOnly = True
                    TextBox14.TabStop = False
                    TextBox14.ReadOnly = True
                    TextBox16.TabStop = False
                    TextBox16.ReadOnly = True
                    Button3.Enabled = False
                ' 返却 locks 仕入先, 払出単価, 発注番号 and 出荷番号, leaving 出荷先 and 受入単価 open.
                Case "返却"
                    TextBox7.TabStop = False
                    TextBox7.ReadOnly = True
                    TextBox15.TabStop = False
                    TextBox15.ReadOnly = True
                    TextBox16.TabStop = False
                    TextBox16.ReadOnly = True
                    TextBox17.TabStop = False
                    TextBox17.ReadOnly = True
                    Button3.Enabled = False
                Case "即入庫"
                    TextBox9.TabStop = False
                    TextBox9.ReadOnly = True
                    TextBox15.TabStop = False
                    TextBox15.ReadOnly = True
                    TextBox16.TabStop = False
                    TextBox16.ReadOnly = True
                    TextBox17.TabStop = False
                    TextBox17.ReadOnly = True
                    Button4.Enabled = False
                Case "即出庫"
                    TextBox7.TabStop = False
                    TextBox7.ReadOnly = True
                    TextBox14.TabStop = False
                    TextBox14.ReadOnly = True
                    TextBox16.TabStop = False
                    TextBox16.ReadOnly = True
                    TextBox17.TabStop = False
                    TextBox17.ReadOnly = True
                    Button3.Enabled = False
                ' Both movement modes lock both partner codes, both prices and both numbers, and
                ' disable both partner search buttons.
                Case "移動(入)", "移動(出)"
                    TextBox7.TabStop = False
                    TextBox7.ReadOnly = True
                    TextBox9.TabStop = False
                    TextBox9.ReadOnly = True
                    TextBox14.TabStop = False
                    TextBox14.ReadOnly = True
                    TextBox15.TabStop = False
                    TextBox15.ReadOnly = True
                    TextBox16.TabStop = False
                    TextBox16.ReadOnly = True
                    TextBox17.TabStop = False
                    TextBox17.ReadOnly = True
                    Button3.Enabled = False
                    Button4.Enabled = False
            End Select

        End If
    End Sub

    '*-----------------------------------------------------------------*
    '*　棚番チェック処理
    '*-----------------------------------------------------------------*
    Private Function LocCheck(ByVal Check As Boolean) As Boolean
        ' Returns True for a blank code or a code found in 棚番マスタ, filling or clearing TextBox3
        ' either way. False means a non-blank code has no master row. Check = True adds the
        ' message and moves focus back, as registration uses it.
        Dim SQL As String
        Dim ChkRs As Collection = Nothing

        '入力されている場合
        If Trim(TextBox2.Text) <> "" Then

            '新規のデータベースクラスを生成
            If (CDbCtrl IsNot Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl()

            ' Single quotes in the code are doubled before it goes into the literal, so a code
            ' typed as A'1 is matched as 'A''1'.
            SQL = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE 棚番コード = '" & Replace(Trim(TextBox2.Text), "'", "''") & "'"
            If (ChkRs IsNot Nothing) Then
                ChkRs = Nothing
            End If
            ChkRs = CDbCtrl.SelectDbByCmdArray(SQL)
            If ChkRs.Count = 0 Then
                If Check = True Then
                    MsgBox("棚番CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                    TextBox2.SelectAll()
                    TextBox2.Focus()
                End If
                TextBox3.Text = ""
                LocCheck = False
                Exit Function
            End If
            ' The name is taken from the first matching row.
            TextBox3.Text = ChkRs(1).Item("棚番名")
        Else
            TextBox3.Text = ""
        End If
        LocCheck = True
    End Function
    '*-----------------------------------------------------------------*
    '*　物品チェック処理
    '*-----------------------------------------------------------------*
    Private Function HinCheck(ByVal Check As Boolean) As Boolean
        ' Same contract as LocCheck, for 物品マスタ, with TextBox5 as the name box.
        Dim SQL As String
        Dim ChkRs As Collection = Nothing

        '入力されている場合
        If Trim(TextBox4.Text) <> "" Then

            '新規のデータベースクラスを生成
            If (CDbCtrl IsNot Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl()

            SQL = "SELECT 物品コード, 物品名 FROM 物品マスタ WHERE 物品コード = '" & Replace(Trim(TextBox4.Text), "'", "''") & "'"
            If (ChkRs IsNot Nothing) Then
                ChkRs = Nothing
            End If
            ChkRs = CDbCtrl.SelectDbByCmdArray(SQL)
            If ChkRs.Count = 0 Then
                If Check = True Then
                    MsgBox("物品CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                    TextBox4.SelectAll()
                    TextBox4.Focus()
                End If
                TextBox5.Text = ""
                HinCheck = False
                Exit Function
            End If
            TextBox5.Text = ChkRs(1).Item("物品名")
        Else
            TextBox5.Text = ""
        End If
        HinCheck = True
    End Function
    '*-----------------------------------------------------------------*
    '*　仕入先チェック処理
    '*-----------------------------------------------------------------*
    Private Function SiiCheck(ByVal Check As Boolean) As Boolean
        ' Same contract, for 仕入先マスタ. Registration runs it even when TextBox7 is read-only, so a
        ' code loaded by DataFind is still validated.
        Dim SQL As String
        Dim ChkRs As Collection = Nothing

        '入力されている場合
        If Trim(TextBox7.Text) <> "" Then

            '新規のデータベースクラスを生成
            If (CDbCtrl IsNot Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl()

            SQL = "SELECT 仕入先コード, 仕入先名 FROM 仕入先マスタ WHERE 仕入先コード = '" & Replace(Trim(TextBox7.Text), "'", "''") & "'"
            If (ChkRs IsNot Nothing) Then
                ChkRs = Nothing
            End If
            ChkRs = CDbCtrl.SelectDbByCmdArray(SQL)
            If ChkRs.Count = 0 Then
                If Check = True Then
                    MsgBox("仕入先CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                    TextBox7.SelectAll()
                    TextBox7.Focus()
                End If
                TextBox8.Text = ""
                SiiCheck = False
                Exit Function
            End If
            TextBox8.Text = ChkRs(1).Item("仕入先名")
        Else
            TextBox8.Text = ""
        End If
        SiiCheck = True
    End Function
    '*-----------------------------------------------------------------*
    '*　出荷先チェック処理
    '*-----------------------------------------------------------------*
    Private Function TokCheck(ByVal Check As Boolean) As Boolean
        ' Same contract, for 出荷先マスタ with TextBox10. It also runs on a locked TextBox9.
        Dim SQL As String
        Dim ChkRs As Collection = Nothing

        '入力されている場合
        If Trim(TextBox9.Text) <> "" Then

            '新規のデータベースクラスを生成
            If (CDbCtrl IsNot Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl()

            SQL = "SELECT 出荷先コード, 出荷先名 FROM 出荷先マスタ WHERE 出荷先コード = '" & Replace(Trim(TextBox9.Text), "'", "''") & "'"
            If (ChkRs IsNot Nothing) Then
                ChkRs = Nothing
            End If
            ChkRs = CDbCtrl.SelectDbByCmdArray(SQL)
            If ChkRs.Count = 0 Then
                If Check = True Then
                    MsgBox("出荷先CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                    TextBox9.SelectAll()
                    TextBox9.Focus()
                End If
                TextBox10.Text = ""
                TokCheck = False
                Exit Function
            End If
            TextBox10.Text = ChkRs(1).Item("出荷先名")
        Else
            TextBox10.Text = ""
        End If
        TokCheck = True
    End Function
    '*-----------------------------------------------------------------*
    '*　担当者チェック処理
    '*-----------------------------------------------------------------*
    Private Function SyaCheck(ByVal Check As Boolean) As Boolean
        ' Same contract, for 担当者マスタ with TextBox12. TextBox11 is locked only by the settings flag,
        ' never by the mode.
        Dim SQL As String
        Dim ChkRs As Collection = Nothing

        '入力されている場合
        If Trim(TextBox11.Text) <> "" Then

            '新規のデータベースクラスを生成
            If (CDbCtrl IsNot Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl()

            SQL = "SELECT 担当者コード, 担当者名 FROM 担当者マスタ WHERE 担当者コード = '" & Replace(Trim(TextBox11.Text), "'", "''") & "'"
            If (ChkRs IsNot Nothing) Then
                ChkRs = Nothing
            End If
            ChkRs = CDbCtrl.SelectDbByCmdArray(SQL)
            If ChkRs.Count = 0 Then
                If Check = True Then
                    MsgBox("担当者CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                    TextBox11.SelectAll()
                    TextBox11.Focus()
                End If
                TextBox12.Text = ""
                SyaCheck = False
                Exit Function
            End If
            TextBox12.Text = ChkRs(1).Item("担当者名")
        Else
            TextBox12.Text = ""
        End If
        SyaCheck = True
    End Function
End Class
