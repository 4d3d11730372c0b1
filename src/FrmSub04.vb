''' <summary>
''' Edits one existing shipment record, located by the four public key fields, which must hold the
''' stored values before the form is shown. On Shown it reads the settings row and locks the fields
''' that the settings say are not entered by hand. It then clears the screen and loads the record
''' through a joined query that also fills in the display names. Code fields are checked against
''' their master tables when the field loses focus or a lookup dialog returns, and strictly on save.
''' Saving validates the input, updates the row matched by the original key and leaves one row of
''' entered values in cSelectListSyu; cancelling leaves that collection empty.
''' </summary>
Public Class FrmSub04
    ''' <summary>
    ''' Database access object. Load creates it so that Shown and DataFind have one. The check,
    ''' collision and save routines each replace it with a new instance before their own queries.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Original key of the record being corrected. These values go into the WHERE clauses of
    ''' DataFind and the UPDATE. SyuDate and TokCode also let DataCheck tell whether the user
    ''' changed the key.
    ''' </summary>
    Public SyuDate As String = ""
    Public HinCode As String = ""
    Public LotNo As String = ""
    Public TokCode As String = ""
    Private Sub FrmSub04_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load runs before Shown, so the object exists when Shown reads the settings and DataFind
        ' loads the record.
        If (Not (CDbCtrl) Is Nothing) Then
            CDbCtrl = Nothing
        End If
        '**　DBコントロールクラスの生成
        CDbCtrl = New ClassDbCtrl
    End Sub
    Private Sub FrmSub04_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim sqlstr As String
        Dim Row As Collection = Nothing
        
        '--------------------------------------------------------------------------------
        ' 設定マスタより必要情報を読み込み
        '--------------------------------------------------------------------------------
        sqlstr = "SELECT * FROM 設定データ WHERE システムキー = 0"
        If (Not (Row) Is Nothing) Then
            Row = Nothing
        End If
        ' Settings come from the row with system key 0. Row(1) is the first item of a 1-based
        ' Collection, so a settings row must exist, and each flag must parse as an integer or
        ' Integer.Parse throws.
        Row = CDbCtrl.SelectDbByCmdArray(sqlstr)
        
        '　出荷先を手入力扱いかどうかの確認
        If Integer.Parse(Row(1).Item("出荷先入力扱い")) = 0 Then
            ' A flag of 0 makes the customer code read-only, drops it from tab order and disables
            ' its lookup button. Any other value leaves it editable.
            TextBox6.TabStop = False
            TextBox6.ReadOnly = True
            Button1.Enabled = False
        End If
        
        '　出荷担当者を手入力扱いかどうかの確認
        If Integer.Parse(Row(1).Item("担当者入力扱い")) = 0 Then
            TextBox8.TabStop = False
            TextBox8.ReadOnly = True
            Button2.Enabled = False
        End If
        
        '　払出単価を入力させるかどうかの確認
        If Integer.Parse(Row(1).Item("払出単価入力扱い")) = 0 Then
            TextBox11.TabStop = False
            TextBox11.ReadOnly = True
        End If

        '　棚番管理扱いの確認
        If Integer.Parse(Row(1).Item("棚番区分")) = 1 Then
            ' The polarity is reversed here: a location flag of 1 locks the field, while the other
            ' flags lock on 0.
            TextBox12.TabStop = False
            TextBox12.ReadOnly = True
            Button3.Enabled = False
        End If
        
        '　画面のクリア
        DispClear()

        '　訂正対象の出荷データの読み込み
        DataFind()
    End Sub

    Private Sub FrmSub04_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (Not (CDbCtrl) Is Nothing) Then
            CDbCtrl = Nothing
        End If
    End Sub

    Private Sub FrmSub04_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim NextCtrl As Boolean
        NextCtrl = True

        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter moves focus forward and Shift+Enter moves it backward through tab-stop
                ' controls, including nested ones and wrapping at the end. Modifiers must equal
                ' Shift exactly, so Ctrl+Shift+Enter moves forward.
                If e.Modifiers = Keys.Shift Then
                    '　SHIFT＋Enter
                    NextCtrl = False
                Else
                    '　Enter
                    NextCtrl = True
                End If

                '　Enter処理実行
                SelectNextControl(ActiveControl, NextCtrl, True, True, True)
        End Select
    End Sub

    Private Sub TextBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox10.KeyPress, TextBox11.KeyPress
        ' And binds tighter than Or, so this rejects codes 0x20 to 0x2C, 0x2F and anything above
        ' 0x39. Digits, '-', '.' and control characters such as Backspace pass, so text like "-5"
        ' or "1.2.3" can still be typed and is caught by the checks on save.
        If e.KeyChar >= Chr(&H20) And e.KeyChar < Chr(&H2D) Or e.KeyChar > Chr(&H39) Or e.KeyChar = Chr(&H2F) Then
            Beep()
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox6_LostFocus(sender As Object, e As EventArgs) Handles TextBox6.LostFocus
        ' Passing False means no message: a known code fills in the name, and an unknown code
        ' leaves the name as it was. The strict check happens on save.
        TokCheck(False)
    End Sub

    Private Sub TextBox8_LostFocus(sender As Object, e As EventArgs) Handles TextBox8.LostFocus
        SyaCheck(False)
    End Sub

    Private Sub TextBox12_LostFocus(sender As Object, e As EventArgs) Handles TextBox12.LostFocus
        LocCheck(False)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Win36 As New FrmWin36

        '　出荷先マスタの呼び出し
        Win36.ShowDialog()
        ' An empty code means nothing was chosen, so the field keeps its value. Focus returns to
        ' the code field either way.
        If (Win36.TokCode <> "") Then
            TextBox6.Text = Win36.TokCode
            TextBox7.Text = Win36.TokName

            '　出荷先コード存在チェック
            TokCheck(False)
        End If
        Win36.Dispose()

        TextBox6.Focus()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim Win34 As New FrmWin34

        '　担当者マスタの呼び出し
        Win34.ShowDialog()
        If (Win34.SyaCode <> "") Then
            TextBox8.Text = Win34.SyaCode
            TextBox9.Text = Win34.SyaName

            '　担当者コード存在チェック
            SyaCheck(False)
        End If
        Win34.Dispose()

        TextBox8.Focus()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim Win33 As New FrmWin33

        '　棚番マスタの呼び出し
        Win33.ShowDialog()
        If (Win33.LocCode <> "") Then
            TextBox12.Text = Win33.LocCode
            TextBox13.Text = Win33.LocName

            '　棚番コード存在チェック
            LocCheck(False)
        End If
        Win33.Dispose()

        TextBox12.Focus()
    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click
        Dim sqlstr As String
        Dim Row As Collection

        ' The collection is reset to empty first, so every early exit below, including a failed
        ' update, leaves it with no rows.
        If (Not (cSelectListSyu) Is Nothing) Then
            cSelectListSyu = Nothing
        End If

        cSelectListSyu = New Collection
        
        '　出荷番号最大長の確認
        If Not chkMaxLength(TextBox2) Then
            MsgBox("出荷番号の文字列長が制限を越えています。", vbExclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        '　出荷先コード最大長の確認
        If Not chkMaxLength(TextBox6) Then
            MsgBox("出荷先CDの文字列長が制限を越えています。", vbExclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If

        '　担当者コード最大長の確認
        If Not chkMaxLength(TextBox8) Then
            MsgBox("担当者CDの文字列長が制限を越えています。", vbExclamation, "警告")
            TextBox8.SelectAll()
            TextBox8.Focus()
            Exit Sub
        End If

        '　出荷数の最大長の確認
        If Not chkMaxLength(TextBox10) Then
            MsgBox("出荷数の文字列長が制限を越えています。", vbExclamation, "警告")
            TextBox10.SelectAll()
            TextBox10.Focus()
            Exit Sub
        End If

        '　払出単価の最大長の確認
        If Not chkMaxLength(TextBox11) Then
            MsgBox("払出単価の文字列長が制限を越えています。", vbExclamation, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If

        '　棚番コード最大長の確認
        If Not chkMaxLength(TextBox12) Then
            MsgBox("棚番CDの文字列長が制限を越えています。", vbExclamation, "警告")
            TextBox12.SelectAll()
            TextBox12.Focus()
            Exit Sub
        End If

        '　出荷先コードの存在チェック
        If Not TokCheck(True) Then Exit Sub

        '　担当者コードの存在チェック
        If Not SyaCheck(True) Then Exit Sub

        '　棚番コードの存在チェック
        If Not LocCheck(True) Then Exit Sub

        '　出荷数の未入力チェック
        If Trim(TextBox10.Text) = "" Then
            ' A blank quantity becomes "0" in the box itself, so it passes the numeric checks and
            ' is the value written.
            TextBox10.Text = "0"
        End If

        '　出荷数の入力値チェック
        If Not Integer.TryParse(Trim(TextBox10.Text), Nothing) Then
            MsgBox("出荷数の値が不正です。", vbExclamation, "警告")
            TextBox10.SelectAll()
            TextBox10.Focus()
            Exit Sub
        End If

        '　出荷数の入力範囲チェック
        If Integer.Parse(Trim(TextBox10.Text)) < 0 Or Integer.Parse(Trim(TextBox10.Text)) > 999999 Then
            MsgBox("出荷数の値が不正です。", vbExclamation, "警告")
            TextBox10.SelectAll()
            TextBox10.Focus()
            Exit Sub
        End If

        '　払出単価の未入力チェック
        If Trim(TextBox11.Text) = "" Then
            TextBox11.Text = "0"
        End If

        '　払出単価の入力値チェック
        If Not Double.TryParse(Trim(TextBox11.Text), Nothing) Then
            MsgBox("払出単価の値が不正です。", vbExclamation, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If

        '　払出単価の入力範囲チェック
        If Not (Double.Parse(Trim(TextBox11.Text)) >= 0 And Double.Parse(Trim(TextBox11.Text)) <= 99999999.99) Then
            MsgBox("払出単価の値が不正です。", vbExclamation, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If

        '　キーの変更有の場合、同一キーの存在チェック
        If DataCheck() Then
            MsgBox("同一の出荷日、出荷先が存在した為、訂正できません。", vbExclamation, "警告")
            TextBox10.SelectAll()
            TextBox10.Focus()
            Exit Sub
        End If

        '　登録するか確認
        If MsgBox("登録します。" & vbNewLine & vbNewLine & "よろしいですか？", vbQuestion + vbYesNo, "確認") = vbNo Then
            TextBox10.Focus()
            Exit Sub
        End If

        '　DB出荷テーブルを更新
        If (Not (CDbCtrl) Is Nothing) Then
            CDbCtrl = Nothing
        End If

        CDbCtrl = New ClassDbCtrl

        '　出荷テーブルの更新
        sqlstr = "UPDATE 出荷データ" & _
                 " SET 出荷日付 = '" & Trim(DateTimePicker1.Text) & "',出荷番号 = '" & SqlEsc(Trim(TextBox2.Text)) & "',棚番コード = '" & SqlEsc(Trim(TextBox12.Text)) & "',出荷先コード = '" & SqlEsc(Trim(TextBox6.Text)) & "',担当者コード = '" & SqlEsc(Trim(TextBox8.Text)) & "',出庫数 = " & Trim(TextBox10.Text) & ",払出単価 = ?" & _
                  " WHERE 物品コード IS NOT NULL AND 出荷日付 = '" & SqlEsc(SyuDate) & "' AND 物品コード = '" & SqlEsc(HinCode) & "' AND ロット番号 = '" & SqlEsc(LotNo) & "' AND 出荷先コード = '" & SqlEsc(TokCode) & "'"
        ' SET writes the edited values while WHERE uses the original key, so changing the date or
        ' customer moves this record to the new key; item code and lot stay fixed. A negative
        ' return is treated as failure and the form stays open.
        If CDbCtrl.QueryDbByCmdExecute(sqlstr, Double.Parse(Trim(TextBox11.Text))) < 0 Then
            MsgBox("出荷データ登録でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
            Exit Sub
        End If

        If (Not (cSelectListSyu) Is Nothing) Then
            cSelectListSyu = Nothing
        End If

        cSelectListSyu = New Collection

        '　出荷データコレクションの登録
        Row = New Collection
        Row.Add(DateTimePicker1.Text, "出荷日付")
        Row.Add(TextBox2.Text, "出荷番号")
        Row.Add(TextBox6.Text, "出荷先コード")
        Row.Add(TextBox7.Text, "出荷先名")
        Row.Add(TextBox8.Text, "担当者コード")
        Row.Add(TextBox9.Text, "担当者名")
        Row.Add(TextBox10.Text, "出庫数")
        Row.Add(TextBox11.Text, "払出単価")
        Row.Add(TextBox12.Text, "棚番コード")
        Row.Add(TextBox13.Text, "棚番名")
        cSelectListSyu.Add(Row)

        Me.Close()

    End Sub

    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click
        If (Not (cSelectListSyu) Is Nothing) Then
            cSelectListSyu = Nothing
        End If

        ' Cancel closes with an empty collection, which tells it apart from a save that leaves one
        ' row.
        cSelectListSyu = New Collection

        '　画面をクローズ
        Me.Close()
    End Sub

    Private Sub DispClear()
        ' The date resets to today and every text box is emptied. The duplicated clears of
        ' TextBox2 to TextBox4 have no further effect.
        DateTimePicker1.Value = Today()
        TextBox2.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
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
    End Sub

    Private Sub DataFind()
        Dim sqlstr As String
        Dim Row As Collection = Nothing
        ' Left outer joins keep the shipment row even when a master record is missing. The item
        ' name from the join is shown in TextBox4.
        sqlstr = "SELECT A.出荷日付, A.出荷番号, A.物品コード, B.物品名, B.型式, A.ロット番号, A.出庫数, A.払出単価, A.出荷先コード, C.出荷先名, A.担当者コード, D.担当者名, A.棚番コード, E.棚番名 FROM 出荷データ A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 出荷先マスタ C ON (A.出荷先コード = C.出荷先コード) LEFT OUTER JOIN 担当者マスタ D ON (A.担当者コード = D.担当者コード) LEFT OUTER JOIN 棚番マスタ E ON (A.棚番コード = E.棚番コード)" & _
                 " WHERE A.物品コード IS NOT NULL AND A.出荷日付 = '" & SqlEsc(SyuDate) & "' AND A.物品コード = '" & SqlEsc(HinCode) & "' AND A.ロット番号 = '" & SqlEsc(LotNo) & "' AND A.出荷先コード = '" & SqlEsc(TokCode) & "'"

        If (Not (Row) Is Nothing) Then
            Row = Nothing
        End If
        Row = CDbCtrl.SelectDbByCmdArray(sqlstr)

        ' Only the first matching row is shown. With no match, the cleared screen is kept and
        ' focus is not moved.
        If Row.Count <> 0 Then
            DateTimePicker1.Text = Row(1).Item("出荷日付")
            TextBox2.Text = Row(1).Item("出荷番号")
            TextBox3.Text = Row(1).Item("物品コード")
            TextBox4.Text = Row(1).Item("物品名")
            TextBox5.Text = Row(1).Item("ロット番号")
            TextBox6.Text = Row(1).Item("出荷先コード")
            TextBox7.Text = Row(1).Item("出荷先名")
            TextBox8.Text = Row(1).Item("担当者コード")
            TextBox9.Text = Row(1).Item("担当者名")
            TextBox10.Text = Row(1).Item("出庫数")
            TextBox11.Text = Row(1).Item("払出単価")
            TextBox12.Text = Row(1).Item("棚番コード")
            TextBox13.Text = Row(1).Item("棚番名")
            DateTimePicker1.Focus()
        End If
    End Sub

    '　出荷データの同一キーの存在チェック
    Private Function DataCheck() As Boolean
        Dim sqlstr As String
        Dim Row As Collection = Nothing

        '　出荷日付及び出荷先コードが変更されない場合、FALSEで制御を戻す
        If DateTimePicker1.Text = SyuDate And Trim(TextBox6.Text) = TokCode Then
            DataCheck = False
            Exit Function
        End If

        If (Not (CDbCtrl) Is Nothing) Then
            CDbCtrl = Nothing
        End If

        CDbCtrl = New ClassDbCtrl

        '　DB出荷データを読み込み
        sqlstr = "SELECT 出荷日付, 物品コード, ロット番号, 出荷先コード FROM 出荷データ" & _
                 " WHERE 物品コード IS NOT NULL AND 出荷日付 = '" & DateTimePicker1.Text & "' AND 物品コード = '" & SqlEsc(HinCode) & "' AND ロット番号 = '" & SqlEsc(LotNo) & "' AND 出荷先コード = '" & SqlEsc(Trim(TextBox6.Text)) & "'"

        If (Not (Row) Is Nothing) Then
            Row = Nothing
        End If
        Row = CDbCtrl.SelectDbByCmdArray(sqlstr)
        ' Any row at the new key counts as a collision.
        If Row.Count = 0 Then
            DataCheck = False
        Else
            DataCheck = True
        End If
    End Function

    '　出荷先コード存在チェック
    Private Function TokCheck(ByVal Check As Boolean) As Boolean
        Dim sqlstr As String
        Dim Row As Collection = Nothing
        Dim wCode As String

        '　対象コードの出荷先情報を読み込み
        wCode = Trim(TextBox6.Text)
        ' A blank code clears the name and returns True, so an empty field is accepted.
        If Trim(wCode) <> "" Then
            '　DB読み込みコントロールの生成
            If (Not (CDbCtrl) Is Nothing) Then
                CDbCtrl = Nothing
            End If

            CDbCtrl = New ClassDbCtrl

            '　出荷先マスタより該当出荷先の情報を読み込み
            sqlstr = "SELECT 出荷先コード, 出荷先名 FROM 出荷先マスタ WHERE 出荷先コード = '" & SqlEsc(Trim(wCode)) & "'"

            If (Not (Row) Is Nothing) Then
                Row = Nothing
            End If
            Row = CDbCtrl.SelectDbByCmdArray(sqlstr)
            ' When the code is not found, strict mode clears the name, shows a message and selects
            ' the field. Either mode returns False so the caller can stop.
            If Row.Count = 0 Then
                If Check Then
                    MsgBox("出荷先CDはマスタに未登録です。", vbExclamation, "警告")
                    TextBox7.Text = ""
                    TextBox6.SelectAll()
                    TextBox6.Focus()
                End If
                TokCheck = False
                Exit Function
            End If
            ' When the code is found, the name from the first matching row replaces the displayed
            ' name.
            TextBox7.Text = Row(1).Item("出荷先名")
        Else
            TextBox7.Text = ""
        End If

        TokCheck = True
    End Function

    '　担当者コード存在チェック
    Private Function SyaCheck(ByVal Check As Boolean) As Boolean
        ' Same steps as TokCheck, for the person code in TextBox8 and its name in TextBox9.
        Dim sqlstr As String
        Dim Row As Collection = Nothing
        Dim wCode As String

        '　対象コードの担当者情報を読み込み
        wCode = Trim(TextBox8.Text)
        If Trim(wCode) <> "" Then
            '　DB読み込みコントロールの生成
            If (Not (CDbCtrl) Is Nothing) Then
                CDbCtrl = Nothing
            End If

            CDbCtrl = New ClassDbCtrl

            '　担当者マスタより該当担当者の情報を読み込み
            sqlstr = "SELECT 担当者コード, 担当者名 FROM 担当者マスタ WHERE 担当者コード = '" & SqlEsc(Trim(wCode)) & "'"

            If (Not (Row) Is Nothing) Then
                Row = Nothing
            End If
            Row = CDbCtrl.SelectDbByCmdArray(sqlstr)
            If Row.Count = 0 Then
                If Check Then
                    MsgBox("担当者CDはマスタに未登録です。", vbExclamation, "警告")
                    TextBox9.Text = ""
                    TextBox8.SelectAll()
                    TextBox8.Focus()
                End If
                SyaCheck = False
                Exit Function
            End If
            TextBox9.Text = Row(1).Item("担当者名")
        Else
            TextBox9.Text = ""
        End If

        SyaCheck = True
    End Function

    '　棚番コード存在チェック
    Private Function LocCheck(ByVal Check As Boolean) As Boolean
        ' Same steps as TokCheck, for the location code in TextBox12 and its name in TextBox13.
        Dim sqlstr As String
        Dim Row As Collection = Nothing
        Dim wCode As String

        '　対象コードの棚番情報を読み込み
        wCode = Trim(TextBox12.Text)
        If Trim(wCode) <> "" Then
            '　DB読み込みコントロールの生成
            If (Not (CDbCtrl) Is Nothing) Then
                CDbCtrl = Nothing
            End If

            CDbCtrl = New ClassDbCtrl

            '　棚番マスタより該当棚番の情報を読み込み
            sqlstr = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE 棚番コード = '" & SqlEsc(Trim(wCode)) & "'"

            If (Not (Row) Is Nothing) Then
                Row = Nothing
            End If
            Row = CDbCtrl.SelectDbByCmdArray(sqlstr)
            If Row.Count = 0 Then
                If Check Then
                    MsgBox("棚番CDはマスタに未登録です。", vbExclamation, "警告")
                    TextBox13.Text = ""
                    TextBox12.SelectAll()
                    TextBox12.Focus()
                End If
                LocCheck = False
                Exit Function
            End If
            TextBox13.Text = Row(1).Item("棚番名")
        Else
            TextBox13.Text = ""
        End If

        LocCheck = True
    End Function

    '　SQL文字列リテラル用のエスケープ
    Private Function SqlEsc(ByVal Value As String) As String
        ' Nothing becomes an empty string, so callers can pass unset key fields without a null
        ' check.
        If Value Is Nothing Then
            SqlEsc = ""
            Exit Function
        End If
        ' Each single quote is doubled so the value stays inside its quoted SQL literal. For
        ' example, A'B becomes A''B.
        SqlEsc = Replace(Value, "'", "''")
    End Function

End Class
