''' <summary>
''' Maintains rows of the 担当者マスタ table, keyed by 担当者コード, through an entry mode and an edit mode. A
''' code typed into TextBox1 and confirmed with Enter, or picked in the FrmWin34 dialog, goes to
''' DataRead. DataRead loads the row or prepares a new one, unlocks TableLayoutPanel7 and the
''' function buttons, and DispClear returns everything to entry mode. The enabled state of BtnFnc06,
''' which only DataRead turns on, later tells the save handler whether to INSERT or UPDATE. The
''' handlers also delete rows and print labels through CCoPrint on FrmPro01.AxCrDraw1, and every
''' database call goes through the shared CDbCtrl.
''' </summary>
Public Class FrmPro34
    ''****************************************************************
    ''* 機能      : 担当者マスタ登録画面コントロール
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************

    ' データベースコントロールを定義
    Private CDbCtrl As ClassDbCtrl = Nothing

    ''' <summary>
    ''' A fresh ClassDbCtrl is created here, replacing any earlier instance, because DataRead and
    ''' the save and delete handlers call CDbCtrl without checking it for Nothing.
    ''' </summary>
    Private Sub FrmPro34_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' データベースコントロールをオープン
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
    End Sub

    Private Sub FrmPro34_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        'パスワードをマスク表示
        If strLoginSyaCD <> "99999" Then
            ' The password text is masked for every logged-in code except "99999"; with
            ' strLoginSyaCD equal to "99999" it is shown as plain text.
            TextBox4.PasswordChar = "*"c
        End If

        ' Only a gMaxSize of exactly 1 maximizes the window; any other value keeps the designed
        ' size.
        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If

        'クリア
        DispClear()
    End Sub

    ''' <summary>
    ''' Only the reference is dropped here; no close or dispose member of ClassDbCtrl is called.
    ''' </summary>
    Private Sub FrmPro34_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' データベースコントロールをクローズ
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
    End Sub

    ''****************************************************************
    ''* 機能      : エンターキー押下NEXTフォーカス対応
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************
    Private Sub FrmPro34_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Shift 押下時は前のコントロールへ
        Dim bForward As Boolean = Not (e.Modifiers = Keys.Shift)

        ' Enter moves focus like Tab, wrapping at the end and entering nested containers; bForward
        ' is False only when Shift alone is held, so Shift+Enter steps back but Ctrl+Shift+Enter
        ' still moves forward.
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, bForward, True, True, True)
        End Select

    End Sub

    ''' <summary>
    ''' Only the Enter key is handled; every other key reaches TextBox1 unchanged.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1.KeyPress

        'Enter Key?
        Select Case e.KeyChar
            Case vbCr
                ' A code that is blank after trimming is rejected before any database access, so
                ' DataRead never queries for an empty key from this path.
                If Trim(TextBox1.Text) = "" Then
                    'データ未入力
                    MsgBox("担当者CDが未入力です。", vbExclamation + vbOKOnly, "警告")
                    'カーソル位置設定
                    TextBox1.Focus()
                    Return
                End If

                'データ読み取り
                DataRead()

        End Select
    End Sub

    ''****************************************************************
    ''* 機能      : ＣＤボタン（担当者マスタ選択）をクリック
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' FrmWin34 is shown modally with LabelPrn set to 1, and its SyaCode is read after it
        ' closes.
        Dim frm As FrmWin34
        ' オブジェクトインスタンス生成
        frm = New FrmWin34
        ' プロパティ設定
        ' ラベル発行use
        frm.LabelPrn = 1
        ' モーダルダイアログ表示
        frm.ShowDialog()
        ' An empty SyaCode is treated as a cancelled selection; otherwise the code goes through
        ' DataRead exactly as if it had been typed and confirmed with Enter.
        If frm.SyaCode <> "" Then
            ' データバインド（取得）
            TextBox1.Text = frm.SyaCode
            ' データ読み取り
            DataRead()
        End If
        ' ShowDialog does not dispose the form when it closes, so it is disposed here, after
        ' SyaCode has been read.
        frm.Dispose()
    End Sub

    ''****************************************************************
    ''* 機能      : ファンクション１をクリック(保存)
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************
    Private Sub BtnFnc01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click
        ' The save runs in a fixed order: length checks on TextBox2, TextBox3 and TextBox4,
        ' stopping at the first failure; then a confirmation; then one SQL statement. INSERT is
        ' chosen only when BtnFnc06 is disabled and the code is not "99999". For example, a new
        ' code leaves BtnFnc06 disabled and gets an INSERT, while an existing "99999" row also
        ' leaves it disabled but still gets an UPDATE because of the code test. Text values are
        ' trimmed and single quotes are doubled to fit inside SQL literals. Each 有効 column stores
        ' its combo's SelectedIndex, and INSERT stamps 登録日付 while UPDATE leaves it unchanged.
        Dim strUpdSql As String
        Dim iRtn As Integer

        ' 文字列長チェック処理
        If chkMaxLength(TextBox2) = False Then
            '入力された文字の長さは長すぎます。
            MsgBox("部署の文字列長が制限を越えています。", vbExclamation + vbOKOnly, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        ' The same check-then-focus pattern repeats for the name field, so the first field that is
        ' too long keeps focus and the later checks are skipped.
        If chkMaxLength(TextBox3) = False Then
            '入力された文字の長さは長すぎます。
            MsgBox("担当者名の文字列長が制限を越えています。", vbExclamation + vbOKOnly, "警告")
            TextBox3.SelectAll()
            TextBox3.Focus()
            Exit Sub
        End If

        If chkMaxLength(TextBox4) = False Then
            '入力された文字の長さは長すぎます。
            MsgBox("パスワードの文字列長が制限を越えています。", vbExclamation + vbOKOnly, "警告")
            TextBox4.SelectAll()
            TextBox4.Focus()
            Exit Sub
        End If

        ' 処理確認
        If MsgBox("登録します。" + vbCrLf + vbCrLf + "よろしいですか？", vbQuestion + vbYesNo, "確認") <> vbYes Then
            ' カーソル位置設定
            TextBox2.SelectAll()
            ' Answering No keeps the form in edit mode with every entered value intact.
            TextBox2.Focus()
            Exit Sub
        End If

        ' 新規 or 既存のデータ確認
        If BtnFnc06.Enabled = False And Trim(TextBox1.Text) <> "99999" Then
            ' SQL文字列生成(INSERT)
            strUpdSql = "INSERT INTO 担当者マスタ " & _
                "(担当者コード, 部署, 担当者名, 担当者パスワード, 有効1, 有効2, 有効3, 有効4, 有効5, 有効6, 有効7, 有効8, 有効9, 登録日付, 更新日付, 更新時刻, 更新日時) " & _
                "VALUES( '" & Replace(Trim(TextBox1.Text), "'", "''") & "','" & Replace(Trim(TextBox2.Text), "'", "''") & "','" & Replace(Trim(TextBox3.Text), "'", "''") & "','" & Replace(Trim(TextBox4.Text), "'", "''") & "', " & _
                ComboBox1.SelectedIndex.ToString & ", " & ComboBox2.SelectedIndex.ToString & ", " & ComboBox3.SelectedIndex.ToString & ", " & ComboBox4.SelectedIndex.ToString & ", " & ComboBox5.SelectedIndex.ToString & ", " & ComboBox6.SelectedIndex.ToString & ", " & ComboBox7.SelectedIndex.ToString & ", " & ComboBox8.SelectedIndex.ToString & ", " & ComboBox9.SelectedIndex.ToString & ",'" & Format$(DateTime.Now, "yyyy/MM/dd") & "','" & Format$(DateTime.Now, "yyyy/MM/dd") & "','" & Format$(DateTime.Now, "HH:mm:ss") & "','" & Format$(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' )"
        Else
            ' SQL文字列生成(UPDATE)
            strUpdSql = "UPDATE 担当者マスタ SET " & _
                "部署 = '" & Replace(Trim(TextBox2.Text), "'", "''") & "'," & _
                "担当者名 = '" & Replace(Trim(TextBox3.Text), "'", "''") & "'," & _
                "担当者パスワード = '" & Replace(Trim(TextBox4.Text), "'", "''") & "'," & _
                "有効1 = " & ComboBox1.SelectedIndex.ToString & "," & _
                "有効2 = " & ComboBox2.SelectedIndex.ToString & "," & _
                "有効3 = " & ComboBox3.SelectedIndex.ToString & "," & _
                "有効4 = " & ComboBox4.SelectedIndex.ToString & "," & _
                "有効5 = " & ComboBox5.SelectedIndex.ToString & "," & _
                "有効6 = " & ComboBox6.SelectedIndex.ToString & "," & _
                "有効7 = " & ComboBox7.SelectedIndex.ToString & "," & _
                "有効8 = " & ComboBox8.SelectedIndex.ToString & "," & _
                "有効9 = " & ComboBox9.SelectedIndex.ToString & "," & _
                "更新日付 = '" & Format$(DateTime.Now, "yyyy/MM/dd") & "'," & _
                "更新時刻 = '" & Format$(DateTime.Now, "HH:mm:ss") & "'," & _
                "更新日時 = '" & Format$(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' " & _
                "WHERE 担当者コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
        End If

        ' データベース更新
        iRtn = CDbCtrl.QueryDbByCmdExecute(strUpdSql)
        ' Only a negative return from QueryDbByCmdExecute counts as failure; the form then stays
        ' in edit mode so the user can retry, and DispClear runs only after success.
        If iRtn < 0 Then
            ' エラー発生
            MsgBox("担当者マスタ登録でエラーが発生しました。", vbCritical + vbOKOnly, "異常")
            Exit Sub
        End If

        ' クリア後退避
        DispClear()
    End Sub

    ''****************************************************************
    ''* 機能      : ファンクション２をクリック(取消)
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************
    Private Sub BtnFnc02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc02.Click

        ' クリア後退避
        DispClear()
    End Sub

    ''****************************************************************
    ''* 機能      : ファンクション６をクリック(削除)
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************
    Private Sub BtnFnc06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc06.Click
        ' Deletion is reachable only when DataRead has enabled BtnFnc06, which happens for
        ' existing rows other than "99999".
        Dim strDelSql As String
        Dim iRtn As Integer

        ' ログイン中か判定
        If Trim(TextBox1.Text) = strLoginSyaCD Then
            ' The row whose code equals strLoginSyaCD cannot be deleted from here, and the check
            ' runs before the confirmation prompt.
            MsgBox("ログイン中の担当者は削除できません。", vbCritical + vbOKOnly, "異常")
            Exit Sub
        End If

        ' 処理確認
        If MsgBox("削除します。" + vbCrLf + vbCrLf + "よろしいですか？", vbQuestion + vbYesNo, "確認") <> vbYes Then
            ' カーソル位置設定
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        ' SQL文字列生成(DELETE)
        strDelSql = "DELETE FROM 担当者マスタ WHERE 担当者コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"

        ' データベース更新
        iRtn = CDbCtrl.QueryDbByCmdExecute(strDelSql)
        ' A negative result leaves the record on screen; success returns the form to entry mode.
        If iRtn < 0 Then
            ' エラー発生
            MsgBox("担当者マスタ削除でエラーが発生しました。", vbCritical + vbOKOnly, "異常")
            Exit Sub
        End If

        ' クリア後退避
        DispClear()
    End Sub

    ''****************************************************************
    ''* 機能      : ファンクション８をクリック(発行)
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        ' A single label is printed from the current text box contents, so unsaved edits are
        ' printed as well.
        Dim strPrinterName As String
        Dim iRtn As Integer

        ' ラベルプリンタの設定確認
        If Trim(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")) = "" Then
            ' The printer name comes from the LABEL/PRINTER key of Zaiko10.Ini in
            ' strAppRunPathName, and a blank value stops the handler before the confirmation.
            MsgBox("ラベルプリンタが選択されていません", vbExclamation + vbOKOnly, "警告")
            Exit Sub
        End If

        ' 処理確認
        If MsgBox("ラベルを印刷します。" + vbCrLf + vbCrLf + "よろしいですか？", vbQuestion + vbYesNo, "確認") <> vbYes Then
            ' カーソル位置設定
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        ' The INI key is read again here after the check; the earlier read was only used for the
        ' blank test.
        strPrinterName = getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")

        'ラベル発行
        Dim cPrint As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
        ' The print follows a fixed sequence: iPrintStart, then OpenForm and PrintOut, then
        ' iPrintEnd. Any nonzero return code is thrown, and the Catch block shows the message and
        ' calls vPrintAbort(0).
        With cPrint
            Try
                ' COMMON
                iRtn = .iPrintStart(0, strPrinterName, "", "CoReports Document")
                If iRtn <> 0 Then
                    Throw New ApplicationException("Print Start Error. (" & iRtn.ToString & ")")
                End If

                ' The layout 060-040-BS.Crf is cleared before filling, so no field keeps text from
                ' an earlier print.
                With FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\060-040-BS.Crf")
                    .ClearAllFields()

                    ' The code is written to two fields, MEI01_01 and MEI02_01, followed by the
                    ' department and the name.
                    .CrObjects("MEI01_01").Text = Trim(TextBox1.Text)
                    .CrObjects("MEI02_01").Text = Trim(TextBox1.Text)
                    .CrObjects("MEI03_01").Text = Trim(TextBox2.Text)
                    .CrObjects("MEI04_01").Text = Trim(TextBox3.Text)

                    iRtn = .PrintOut()
                    If iRtn <> 0 Then
                        Throw New Exception("Err:PrintOut(" & cPrint.sGetErrMessage(iRtn))
                    End If
                End With

                iRtn = .iPrintEnd(0, FrmPro01)
                If iRtn <> 0 Then
                    Throw New ApplicationException("Print End Error. " & iRtn.ToString & ")")
                End If

            Catch Exp As Exception
                ' Both printing errors and layout errors end up here, and vPrintAbort(0) runs
                ' after the message is dismissed.
                MsgBox(Err.Description, MsgBoxStyle.Exclamation)
                .vPrintAbort(0)
            End Try
        End With
    End Sub

    ''****************************************************************
    ''* 機能      : ファンクション９をクリック(バーコード印刷)
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************
    Private Sub BtnFnc09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc09.Click
        Dim strSql As String
        Dim oDataList As Collection = Nothing
        Dim oData As Collection
        Dim iPage, iCount, iMaxCnt, iRtn As Integer
        Dim oForm As CoReports.CrForm


        'バーコード表印刷
        '--------------------------------------------------------------------------------
        ' リスト取得
        If CDbCtrl IsNot Nothing Then
            ' CDbCtrl is replaced by a new ClassDbCtrl here, so DataRead and the save and delete
            ' handlers use this instance from now on.
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        ' The sheet lists every row except code "99999", in code order.
        strSql = "SELECT * FROM 担当者マスタ WHERE 担当者コード <> '99999' ORDER BY 担当者コード"
        oDataList = CDbCtrl.SelectDbByCmdArray(strSql)
        ' A result of Nothing means a read error, and an empty collection means there is nothing
        ' to print; both stop the handler before the layout dialog.
        If oDataList Is Nothing Then
            ' 読み取りエラー発生
            MsgBox("読取エラーが発生しました。", vbCritical + vbOKOnly, "異常")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If
        If oDataList.Count = 0 Then
            ' 印刷対象データが無い
            MsgBox("印刷できるデータが存在しません。", vbExclamation + vbOKOnly, "警告")

            ' カーソル選択＆位置設定
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        ' gLabelSize is reset to 0 before FrmProLb opens with LabelType 1, so a value still at 0
        ' after the dialog means no size was chosen.
        gLabelSize = 0
        Dim frm As New FrmProLb
        ' プロパティ設定
        frm.LabelType = 1
        ' モーダルダイアログ表示
        frm.ShowDialog()
        frm.Dispose()
        If gLabelSize = 0 Then
            ' 選択をキャンセル
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        'ラベル発行
        Dim strPrinterName As String
        iPage = 1
        iCount = 1
        iMaxCnt = 0

        Dim cPrint As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)

        ' 通常使うプリンタを取得
        Dim objPd As New System.Drawing.Printing.PrintDocument()
        ' This sheet uses the system default printer from PrintDocument, not the INI printer used
        ' by the single-label handler.
        strPrinterName = objPd.PrinterSettings.PrinterName

        With cPrint
            Try
                ' COMMON
                iRtn = .iPrintStart(0, strPrinterName, "", "CoReports Document")
                If iRtn <> 0 Then
                    Throw New ApplicationException("Print Start Error. (" & iRtn.ToString & ")")
                End If

                ' A gLabelSize of 2 selects SyaBar.Crf with 15 slots per page; 3 selects
                ' TukBar.Crf, and any other nonzero value selects TukQR.Crf, both with 18 slots.
                If gLabelSize = 2 Then
                    oForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\SyaBar.Crf")
                    iMaxCnt = 15
                Else
                    If gLabelSize = 3 Then
                        oForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\TukBar.Crf")
                    Else
                        oForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\TukQR.Crf")
                    End If
                    iMaxCnt = 18
                End If
                oForm.ClearAllFields()

                For Each oData In oDataList
                    With oForm
                        ' iCount is the next free slot on the current page. When it passes
                        ' iMaxCnt, the filled page is printed and cleared, and filling restarts at
                        ' slot 1 of page iPage+1. For example, with 40 rows and 18 slots, row 19
                        ' prints page 1, row 37 prints page 2, and rows 37 to 40 wait on page 3.
                        If iCount > iMaxCnt Then
                            iPage = iPage + 1
                            iCount = 1
                            iRtn = .PrintOut()
                            If iRtn <> 0 Then
                                Throw New Exception("Err:PrintOut(" & cPrint.sGetErrMessage(iRtn))
                            End If
                            .ClearAllFields()
                        End If

                        ' Only layout 2 gets a date, a heading and the department; it also fills
                        ' MEI04 with the code, next to MEI01.
                        If gLabelSize = 2 Then
                            .CrObjects("DATE").Text = Format(Date.Now, "yyyy/MM/dd")
                            .CrObjects("PAGE").Text = Format(Integer.Parse(iPage), "###0")
                            .CrObjects("HED01").Text = "担当者バーコード表"

                            ' The slot number is formatted with two digits, so slot 7 addresses
                            ' fields such as MEI01_07 and MEI04_07.
                            .CrObjects("MEI01_" & Format(Integer.Parse(iCount), "00")).Text = oData("担当者コード")
                            .CrObjects("MEI02_" & Format(Integer.Parse(iCount), "00")).Text = oData("部署")
                            .CrObjects("MEI03_" & Format(Integer.Parse(iCount), "00")).Text = oData("担当者名")
                            .CrObjects("MEI04_" & Format(Integer.Parse(iCount), "00")).Text = oData("担当者コード")
                        Else
                            .CrObjects("PAGE").Text = Format(Integer.Parse(iPage), "###0")

                            .CrObjects("MEI01_" & Format(Integer.Parse(iCount), "00")).Text = oData("担当者コード")
                            .CrObjects("MEI03_" & Format(Integer.Parse(iCount), "00")).Text = oData("担当者名")
                            If gLabelSize = 3 Then
                                .CrObjects("MEI04_" & Format(Integer.Parse(iCount), "00")).Text = oData("担当者コード")
                            Else
                                ' On the QR layout, the code goes into the CrQR.Data of MEI04
                                ' instead of its Text.
                                .CrObjects("MEI04_" & Format(Integer.Parse(iCount), "00")).CrQR.Data = oData("担当者コード")
                            End If
                        End If
                        iCount = iCount + 1

                    End With
                Next

                ' iCount is 1 only when nothing has been placed since the last PrintOut. Because
                ' the list is not empty, the last row always leaves it at 2 or more, so the final
                ' page is printed here. For example, with 36 rows and 18 slots, row 36 fills slot
                ' 18, iCount becomes 19, and page 2 is printed here.
                If iCount <> 1 Then
                    iRtn = oForm.PrintOut()
                    If iRtn <> 0 Then
                        Throw New Exception("Err:PrintOut(" & .sGetErrMessage(iRtn))
                    End If
                End If

                iRtn = .iPrintEnd(0, FrmPro01)
                If iRtn <> 0 Then
                    Throw New ApplicationException("Print End Error. " & iRtn.ToString & ")")
                End If

            Catch Exp As Exception
                MsgBox(Err.Description, MsgBoxStyle.Exclamation)
                .vPrintAbort(0)
            End Try
        End With

        ' カーソル位置設定
        TextBox1.SelectAll()
        ' Focus returns to the code field whether printing succeeded or was aborted.
        TextBox1.Focus()
    End Sub

    ''****************************************************************
    ''* 機能      : ファンクション１０をクリック(画面閉じる)
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************
    Private Sub BtnFnc10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc10.Click

        ' Closing raises FormClosing, which drops CDbCtrl.
        Me.Close()
    End Sub

    ''****************************************************************
    ''* 機能      : 画面クリア処理(初期化）
    ''* 機能説明  : 
    ''* 返り値    : 
    ''* 機能設計  :
    ''* 備考      :
    ''****************************************************************
    Private Sub DispClear()

        ' 抽出条件
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        ' Every combo is reset to its first item, so each one needs at least one item; otherwise
        ' setting SelectedIndex to 0 throws.
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0
        ComboBox3.SelectedIndex = 0
        ComboBox4.SelectedIndex = 0
        ComboBox5.SelectedIndex = 0
        ComboBox6.SelectedIndex = 0
        ComboBox7.SelectedIndex = 0
        ComboBox8.SelectedIndex = 0
        ComboBox9.SelectedIndex = 0
        ' ComboBox9 is re-enabled because DataRead locks it for code "99999".
        ComboBox9.Enabled = True
        Label98.Text = ""
        Label99.Text = ""

        ' ボタン活性・非活性設定
        TextBox1.ReadOnly = False
        ' In entry mode only code input, the FrmWin34 lookup and the barcode sheet are available.
        ' Save, cancel, delete and label print stay off until DataRead runs.
        Button1.Enabled = True
        BtnFnc01.Enabled = False
        BtnFnc02.Enabled = False
        BtnFnc06.Enabled = False
        BtnFnc08.Enabled = False
        BtnFnc09.Enabled = True

        ' コントロール活性・非活性設定
        TableLayoutPanel7.Enabled = False

        ' カーソル位置設定
        TextBox1.Focus()
    End Sub

    ''****************************************************************
    ''* 機能      : 担当者マスタからデータを取得する
    ''* 機能説明  : 
    ''*           : 
    ''* 返り値    : 
    ''* 機能設計  : 
    ''* 備考      :
    ''****************************************************************
    Private Sub DataRead()
        Dim strSql As String
        Dim oDataList As Collection

        ' 文字列長チェック処理
        If chkMaxLength(TextBox1) = False Then
            '入力された文字の長さは長すぎます。
            MsgBox("担当者CDの文字列長が制限を越えています。", vbExclamation + vbOKOnly, "警告")
            ' The code's length is checked before it is used in the query; on failure the form
            ' stays in entry mode.
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        'データベース読み取り
        '--------------------------------------------------------------------------------
        ' SQL文字列生成
        strSql = "SELECT * FROM 担当者マスタ WHERE 担当者コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"

        ' リスト取得
        oDataList = Nothing
        ' Nothing signals a read error, while an empty collection means the code is new; only the
        ' error case keeps the form in entry mode.
        oDataList = CDbCtrl.SelectDbByCmdArray(strSql)
        If oDataList Is Nothing Then
            ' 読み取りエラー発生
            MsgBox("読取エラーが発生しました。", vbCritical + vbOKOnly, "異常")
            Exit Sub
        End If

        ' ボタン活性・非活性設定
        TextBox1.ReadOnly = True
        ' From here the form is in edit mode whether or not a row was found. The code field is
        ' locked, and the lookup and barcode sheet are disabled.
        Button1.Enabled = False
        BtnFnc01.Enabled = True
        BtnFnc02.Enabled = True
        BtnFnc08.Enabled = True
        BtnFnc09.Enabled = False

        ' コントロール活性・非活性設定
        TableLayoutPanel7.Enabled = True

        ' データバインド（取得）
        If oDataList.Count = 0 Then
            ' No row means a new record: the registration date label shows today and BtnFnc06
            ' stays disabled, so the save handler builds an INSERT.
            Label98.Text = Format(Date.Now, "yyyy/MM/dd")
            TextBox2.Focus()
            Exit Sub
        End If

        ' Only the first returned row is bound to the controls.
        TextBox2.Text = oDataList.Item(1).Item("部署")
        TextBox3.Text = oDataList.Item(1).Item("担当者名")
        TextBox4.Text = oDataList.Item(1).Item("担当者パスワード")
        ' Val turns each stored 有効 value back into a combo index, reversing the save handler,
        ' which writes SelectedIndex; a value outside a combo's item range makes this assignment
        ' throw.
        ComboBox1.SelectedIndex = Val(oDataList.Item(1).Item("有効1"))
        ComboBox2.SelectedIndex = Val(oDataList.Item(1).Item("有効2"))
        ComboBox3.SelectedIndex = Val(oDataList.Item(1).Item("有効3"))
        ComboBox4.SelectedIndex = Val(oDataList.Item(1).Item("有効4"))
        ComboBox5.SelectedIndex = Val(oDataList.Item(1).Item("有効5"))
        ComboBox6.SelectedIndex = Val(oDataList.Item(1).Item("有効6"))
        ComboBox7.SelectedIndex = Val(oDataList.Item(1).Item("有効7"))
        ComboBox8.SelectedIndex = Val(oDataList.Item(1).Item("有効8"))
        ComboBox9.SelectedIndex = Val(oDataList.Item(1).Item("有効9"))
        Label98.Text = oDataList.Item(1).Item("登録日付")
        Label99.Text = oDataList.Item(1).Item("更新日時")

        ' カーソル位置設定
        TextBox2.SelectAll()
        TextBox2.Focus()

        ' 担当者コードが"99999"の場合
        If Trim(TextBox1.Text) = "99999" Then
            ' Code "99999" keeps ComboBox9 locked and BtnFnc06 disabled, so this row cannot be
            ' deleted here, and the save handler updates it because of its own code test.
            ComboBox9.Enabled = False
        Else
            ' Other existing codes enable deletion, and the enabled BtnFnc06 also makes the save
            ' handler build an UPDATE.
            TextBox4.Enabled = True
            ComboBox9.Enabled = True
            BtnFnc06.Enabled = True
        End If
    End Sub

End Class
