''' <summary>
''' Maintains the supplier master table one code at a time, and prints a sheet of barcode or QR
''' labels for every supplier. A code typed in the first box, picked from the search dialog, or
''' preset in SiiCode goes to DataRead. DataRead loads the row and unlocks editing, and the enabled
''' state of the delete button then records whether the row already exists. Register uses that flag
''' to choose INSERT or UPDATE, while delete removes the row. Both then return the form to the entry
''' state through DispClear. Register and delete can only be reached after a successful DataRead,
''' because DispClear disables them.
''' </summary>
Public Class FrmPro35

    ''' <summary>
    ''' Created in Load, replaced with a fresh instance before label printing, and dropped on
    ''' closing.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing                                   'データＤＢコントロールクラス
    ''' <summary>
    ''' A caller may set this before showing the form; Shown then loads that supplier straight away
    ''' instead of waiting for input.
    ''' </summary>
    Public SiiCode As String = ""                                          '仕入先コード初期値格納エリア

    '==========================================================================================
    '   フォームイベント
    '==========================================================================================

    ''' <summary>
    ''' フォーム読込処理
    ''' </summary>
    Private Sub FrmPro35_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'データＤＢコントロールクラス作成
        If CDbCtrl IsNot Nothing Then
            ' Drops any earlier instance so each load works with a new controller.
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()

    End Sub

    ''' <summary>
    ''' フォーム表示処理
    ''' </summary>
    Private Sub FrmPro35_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        '最大サイズ設定
        If gMaxSize = 1 Then                                                '1024*768対応
            ' Maximizing happens in Shown rather than Load, so it applies once the window is
            ' actually displayed.
            Me.WindowState = FormWindowState.Maximized
        End If

        '表示クリア
        Call DispClear()

        '初期表示がある場合はそのまま再表示
        If SiiCode <> "" Then
            ' The preset code is written after DispClear, which would otherwise blank it, and
            ' DataRead reads the key from this box.
            TextBox1.Text = SiiCode
            Call DataRead()
        End If

    End Sub

    ''' <summary>
    ''' フォームクロース処理
    ''' </summary>
    Private Sub FrmPro35_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'データＤＢコントロールクラス解放
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If

    End Sub

    ''' <summary>
    ''' キー押下処理(フォーカスコントロール)
    ''' </summary>
    Private Sub FrmPro35_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        '次のコントロールへのフォーカス移動
        Dim bf As Boolean = True
        ' Shift+Enter passes False as the direction, so focus moves to the previous control
        ' instead of the next.
        If e.Modifiers = Keys.Shift Then bf = False
        Select Case e.KeyCode
            Case Keys.Enter
                ' The arguments ask for tab-stop controls only, include nested containers, and
                ' wrap around at the last control.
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

            ' Chr(Keys.Enter) is the carriage-return character, so this branch runs when Enter is
            ' typed in the code box.
            Case Chr(Keys.Enter)
                '入力チェック
                If (Trim(TextBox1.Text) = "") Then
                    ' Trim makes a code of only spaces count as empty, so no read is attempted.
                    MsgBox("仕入先CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
                    TextBox1.Focus()
                Else
                    '読み込み処理へ進む
                    Call DataRead()                                         'マスターデーターを読込み表示する
                End If

        End Select

    End Sub

    ''' <summary>
    ''' テキストボックス１０キー押下処理(改行キー無効)
    ''' </summary>
    Private Sub TextBox10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress

        Select Case (e.KeyChar())

            Case Chr(Keys.Enter)
                ' Marking the carriage return handled stops Enter from being inserted as text in
                ' the remarks box.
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

        '検索処理(初期用仕入先マスタ検索、検索結果表示)
        Dim w As New FrmWin35()
        ' The search dialog reports the chosen code through its SiiCode field, and an empty value
        ' means nothing was chosen.
        Call w.ShowDialog()
        If (w.SiiCode <> "") Then
            TextBox1.Text = w.SiiCode
            Call DataRead()
        End If
        ' The field is read before Dispose, and the dialog is released whether or not a code came
        ' back.
        w.Dispose()

    End Sub

    ''' <summary>
    ''' 登録ボタン押下処理
    ''' </summary>
    Private Sub BtnFnc01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click

        Dim strSQL As String

        '入力文字数制限チェック
        If chkMaxLength(TextBox2) = False Then
            ' The fields are checked in screen order and only the first one that fails is
            ' reported, with its text selected for correction.
            MsgBox("仕入先名の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox3) = False Then
            MsgBox("部署の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox3.SelectAll()
            TextBox3.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox4) = False Then
            MsgBox("担当者名の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox4.SelectAll()
            TextBox4.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox5) = False Then
            MsgBox("郵便番号の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox5.SelectAll()
            TextBox5.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox6) = False Then
            MsgBox("住所の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox7) = False Then
            MsgBox("住所の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox7.SelectAll()
            TextBox7.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox8) = False Then
            MsgBox("TELの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox8.SelectAll()
            TextBox8.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox9) = False Then
            MsgBox("FAXの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox9.SelectAll()
            TextBox9.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox10) = False Then
            MsgBox("備考の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox10.SelectAll()
            TextBox10.Focus()
            Exit Sub
        End If

        '登録確認
        If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") = MsgBoxResult.Yes Then
        Else
            ' Answering No writes nothing and keeps the entered values so editing can continue.
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        '登録処理
        If (BtnFnc06.Enabled = False) Then
            ' BtnFnc06 is enabled only when DataRead found an existing row, so a disabled delete
            ' button means a new code and an INSERT. The registration date and update date both
            ' get today's date, for example "2024/05/01", and the time column gets "HH:mm:ss".
            strSQL = "INSERT INTO 仕入先マスタ " & _
                     "(仕入先コード, 仕入先名, 部署, 担当者, 郵便番号, 住所1, 住所2, TEL番号, FAX番号, 備考, 登録日付, 更新日付, 更新時刻, 更新日時) " & _
                     "VALUES( " & _
                     "'" & SqlText(Trim(TextBox1.Text)) & "'," & _
                     "'" & SqlText(Trim(TextBox2.Text)) & "'," & _
                     "'" & SqlText(Trim(TextBox3.Text)) & "'," & _
                     "'" & SqlText(Trim(TextBox4.Text)) & "'," & _
                     "'" & SqlText(Trim(TextBox5.Text)) & "'," & _
                     "'" & SqlText(Trim(TextBox6.Text)) & "'," & _
                     "'" & SqlText(Trim(TextBox7.Text)) & "'," & _
                     "'" & SqlText(Trim(TextBox8.Text)) & "'," & _
                     "'" & SqlText(Trim(TextBox9.Text)) & "'," & _
                     "'" & SqlText(Trim(TextBox10.Text)) & "'," & _
                     "'" & Format(Date.Now(), "yyyy/MM/dd") & "'," & _
                     "'" & Format(Date.Now(), "yyyy/MM/dd") & "'," & _
                     "'" & Format(Date.Now(), "HH:mm:ss") & "'," & _
                     "'" & Format(Date.Now(), "yyyy/MM/dd HH:mm:ss") & "'" & _
                     " )"
        Else
            ' The UPDATE leaves 登録日付 untouched. The key comes from TextBox1, which DataRead made
            ' read-only, so the row that was read is the row updated.
            strSQL = "UPDATE " & _
                     "仕入先マスタ " & _
                     "SET " & _
                     "仕入先名 = " & "'" & SqlText(Trim(TextBox2.Text)) & "'," & _
                     "部署 = " & "'" & SqlText(Trim(TextBox3.Text)) & "'," & _
                     "担当者 = " & "'" & SqlText(Trim(TextBox4.Text)) & "'," & _
                     "郵便番号 = " & "'" & SqlText(Trim(TextBox5.Text)) & "'," & _
                     "住所1 = " & "'" & SqlText(Trim(TextBox6.Text)) & "'," & _
                     "住所2 = " & "'" & SqlText(Trim(TextBox7.Text)) & "'," & _
                     "TEL番号 = " & "'" & SqlText(Trim(TextBox8.Text)) & "'," & _
                     "FAX番号 = " & "'" & SqlText(Trim(TextBox9.Text)) & "'," & _
                     "備考 = " & "'" & SqlText(Trim(TextBox10.Text)) & "'," & _
                     "更新日付 = " & "'" & Format(Date.Now(), "yyyy/MM/dd") & "'," & _
                     "更新時刻 = " & "'" & Format(Date.Now(), "HH:mm:ss") & "'," & _
                     "更新日時 = " & "'" & Format(Date.Now(), "yyyy/MM/dd HH:mm:ss") & "'" & _
                     " " & _
                     "WHERE " & _
                     "仕入先コード = " & "'" & SqlText(Trim(TextBox1.Text)) & "'"
        End If
        ' Only a negative return counts as failure, so an update that matches zero rows still
        ' clears the form. On failure the input stays on screen for a retry.
        If (CDbCtrl.QueryDbByCmdExecute(strSQL) < 0) Then
            MsgBox("仕入先マスタ登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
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

        Dim strSQL As String

        '削除確認
        If MsgBox("削除します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") = MsgBoxResult.Yes Then
        Else
            ' Cancelling leaves the loaded record displayed.
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        '削除処理
        strSQL = "DELETE " & _
                 "FROM " & _
                 "仕入先マスタ " & _
                 "WHERE " & _
                 "仕入先コード = " & "'" & SqlText(Trim(TextBox1.Text)) & "'"
        ' The delete uses the read-only code box as its key, and a negative result is reported
        ' while the form keeps its contents.
        If CDbCtrl.QueryDbByCmdExecute(strSQL) < 0 Then
            MsgBox("仕入先マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        '削除処理正常終了
        Call DispClear()

    End Sub

    ''' <summary>
    ''' ﾊﾞｰｺｰﾄﾞ表印刷ボタン押下処理
    ''' </summary>
    Private Sub BtnFnc09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc09.Click

        Dim strSQL As String                'ＳＱＬ文字列
        Dim wCol As Collection = Nothing    '取得データーコレクション
        Dim rCol As Collection = Nothing    '明細データーコレクション

        'データセット
        If CDbCtrl IsNot Nothing Then
            ' The print path replaces the controller created at load, and the new one stays in use
            ' for later reads and writes.
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()

        '読込み処理
        strSQL = "SELECT * FROM 仕入先マスタ ORDER BY 仕入先コード"
        ' Every supplier is read in code order. A Nothing result marks a read error, while an
        ' empty collection means the table has no rows.
        wCol = CDbCtrl.SelectDbByCmdArray(strSQL)
        If wCol Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If
        If (wCol.Count = 0) Then
            MsgBox("印刷できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        'レーベル用紙選択
        gLabelSize = 0
        ' The label dialog sets gLabelSize. Resetting it to 0 beforehand means a value still at 0
        ' afterwards signals that no label type was chosen.
        Dim w As New FrmProLb()
        w.LabelType = 1
        w.ShowDialog()
        w.Dispose()
        If (gLabelSize = 0) Then                                            '選択無効処理
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        'プリント処理
        Dim i As Integer
        Dim PageCount As Integer = 1
        Dim LineCount As Integer = 1
        Dim LineMax As Integer = 0
        Dim CoPrint As New CCoPrint(FrmPro01.AxCrDraw1)

        'プリント開始処理
        Dim PrintDoc As System.Drawing.Printing.PrintDocument _
            = New System.Drawing.Printing.PrintDocument
        ' Output goes to the printer reported by a new PrintDocument's default settings.
        Dim PrinterName As String = PrintDoc.PrinterSettings.PrinterName

        Dim MeisaiFrm As CoReports.CrForm = Nothing
        Try
            ' A nonzero code from any print call is turned into an exception so that the single
            ' Catch below aborts the job.
            i = CoPrint.iPrintStart(0, PrinterName, _
                                            "", "CoReports Document")
            If i <> 0 Then
                Throw New ApplicationException("Print Start Error. (" & i.ToString & ")")
            End If

            ' gLabelSize 2 uses the SiiBar template with 15 slots per page. 3 uses TukBar and any
            ' other value uses TukQR, both with 18 slots.
            If gLabelSize = 2 Then
                MeisaiFrm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\SiiBar.Crf")
                LineMax = 15
            Else
                If gLabelSize = 3 Then
                    MeisaiFrm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\TukBar.Crf")
                Else
                    MeisaiFrm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\TukQR.Crf")
                End If
                LineMax = 18
            End If
            '前文初期化処理
            MeisaiFrm.ClearAllFields()

            'データー印刷
            'データー参照ループ
            For Each rCol In wCol
                ' Each row fills the slot numbered LineCount, and a full page is printed only when
                ' the next row arrives. With 20 suppliers and 15 slots, rows 1 to 15 fill page 1.
                ' Row 16 prints that page and goes to slot 01 of page 2, and rows 16 to 20 end
                ' with LineCount at 6.
                With MeisaiFrm
                    'ページ切替処理
                    If (LineCount > LineMax) Then
                        'ページカウントアップ
                        PageCount = PageCount + 1
                        LineCount = 1

                        '明細印刷
                        i = .PrintOut()
                        If i <> 0 Then
                            Throw New System.Exception("Err:PrintOut(" & CoPrint.sGetErrMessage(i))
                        End If
                        '前文初期化処理
                        .ClearAllFields()
                    End If

                    'データー表示
                    If gLabelSize = 2 Then
                        .CrObjects("DATE").Text = Format(Date.Now(), "yyyy/MM/dd")
                        ' Slot names take a two-digit suffix, so LineCount 7 addresses fields such
                        ' as "MEI01_07".
                        .CrObjects("PAGE").Text = Format(Int32.Parse(PageCount), "###0")
                        .CrObjects("HED01").Text = "仕入先バーコード表"
                        ' The code is written to both MEI01 and MEI04 on this layout, with the
                        ' department and name in between.
                        .CrObjects("MEI01_" & Format(Int32.Parse(LineCount), "00")).Text = rCol.Item("仕入先コード")
                        .CrObjects("MEI02_" & Format(Int32.Parse(LineCount), "00")).Text = rCol.Item("部署")
                        .CrObjects("MEI03_" & Format(Int32.Parse(LineCount), "00")).Text = rCol.Item("仕入先名")
                        .CrObjects("MEI04_" & Format(Int32.Parse(LineCount), "00")).Text = rCol.Item("仕入先コード")
                    Else
                        .CrObjects("PAGE").Text = Format(Int32.Parse(PageCount), "###0")
                        .CrObjects("MEI01_" & Format(Int32.Parse(LineCount), "00")).Text = rCol.Item("仕入先コード")
                        .CrObjects("MEI03_" & Format(Int32.Parse(LineCount), "00")).Text = rCol.Item("仕入先名")
                        If gLabelSize = 3 Then
                            .CrObjects("MEI04_" & Format(Int32.Parse(LineCount), "00")).Text = rCol.Item("仕入先コード")
                        Else
                            ' This last layout receives the code through the QR object's Data
                            ' property rather than as text.
                            .CrObjects("MEI04_" & Format(Int32.Parse(LineCount), "00")).CrQR.Data = rCol.Item("仕入先コード")
                        End If
                    End If

                    '行カウントアップ
                    LineCount = LineCount + 1
                End With
            Next

            '残ページ印刷処理
            If (LineCount <> 1) Then
                '明細印刷
                i = MeisaiFrm.PrintOut()
                ' The collection is never empty here, so LineCount is at least 2 after the loop
                ' and the final page, full or partial, is always printed.
                If i <> 0 Then
                    Throw New System.Exception("Err:PrintOut(" & CoPrint.sGetErrMessage(i))
                End If
            End If

            'プリント終了処理
            i = CoPrint.iPrintEnd(0, FrmPro01)
            ' Ending the job passes FrmPro01, the form whose drawing control the printer wrapper
            ' was built on.
            If i <> 0 Then
                Throw New ApplicationException("Print End Error. " & i.ToString & ")")
            End If
        Catch
            ' Any failure, including the exceptions thrown above, shows the error text and aborts
            ' the print job. The method then carries on to reset focus.
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
            Call CoPrint.vPrintAbort(0)
        End Try

        ' Focus returns to the code box whether printing succeeded or failed.
        TextBox1.SelectAll()
        TextBox1.Focus()

    End Sub

    ''' <summary>
    ''' 閉じるボタン押下処理
    ''' </summary>
    Private Sub BtnFnc10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc10.Click

        ' Closing runs FormClosing, which drops the database controller.
        Me.Close()

    End Sub

    '==========================================================================================
    '   プロシージャー
    '==========================================================================================

    ''' <summary>
    ''' 表示クリア処理
    ''' </summary>
    Private Sub DispClear()

        ' Returns the form to the entry state: every field and both date labels are blank, and
        ' only the code box, search and print are usable.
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
        Label98.Text = ""
        Label99.Text = ""
        TextBox1.ReadOnly = False
        Button1.Enabled = True
        ' Register, cancel and delete stay disabled until DataRead succeeds. Delete's state is
        ' also the INSERT or UPDATE switch used by register.
        BtnFnc01.Enabled = False
        BtnFnc02.Enabled = False
        BtnFnc06.Enabled = False
        BtnFnc09.Enabled = True
        ' The detail panel is locked so nothing can be edited before a code has been read.
        TableLayoutPanel7.Enabled = False

        ' Focus goes back to the code box ready for the next code.
        TextBox1.Focus()

    End Sub

    ''' <summary>
    ''' 更新処理(データ読込み処理)
    ''' </summary>
    Private Sub DataRead()

        Dim strSQL As String = ""
        Dim aCol As Collection = Nothing

        '入力文字数制限チェック
        If chkMaxLength(TextBox1) = False Then
            MsgBox("仕入先CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        '読込み処理
        strSQL = "SELECT * FROM 仕入先マスタ WHERE 仕入先コード = " & "'" & SqlText(Trim(TextBox1.Text)) & "'"
        If aCol IsNot Nothing Then
            aCol = Nothing
        End If
        ' A Nothing result is treated as a read error, and the form stays in the entry state.
        aCol = CDbCtrl.SelectDbByCmdArray(strSQL)
        If aCol Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        '状態設定(読込み完了)
        TextBox1.ReadOnly = True
        ' From here the code is fixed and search and print are unavailable until DispClear runs
        ' again.
        Button1.Enabled = False
        BtnFnc01.Enabled = True
        BtnFnc02.Enabled = True
        BtnFnc09.Enabled = False
        TableLayoutPanel7.Enabled = True

        '読込み件数チェック
        If aCol.Count = 0 Then                                              '読込み件数ゼロ

            '状態設定(新規入力)
            Label98.Text = Format(Date.Now(), "yyyy/MM/dd")
            TextBox2.Focus()

        Else                                                                '読込み件数１件以上

            'データ表示
            TextBox2.Text = aCol(1).Item("仕入先名")
            ' Collection indexes start at 1, and only the first returned row is displayed.
            TextBox3.Text = aCol(1).Item("部署")
            TextBox4.Text = aCol(1).Item("担当者")
            TextBox5.Text = aCol(1).Item("郵便番号")
            TextBox6.Text = aCol(1).Item("住所1")
            TextBox7.Text = aCol(1).Item("住所2")
            TextBox8.Text = aCol(1).Item("TEL番号")
            TextBox9.Text = aCol(1).Item("FAX番号")
            TextBox10.Text = aCol(1).Item("備考")
            ' For an existing row both labels show the stored registration date and last update
            ' stamp.
            Label98.Text = aCol(1).Item("登録日付")
            Label99.Text = aCol(1).Item("更新日時")

            'フォーカス設定
            TextBox2.SelectAll()
            TextBox2.Focus()

            '削除ボタン使用可
            BtnFnc06.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' ＳＱＬ文字列リテラル用エスケープ処理
    ''' </summary>
    Private Function SqlText(ByVal s As String) As String

        ' Doubles each single quote so the value stays inside the quoted SQL literal, for example
        ' O'Hara becomes O''Hara.
        Return Replace(s, "'", "''")

    End Function

End Class
