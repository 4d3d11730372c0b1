''' <summary>
''' Maintains one 物品マスタ row per item code, plus up to three photos kept in 画像データ. Entering or
''' picking a code runs DataRead, which locks the code and opens the detail panel: an existing row
''' fills the fields, and an unknown code gets new-item defaults. DispClear puts everything back to
''' the code-entry state. Whether BtnFnc06 is enabled is the shared flag that makes registration
''' INSERT or UPDATE. PhotoName and PhotoData carry the chosen photos from the picker and DataRead
''' into registration, which checks input, writes the master row and then the image row, and clears
''' the screen only when both writes succeed.
''' </summary>
Public Class FrmPro31

    ''' <summary>
    ''' Used for DataRead's main read and for every write in the register and delete handlers; it is
    ''' created in Load and dropped in FormClosing, so those paths depend on Load having run.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing                                   'データＤＢコントロールクラス
    ''' <summary>
    ''' Read only once, in Shown, so changing it after the form is shown has no effect.
    ''' </summary>
    Public HinCode As String = ""                                          '物品コード初期値格納エリア
    ''' <summary>
    ''' Slots 0 to 2 match PictureBox1 to 3 and the 写真1 to 3 columns; an empty string means no
    ''' photo, and that empty string is written as the name.
    ''' </summary>
    Dim PhotoName(2) As String                                             '写真１〜３ファイル名
    ''' <summary>
    ''' Nothing in a slot means no image, and registration then writes DBNull to that 画像 column.
    ''' </summary>
    Dim PhotoData(2)() As Byte                                             '画像１〜３データ

    '==========================================================================================
    '   フォームイベント
    '==========================================================================================

    ''' <summary>
    ''' フォーム読込処理
    ''' </summary>
    Private Sub FrmPro31_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'データＤＢコントロールクラス作成
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' Any earlier instance is dropped first, so each load works with a fresh controller.
        CDbCtrl = New ClassDbCtrl()

    End Sub

    ''' <summary>
    ''' フォーム表示処理
    ''' </summary>
    Private Sub FrmPro31_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        '最大サイズ設定
        If gMaxSize = 1 Then                                                '1024*768対応
            Me.WindowState = FormWindowState.Maximized
        End If

        'カテゴリ読込み
        Call CategoryRead()

        '表示クリア
        Call DispClear()

        '初期表示がある場合はそのまま再表示
        If HinCode <> "" Then
            ' 入荷即出庫 sets HinCode before showing the form to open it on that item.
            TextBox1.Text = HinCode
            ' DispClear has already run, so DataRead starts from the default state before it locks
            ' the code field.
            Call DataRead()
        End If

    End Sub

    ''' <summary>
    ''' フォームクロース処理
    ''' </summary>
    Private Sub FrmPro31_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'データＤＢコントロールクラス解放
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If

    End Sub

    ''' <summary>
    ''' キー押下処理(フォーカスコントロール)
    ''' </summary>
    Private Sub FrmPro31_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        '次のコントロールへのフォーカス移動
        Dim bf As Boolean = True
        ' Shift+Enter sets bf False, which makes SelectNextControl move backward through the tab
        ' order.
        If e.Modifiers = Keys.Shift Then bf = False
        Select Case e.KeyCode
            Case Keys.Enter
                ' Moves among tab stops only, including those inside nested containers, and wraps
                ' around at either end.
                Call Me.SelectNextControl(Me.ActiveControl, bf, True, True, True)
        End Select

    End Sub

    '==========================================================================================
    '   テキストボックスイベント
    '==========================================================================================

    ''' <summary>
    ''' テキストボックス１キー押下処理
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        Select Case (e.KeyChar())

            ' Only Enter acts here; a blank or spaces-only code warns and keeps focus instead of
            ' reading.
            Case Chr(Keys.Enter)
                '入力チェック
                If (Trim(TextBox1.Text) = "") Then
                    MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
                    TextBox1.Focus()
                Else
                    '読み込み処理へ進む
                    Call DataRead()                                         'マスターデーターを読込み表示する
                End If

        End Select

    End Sub

    ''' <summary>
    ''' テキストボックス１５キー押下処理(改行キー無効)
    ''' </summary>
    Private Sub TextBox15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox15.KeyPress

        Select Case (e.KeyChar())

            Case Chr(Keys.Enter)
                ' Marking Enter as handled keeps line breaks typed with that key out of the 備考
                ' text.
                e.Handled = True

        End Select

    End Sub

    '==========================================================================================
    '   ボタンイベント
    '==========================================================================================

    ''' <summary>
    ''' 検索ボタン押下処理
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '検索処理(物品マスタ検索、検索結果表示)
        Dim w As New FrmWin31()
        ' The dialog is modal; an empty HinCode afterwards counts as no selection and leaves the
        ' current entry untouched.
        Call w.ShowDialog()
        If (w.HinCode <> "") Then
            TextBox1.Text = w.HinCode
            Call DataRead()
        End If
        w.Dispose()

    End Sub

    ''' <summary>
    ''' カテゴリ登録ボタン押下処理
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' The typed category is saved before the dialog so it can be put back after CategoryRead
        ' rebuilds the list.
        Dim s As String = ComboBox1.Text
        Dim w As New FrmPro37()
        Call w.ShowDialog()
        w.Dispose()

        'カテゴリ再読込み
        Call CategoryRead()
        ComboBox1.Text = s
        ComboBox1.Focus()

    End Sub

    ''' <summary>
    ''' 棚番検索ボタン押下処理
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Same pattern as the item search: a non-empty LocCode replaces the 棚番 code, and an empty
        ' one keeps what was typed.
        Dim w As New FrmWin33()
        Call w.ShowDialog()
        If (w.LocCode <> "") Then
            TextBox10.Text = w.LocCode
        End If
        w.Dispose()
        TextBox10.Focus()

    End Sub

    ''' <summary>
    ''' 仕入先検索ボタン押下処理
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' A non-empty SiiCode replaces the 仕入先 code; either way focus returns to that box for
        ' checking or editing.
        Dim w As New FrmWin35()
        Call w.ShowDialog()
        If (w.SiiCode <> "") Then
            TextBox11.Text = w.SiiCode
        End If
        w.Dispose()
        TextBox11.Focus()

    End Sub

    ''' <summary>
    ''' 写真１〜３選択ボタン押下処理
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click, Button6.Click, Button7.Click

        ' Gives 0, 1 or 2 depending on which button raised the event, for example 1 for Button6;
        ' the index selects the picture box and the PhotoName and PhotoData slot.
        Dim i As Integer = Array.IndexOf(New Object() {Button5, Button6, Button7}, sender)
        Dim pics As PictureBox() = {PictureBox1, PictureBox2, PictureBox3}

        ' FileName is cleared so the dialog does not suggest the last file; Cancel leaves the slot
        ' unchanged.
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        '写真読込み(表示、ファイル名と画像データを保持)
        Try
            ' The bytes are decoded before anything is stored, so a file that is not an image
            ' throws in PhotoImage and the slot, its name and the picture box keep their old
            ' values.
            Dim b As Byte() = System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)
            pics(i).Image = PhotoImage(b)
            PhotoData(i) = b
            ' Only the file name, without its folder, is kept for the 写真 column.
            PhotoName(i) = System.IO.Path.GetFileName(OpenFileDialog1.FileName)
        Catch
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
        End Try

    End Sub

    ''' <summary>
    ''' 写真１〜３クリック処理(拡大表示)
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click, PictureBox2.Click, PictureBox3.Click

        ' sender is whichever of the three boxes was clicked; a box with no image opens nothing.
        Dim pic As PictureBox = sender
        If pic.Image Is Nothing Then
            Exit Sub
        End If

        Dim w As New FrmImgDp()
        w.DispImage = pic.Image
        Call w.ShowDialog()
        w.Dispose()

    End Sub

    ''' <summary>
    ''' 登録ボタン押下処理
    ''' </summary>
    Private Sub BtnFnc01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click

        ' Steps run in order: InputCheck, the demo limit for new codes, confirmation, the master
        ' write, then the image write. Any failure stops before the next step and leaves the
        ' screen as it was.
        Dim strSQL As String
        Dim Values() As Object

        '入力チェック
        If InputCheck() = False Then
            Exit Sub
        End If

        '試用版件数制限チェック
        If (BtnFnc06.Enabled = False) AndAlso (CheckDemoLimit("物品マスタ") = False) Then
            ' Because AndAlso short-circuits, CheckDemoLimit is consulted only when adding a new
            ' code, not when updating.
            TextBox2.Focus()
            Exit Sub
        End If

        '登録確認
        If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") = MsgBoxResult.Yes Then
        Else
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        '登録処理
        If (BtnFnc06.Enabled = False) Then
            ' BtnFnc06 is enabled only after DataRead finds a row, so while it is disabled the
            ' code is new. A new item starts with no stock.
            strSQL = "INSERT INTO 物品マスタ " & _
                     "(物品コード, 物品名, 型式, 形状寸法, メーカー, 入数, 単位, 受入単価, 払出単価, 最低在庫数, 在庫数, 棚番コード, 仕入先コード, 管理区分, " & _
                     "その他1, その他2, その他3, 備考, 写真1, 写真2, 写真3, 登録日付, 更新日付, 更新時刻, 更新日時) " & _
                     "VALUES( ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, 0, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? )"
            ' Values must follow the placeholders in order, 24 entries for 24 question marks,
            ' since 在庫数 is a literal 0 with no entry. CInt and CDbl receive text that NumCheck has
            ' already rewritten as plain numbers, for example 入数 " 12" becomes 12. 型式 takes the
            ' category combo text, and 管理区分 takes ComboBox2's index.
            Values = {Trim(TextBox1.Text), Trim(TextBox2.Text), Trim(ComboBox1.Text), Trim(TextBox3.Text), Trim(TextBox4.Text), CInt(Trim(TextBox5.Text)), _
                      Trim(TextBox6.Text), CDbl(Trim(TextBox7.Text)), CDbl(Trim(TextBox8.Text)), CInt(Trim(TextBox9.Text)), Trim(TextBox10.Text), Trim(TextBox11.Text), _
                      ComboBox2.SelectedIndex, Trim(TextBox12.Text), Trim(TextBox13.Text), Trim(TextBox14.Text), Trim(TextBox15.Text), PhotoName(0), PhotoName(1), PhotoName(2), _
                      Format(Date.Now(), "yyyy/MM/dd"), Format(Date.Now(), "yyyy/MM/dd"), Format(Date.Now(), "HH:mm:ss"), Format(Date.Now(), "yyyy/MM/dd HH:mm:ss")}
        Else
            ' 在庫数 is left to the stock screens, and the registration date is left unchanged.
            strSQL = "UPDATE " & _
                     "物品マスタ " & _
                     "SET " & _
                     "物品名 = ?," & _
                     "型式 = ?," & _
                     "形状寸法 = ?," & _
                     "メーカー = ?," & _
                     "入数 = ?," & _
                     "単位 = ?," & _
                     "受入単価 = ?," & _
                     "払出単価 = ?," & _
                     "最低在庫数 = ?," & _
                     "棚番コード = ?," & _
                     "仕入先コード = ?," & _
                     "管理区分 = ?," & _
                     "その他1 = ?," & _
                     "その他2 = ?," & _
                     "その他3 = ?," & _
                     "備考 = ?," & _
                     "写真1 = ?," & _
                     "写真2 = ?," & _
                     "写真3 = ?," & _
                     "更新日付 = ?," & _
                     "更新時刻 = ?," & _
                     "更新日時 = ?" & _
                     " " & _
                     "WHERE " & _
                     "物品コード = ?"
            ' Same fields as the INSERT, but 物品コード moves to the end to match the WHERE
            ' placeholder.
            Values = {Trim(TextBox2.Text), Trim(ComboBox1.Text), Trim(TextBox3.Text), Trim(TextBox4.Text), CInt(Trim(TextBox5.Text)), _
                      Trim(TextBox6.Text), CDbl(Trim(TextBox7.Text)), CDbl(Trim(TextBox8.Text)), CInt(Trim(TextBox9.Text)), Trim(TextBox10.Text), Trim(TextBox11.Text), _
                      ComboBox2.SelectedIndex, Trim(TextBox12.Text), Trim(TextBox13.Text), Trim(TextBox14.Text), Trim(TextBox15.Text), PhotoName(0), PhotoName(1), PhotoName(2), _
                      Format(Date.Now(), "yyyy/MM/dd"), Format(Date.Now(), "HH:mm:ss"), Format(Date.Now(), "yyyy/MM/dd HH:mm:ss"), Trim(TextBox1.Text)}
        End If
        ' A negative result from QueryDbByCmdExecute is the failure signal, here and for every
        ' write below.
        If (CDbCtrl.QueryDbByCmdExecute(strSQL, Values) < 0) Then
            MsgBox("物品マスタ登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        '画像データ登録
        If CDbCtrl.QueryDbByCmdExecute("INSERT OR REPLACE INTO 画像データ (物品コード, 画像1, 画像2, 画像3) VALUES (?, ?, ?, ?)", Trim(TextBox1.Text), _
                If(PhotoData(0), CObj(DBNull.Value)), If(PhotoData(1), CObj(DBNull.Value)), If(PhotoData(2), CObj(DBNull.Value))) < 0 Then
            ' Reached when the image write fails after the master row has already been written;
            ' the screen keeps its input. That write replaces the whole row for the code, sending
            ' DBNull for empty slots.
            MsgBox("画像データ登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        '登録処理正常終了
        Call DispClear()

    End Sub

    ''' <summary>
    ''' 取消ボタン押下処理
    ''' </summary>
    Private Sub BtnFnc02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc02.Click

        '表示クリア
        Call DispClear()

    End Sub

    ''' <summary>
    ''' 削除ボタン押下処理
    ''' </summary>
    Private Sub BtnFnc06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc06.Click

        ' The stock check only counts rows with 在庫数 other than 0, so zero-stock 在庫マスタ rows do not
        ' block deletion and are removed below.
        Dim strCode As String = Trim(TextBox1.Text)

        '在庫存在チェック
        Dim wCol As Collection = New ClassDbCtrl().SelectDbByCmdArray( _
            "SELECT 物品コード FROM 在庫マスタ WHERE 物品コード = ? AND 在庫数 <> 0", strCode)
        If wCol.Count <> 0 Then
            MsgBox("関連する在庫が存在している為、削除できません。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        '削除確認
        If MsgBox("削除します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") = MsgBoxResult.Yes Then
        Else
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        '削除処理(物品マスタ、在庫マスタ、画像データ)
        For Each strTable As String In New String() {"物品マスタ", "在庫マスタ", "画像データ"}
            ' Tables are deleted in array order; a failure stops the loop, leaving earlier tables
            ' already deleted and the screen not cleared.
            If CDbCtrl.QueryDbByCmdExecute("DELETE FROM " & strTable & " WHERE 物品コード = ?", strCode) < 0 Then
                MsgBox(strTable & "削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        Next

        '削除処理正常終了
        Call DispClear()

    End Sub

    ''' <summary>
    ''' 閉じるボタン押下処理
    ''' </summary>
    Private Sub BtnFnc10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc10.Click

        Me.Close()

    End Sub

    '==========================================================================================
    '   プロシージャー
    '==========================================================================================

    ''' <summary>
    ''' 表示クリア処理
    ''' </summary>
    Private Sub DispClear()

        ' Returns the form to code-entry state. Disabling BtnFnc06 here is what makes the next
        ' registration an INSERT until DataRead finds a row.
        For Each t As TextBox In New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, _
                                                 TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13, TextBox14, TextBox15}
            t.Text = ""
        Next
        ComboBox1.Text = ""
        ComboBox2.SelectedIndex = 0
        Label97.Text = ""
        Label98.Text = ""
        Label99.Text = ""
        PictureBox1.Image = Nothing
        PictureBox2.Image = Nothing
        PictureBox3.Image = Nothing
        For i As Integer = 0 To 2
            ' An empty name and Nothing data together mark a slot as having no photo.
            PhotoName(i) = ""
            PhotoData(i) = Nothing
        Next
        TextBox1.ReadOnly = False
        Button1.Enabled = True
        BtnFnc01.Enabled = False
        BtnFnc02.Enabled = False
        BtnFnc06.Enabled = False
        ' The detail panel stays disabled until DataRead accepts a code, so fields cannot be
        ' edited without a code.
        TableLayoutPanel7.Enabled = False

        TextBox1.Focus()

    End Sub

    ''' <summary>
    ''' 更新処理(データ読込み処理)
    ''' </summary>
    Private Sub DataRead()

        ' Called from Shown, Enter in TextBox1 and the search button. An existing code fills the
        ' fields and enables delete; an unknown code opens the panel with new-item defaults.
        Dim strSQL As String = ""
        Dim aCol As Collection = Nothing

        '入力文字数制限チェック
        If chkMaxLength(TextBox1) = False Then
            MsgBox("物品CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        '読込み処理
        strSQL = "SELECT * FROM 物品マスタ WHERE 物品コード = ?"
        ' A Nothing result means the query failed, and the form then stays in code-entry state.
        aCol = CDbCtrl.SelectDbByCmdArray(strSQL, Trim(TextBox1.Text))
        If aCol Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        '状態設定(読込み完了)
        TextBox1.ReadOnly = True
        ' From here both new and existing codes are editable. The code box is locked so the UPDATE
        ' key stays the code that was read.
        Button1.Enabled = False
        BtnFnc01.Enabled = True
        BtnFnc02.Enabled = True
        TableLayoutPanel7.Enabled = True

        '読込み件数チェック
        If aCol.Count = 0 Then                                              '読込み件数ゼロ

            '状態設定(新規入力)
            TextBox5.Text = "1"
            ' The defaults already pass NumCheck: 入数 1 is its minimum, and prices and 最低在庫数 start
            ' at zero.
            TextBox7.Text = "0.00"
            TextBox8.Text = "0.00"
            TextBox9.Text = "0"
            ' Shows 在庫数 as 0, matching the literal the INSERT writes.
            Label97.Text = "0"
            ' Shown for display only; registration stamps its own 登録日付.
            Label98.Text = Format(Date.Now(), "yyyy/MM/dd")
            TextBox2.Focus()

        Else                                                                '読込み件数１件以上

            'データ表示
            With aCol(1)
                ' Only the first matching row is used.
                TextBox2.Text = .Item("物品名")
                ComboBox1.Text = .Item("型式")
                TextBox3.Text = .Item("形状寸法")
                TextBox4.Text = .Item("メーカー")
                TextBox5.Text = .Item("入数")
                TextBox6.Text = .Item("単位")
                ' Prices are shown with two decimals, for example 150 as 150.00, the same form
                ' NumCheck writes back.
                TextBox7.Text = Format(.Item("受入単価"), "0.00")
                TextBox8.Text = Format(.Item("払出単価"), "0.00")
                TextBox9.Text = .Item("最低在庫数")
                Label97.Text = .Item("在庫数")
                TextBox10.Text = .Item("棚番コード")
                TextBox11.Text = .Item("仕入先コード")
                ' Val turns a blank 管理区分 into 0; the number becomes the combo index, mirroring the
                ' SelectedIndex saved at registration.
                ComboBox2.SelectedIndex = CInt(Val(.Item("管理区分")))
                TextBox12.Text = .Item("その他1")
                TextBox13.Text = .Item("その他2")
                TextBox14.Text = .Item("その他3")
                TextBox15.Text = .Item("備考")
                Label98.Text = .Item("登録日付")
                Label99.Text = .Item("更新日時")
                ' Photo names are kept so an update writes them back unchanged unless a new photo
                ' is picked.
                PhotoName(0) = .Item("写真1")
                PhotoName(1) = .Item("写真2")
                PhotoName(2) = .Item("写真3")
            End With

            '画像データ表示
            aCol = New ClassDbCtrl().SelectDbByCmdArray("SELECT 画像1, 画像2, 画像3 FROM 画像データ WHERE 物品コード = ?", Trim(TextBox1.Text))
            ' A missing 画像データ row leaves the boxes empty and those PhotoData slots Nothing.
            If aCol IsNot Nothing AndAlso aCol.Count <> 0 Then
                Dim pics As PictureBox() = {PictureBox1, PictureBox2, PictureBox3}
                For i As Integer = 0 To 2
                    ' A NULL image comes back as "" from SelectDbByCmdArray.
                    If TypeOf aCol(1).Item("画像" & (i + 1)) Is Byte() Then
                        ' Column 画像1 to 3 maps to slot 0 to 2, for example i = 2 loads 画像3 into
                        ' PictureBox3.
                        PhotoData(i) = aCol(1).Item("画像" & (i + 1))
                        pics(i).Image = PhotoImage(PhotoData(i))
                    End If
                Next
            End If

            'フォーカス設定
            TextBox2.SelectAll()
            TextBox2.Focus()

            '削除ボタン使用可
            BtnFnc06.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' 入力チェック処理
    ''' </summary>
    Private Function InputCheck() As Boolean

        '入力文字数制限チェック
        Dim lens As Object() = {TextBox2, "物品名", ComboBox1, "カテゴリ", TextBox3, "形状・寸法", TextBox4, "メーカー", _
                                TextBox6, "単位", TextBox10, "棚番CD", TextBox11, "仕入先CD", TextBox12, "備考１", _
                                TextBox13, "備考２", TextBox14, "備考３", TextBox15, "備考"}
        ' lens holds pairs of control and display name, so stepping by 2 visits each control with
        ' its name at i + 1. The first field whose chkLength exceeds MaxLength stops the check.
        For i As Integer = 0 To lens.Length - 1 Step 2
            ' MaxLength and Text are reached by late binding, which works for both the text boxes
            ' and ComboBox1.
            If lens(i).MaxLength < chkLength(CStr(lens(i).Text)) Then
                Return InputError(lens(i), lens(i + 1) & "の文字列長が制限を越えています。")
            End If
        Next

        '数値チェック
        If NumCheck(TextBox5, "入り数", 1, 999999, False) = False Then Return False
        ' Prices accept 0 to 99999999.99 with decimals; each NumCheck also rewrites its box, which
        ' lets registration's CInt and CDbl conversions succeed.
        If NumCheck(TextBox7, "受入単価", 0, 99999999.99, True) = False Then Return False
        If NumCheck(TextBox8, "払出単価", 0, 99999999.99, True) = False Then Return False
        If NumCheck(TextBox9, "最低在庫数", 0, 999999, False) = False Then Return False

        '棚番CDチェック(固定ロケーションの場合は必須)
        Dim wCol As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT 棚番区分 FROM 設定データ WHERE システムキー = 0")
        ' 棚番 may be blank unless 設定データ has a row whose 棚番区分 is 1; a filled code must exist in
        ' 棚番マスタ either way.
        If Trim(TextBox10.Text) = "" Then
            If wCol.Count <> 0 AndAlso Val(wCol(1).Item("棚番区分")) = 1 Then
                Return InputError(TextBox10, "棚番CDが未入力です。")
            End If
        ElseIf New ClassDbCtrl().SelectDbByCmdArray("SELECT 棚番コード FROM 棚番マスタ WHERE 棚番コード = ?", Trim(TextBox10.Text)).Count = 0 Then
            Return InputError(TextBox10, "棚番CDはマスタに未登録です。")
        End If

        '仕入先CDチェック
        If Trim(TextBox11.Text) <> "" AndAlso _
           New ClassDbCtrl().SelectDbByCmdArray("SELECT 仕入先コード FROM 仕入先マスタ WHERE 仕入先コード = ?", Trim(TextBox11.Text)).Count = 0 Then
            ' 仕入先 may be blank, but a filled code must exist in 仕入先マスタ.
            Return InputError(TextBox11, "仕入先CDはマスタに未登録です。")
        End If

        Return True

    End Function

    ''' <summary>
    ''' 数値チェック処理(空欄は0、正常時は数値の表記に直す)
    ''' </summary>
    Private Function NumCheck(ByVal t As TextBox, ByVal strName As String, ByVal dMin As Double, ByVal dMax As Double, ByVal bDecimal As Boolean) As Boolean

        ' A blank box is first set to 0, so a blank 入数 fails its minimum of 1 while blank prices
        ' and 最低在庫数 pass.
        Dim d As Double
        If Trim(t.Text) = "" Then
            t.Text = "0"
        End If
        ' Integer.TryParse refuses a fraction for the count fields. The text is rewritten from the
        ' parsed value, so only a plain number goes into the SQL.
        If bDecimal Then
            If Double.TryParse(Trim(t.Text), d) = False Then Return InputError(t, strName & "の値が不正です。")
        Else
            Dim n As Integer
            If Integer.TryParse(Trim(t.Text), n) = False Then Return InputError(t, strName & "の値が不正です。")
            d = n
        End If
        ' Both bounds are inclusive, for example 最低在庫数 999999 passes and 1000000 fails.
        If Not (d >= dMin And d <= dMax) Then
            Return InputError(t, strName & "の値が不正です。")
        End If
        ' On success the box is rewritten: 12.5 in a price becomes 12.50, and 007 in a count
        ' becomes 7.
        t.Text = If(bDecimal, Format(d, "0.00"), CStr(d))

        Return True

    End Function

    ''' <summary>
    ''' 入力エラー表示処理
    ''' </summary>
    Private Function InputError(ByVal c As Control, ByVal strMsg As String) As Boolean

        ' Always returns False so callers can return it directly; text boxes also get their
        ' content selected for retyping.
        MsgBox(strMsg, MsgBoxStyle.Exclamation, "警告")
        If TypeOf c Is TextBox Then CType(c, TextBox).SelectAll()
        c.Focus()
        Return False

    End Function

    ''' <summary>
    ''' カテゴリ読込み処理
    ''' </summary>
    Private Sub CategoryRead()

        ' The list is rebuilt from scratch in 連番 order; a failed query leaves it empty.
        ComboBox1.Items.Clear()

        Dim Col As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番")
        If Col IsNot Nothing Then
            For Each Row As Collection In Col
                Dim DBCol As String = Trim(CStr(Row.Item("カテゴリ")))
                ' Names longer than 30 by chkLength are cut with getMidB to 30 before being
                ' listed.
                If chkLength(DBCol) > 30 Then
                    DBCol = getMidB(DBCol, 0, 30)
                End If
                ComboBox1.Items.Add(DBCol)
            Next
        End If

    End Sub

    ''' <summary>
    ''' 画像作成処理
    ''' </summary>
    Private Function PhotoImage(ByVal b As Byte()) As Image

        ' The stream stays open because a Bitmap made from a stream needs it for the image's
        ' lifetime; bytes that are not an image throw here, and Button5_Click catches that.
        Return New Bitmap(New System.IO.MemoryStream(b))

    End Function

End Class
