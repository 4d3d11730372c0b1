''' <summary>
''' Maintains rows of the 出荷先マスタ table keyed by the code typed or picked into TextBox1, and prints
''' all rows as labels. DataRead loads the row for that code or starts a new one, BtnFnc01 saves it,
''' BtnFnc06 deletes it, and DispClear resets the screen. The mode lives in the buttons' Enabled
''' states: DispClear sets lookup mode, and DataRead sets edit mode, enabling BtnFnc06 only when a
''' row exists. BtnFnc01 later reads that state to choose INSERT or UPDATE. Load creates the shared
''' CDbCtrl, and BtnFnc09 replaces it with a new instance before printing.
''' </summary>
Public Class FrmPro36
    Private CDbCtrl As ClassDbCtrl = Nothing

    ''' <summary>
    ''' Set by the caller before the form is shown; when non-empty, Shown puts it into TextBox1 and
    ''' loads that row at once.
    ''' </summary>
    Public TokCode As String = ""
    Private Sub FrmPro36_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

    End Sub
    Private Sub FrmPro36_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' gMaxSize is a shared setting; only the value 1 maximizes the window.
        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Lookup mode is set first so that DataRead can switch to edit mode when a code was passed
        ' in.
        Call DispClear()

        If TokCode <> "" Then
            Me.TextBox1.Text = TokCode
            Call DataRead()
        End If

    End Sub
    Private Sub FrmPro36_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
    End Sub

    Private Sub FrmPro36_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' True when Shift is not held, and passed as the forward argument, so Enter moves focus
        ' forward and Shift+Enter moves it back; any other modifier combination with Shift counts
        ' as forward.
        Dim Shift As Boolean = Not (e.Modifiers = Keys.Shift)
        With e
            Select Case .KeyCode
                Case Keys.Enter
                    ' The remaining arguments limit the move to tab stops, include nested controls
                    ' and wrap around at the ends.
                    Me.SelectNextControl(Me.ActiveControl, Shift, True, True, True)
            End Select
        End With
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        Select Case e.KeyChar
            Case Microsoft.VisualBasic.ChrW(Keys.Enter)
                ' A blank code after trimming is refused with a warning and DataRead is not
                ' called.
                If Trim(TextBox1.Text) = "" Then
                    MsgBox("出荷先CDが未入力です。", vbExclamation, "警告")
                    TextBox1.Focus()
                    Return
                End If
                Call DataRead()
        End Select

    End Sub

    Private Sub TextBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox10.KeyPress

        ' Marks Enter as handled so the key press is not processed by this text box.
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An empty TokCode from the picker means no code was chosen, and the screen is left as it
        ' is. The dialog is disposed explicitly because a form shown with ShowDialog is not
        ' disposed when it closes.
        Dim FrmPro As New FrmWin36
        Call FrmPro.ShowDialog()
        If FrmPro.TokCode = "" Then
        Else
            Me.TextBox1.Text = FrmPro.TokCode
            Call DataRead()
        End If
        FrmPro.Dispose()

    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click

        Dim strSql As String

        ' Fields are checked in screen order and the first one over its limit is selected and the
        ' save stops, so nothing is written. TextBox1 is not rechecked because DataRead checked it
        ' and then made it read-only.
        If chkMaxLength(Me.TextBox2) = False Then
            MsgBox("出荷先名の文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox2.SelectAll()
            Me.TextBox2.Focus()
            Return
        End If

        If chkMaxLength(Me.TextBox3) = False Then
            MsgBox("部署の文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox3.SelectAll()
            Me.TextBox3.Focus()
            Return
        End If

        If chkMaxLength(Me.TextBox4) = False Then
            MsgBox("担当者名の文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox4.SelectAll()
            Me.TextBox4.Focus()
            Return
        End If

        If chkMaxLength(Me.TextBox5) = False Then
            MsgBox("郵便番号の文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox5.SelectAll()
            Me.TextBox5.Focus()
            Return
        End If

        If chkMaxLength(Me.TextBox6) = False Then
            MsgBox("住所の文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox6.SelectAll()
            Me.TextBox6.Focus()
            Return
        End If

        If chkMaxLength(Me.TextBox7) = False Then
            MsgBox("住所の文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox7.SelectAll()
            Me.TextBox7.Focus()
            Return
        End If

        If chkMaxLength(Me.TextBox8) = False Then
            MsgBox("TELの文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox8.SelectAll()
            Me.TextBox8.Focus()
            Return
        End If

        If chkMaxLength(Me.TextBox9) = False Then
            MsgBox("FAXの文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox9.SelectAll()
            Me.TextBox9.Focus()
            Return
        End If

        If chkMaxLength(Me.TextBox10) = False Then
            MsgBox("備考の文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox10.SelectAll()
            Me.TextBox10.Focus()
            Return
        End If

        ' Declining leaves every value on screen and returns focus to the first detail field.
        If MsgBox("登録します。" + vbCrLf + vbCrLf + "よろしいですか？", vbQuestion + vbYesNo, "確認") <> vbYes Then
            Me.TextBox2.SelectAll()
            Me.TextBox2.Focus()
            Exit Sub
        End If

        ' BtnFnc06 is disabled when DataRead found no row, so this branch inserts a new row with
        ' 登録日付 and 更新日付 both set to today. The UPDATE branch never writes 出荷先コード or 登録日付.
        If Me.BtnFnc06.Enabled = False Then
            ' Each value is trimmed and passed through SqlText before it is placed between quotes;
            ' for example, O'Neil is written as 'O''Neil'.
            strSql = "INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名, 部署, 担当者," & _
                    " 郵便番号, 住所1, 住所2, TEL番号, FAX番号, 備考, 登録日付, 更新日付, 更新時刻, 更新日時) VALUES(" & _
                    " '" & SqlText(Trim(TextBox1.Text)) & "'" & _
                    ",'" & SqlText(Trim(TextBox2.Text)) & "'" & _
                    ",'" & SqlText(Trim(TextBox3.Text)) & "'" & _
                    ",'" & SqlText(Trim(TextBox4.Text)) & "'" & _
                    ",'" & SqlText(Trim(TextBox5.Text)) & "'" & _
                    ",'" & SqlText(Trim(TextBox6.Text)) & "'" & _
                    ",'" & SqlText(Trim(TextBox7.Text)) & "'" & _
                    ",'" & SqlText(Trim(TextBox8.Text)) & "'" & _
                    ",'" & SqlText(Trim(TextBox9.Text)) & "'" & _
                    ",'" & SqlText(Trim(TextBox10.Text)) & "'" & _
                    ",'" & Format(Date.Now, "yyyy/MM/dd") & "'" & _
                    ",'" & Format(Date.Now, "yyyy/MM/dd") & "'" & _
                    ",'" & Format(Date.Now, "HH:mm:ss") & "'" & _
                    ",'" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' )"

        Else
            strSql = "UPDATE 出荷先マスタ SET " & _
            "出荷先名 = '" & SqlText(Trim(TextBox2.Text)) & "'," & _
            "部署 = '" & SqlText(Trim(TextBox3.Text)) & "'," & _
            "担当者 = '" & SqlText(Trim(TextBox4.Text)) & "'," & _
            "郵便番号 = '" & SqlText(Trim(TextBox5.Text)) & "'," & _
            "住所1 = '" & SqlText(Trim(TextBox6.Text)) & "'," & _
            "住所2 = '" & SqlText(Trim(TextBox7.Text)) & "'," & _
            "TEL番号 = '" & SqlText(Trim(TextBox8.Text)) & "'," & _
            "FAX番号 = '" & SqlText(Trim(TextBox9.Text)) & "'," & _
            "備考 = '" & SqlText(Trim(TextBox10.Text)) & "'," & _
            "更新日付 = '" & Format(Date.Now, "yyyy/MM/dd") & "'," & _
            "更新時刻 = '" & Format(Date.Now, "HH:mm:ss") & "'," & _
            "更新日時 = '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "'" & _
            " WHERE 出荷先コード = '" & SqlText(Trim(TextBox1.Text)) & "'"
        End If

        ' Only a negative result counts as failure. The form then stays in edit mode with the
        ' input intact, so the user can try again.
        If CDbCtrl.QueryDbByCmdExecute(strSql) < 0 Then
            MsgBox("出荷先マスタ登録でエラーが発生しました。", vbCritical, "異常")
            Exit Sub
        End If

        ' A successful save returns the screen to lookup mode for the next code.
        Call DispClear()

    End Sub
    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click

        Call DispClear()
    End Sub
    Private Sub BtnFnc06_Click(sender As Object, e As EventArgs) Handles BtnFnc06.Click

        Dim strSql As String

        If MsgBox("削除します。" + vbCrLf + vbCrLf + "よろしいですか？", vbQuestion + vbYesNo, "確認") <> vbYes Then
            Me.TextBox2.SelectAll()
            Me.TextBox2.Focus()
            Exit Sub
        End If

        ' Matches on the trimmed code, which is read-only because DataRead locked it when the row
        ' was loaded.
        strSql = "DELETE FROM 出荷先マスタ WHERE 出荷先コード = '" + SqlText(Trim(TextBox1.Text)) + "'"

        If CDbCtrl.QueryDbByCmdExecute(strSql) < 0 Then
            MsgBox("出荷先マスタ削除でエラーが発生しました。", vbCritical, "異常")
            Exit Sub
        End If

        Call DispClear()
    End Sub

    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click

        Dim ColDb As Collection = Nothing
        Dim strSql As String
        Dim RetVal As Integer
        Dim ObjItm As Collection

        Dim iPage As Integer
        Dim iCntr As Integer
        Dim iMaxRow As Integer

        ' The shared CDbCtrl is replaced here, and every later handler uses this new instance.
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        ' Rows come back ordered by code, so labels are filled in code order.
        strSql = "SELECT * FROM 出荷先マスタ ORDER BY 出荷先コード"
        ColDb = CDbCtrl.SelectDbByCmdArray(strSql)
        If ColDb Is Nothing Then
            MsgBox("読取エラーが発生しました。", vbCritical, "異常")
            Exit Sub
        End If
        If ColDb.Count = 0 Then
            MsgBox("印刷できるデータが存在しません。", vbExclamation, "警告")
            Me.TextBox1.SelectAll()
            Me.TextBox1.Focus()
            Exit Sub
        End If

        ' gLabelSize is reset so that a value still 0 after the FrmProLb dialog means no layout
        ' was chosen. Value 2 selects TokBar with 15 slots per page, value 3 selects TukBar, and
        ' any other non-zero value selects TukQR; the last two both use 18 slots.
        gLabelSize = 0
        Dim FrmPro As New FrmProLb
        FrmPro.LabelType = 1
        Call FrmPro.ShowDialog()
        FrmPro.Dispose()
        If gLabelSize = 0 Then
            Me.TextBox1.SelectAll()
            Me.TextBox1.Focus()
            Exit Sub
        End If

        ' iCntr is the 1-based slot on the current page, and iPage is the number printed in PAGE.
        iPage = 1
        iCntr = 1
        iMaxRow = 0

        ' Output goes through the AxCrDraw1 control on FrmPro01, which must exist, to the default
        ' printer of a new PrintDocument.
        Dim cntCoDraw As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
        Dim prtDoc As New System.Drawing.Printing.PrintDocument
        Dim targetPrinter As String = prtDoc.PrinterSettings.PrinterName

        Dim CrReport As CoReports.CrForm = Nothing

        Try

            RetVal = cntCoDraw.iPrintStart(0, targetPrinter, "", "CoReports Document")
            ' A non-zero result converts to True and raises an exception, which goes to the Catch
            ' block.
            If RetVal Then Throw New ApplicationException("Print Start Error. (" & RetVal.ToString & ")")

            If gLabelSize = 2 Then
                CrReport = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\TokBar.Crf")
                iMaxRow = 15
            Else
                If gLabelSize = 3 Then
                    CrReport = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\TukBar.Crf")
                Else
                    CrReport = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\TukQR.Crf")
                End If
                iMaxRow = 18
            End If
            CrReport.ClearAllFields()

            For Each ObjItm In ColDb

                With CrReport

                    ' A page is printed only when a row arrives and finds no free slot. With 15
                    ' slots and 16 rows, row 16 sees iCntr=16, so page 1 is printed and cleared,
                    ' and row 16 goes into slot 01 of page 2.
                    If iCntr > iMaxRow Then
                        iPage = iPage + 1
                        iCntr = 1
                        RetVal = .PrintOut()
                        If RetVal <> 0 Then
                            Throw New Exception("Err:PrintOut(" & cntCoDraw.sGetErrMessage(RetVal))
                        End If

                        .ClearAllFields()
                    End If

                    ' Layout 2 also fills DATE, HED01 and MEI02, while the other layouts fill only
                    ' the page number, code and name. MEI04 takes the code as text, except in the
                    ' QR layout, where it becomes the QR data.
                    If gLabelSize = 2 Then
                        .CrObjects("DATE").Text = Format(Date.Now, "yyyy/MM/dd")
                        .CrObjects("PAGE").Text = Format(Integer.Parse(iPage), "###0")
                        .CrObjects("HED01").Text = "出荷先バーコード表"
                        ' Slot field names pad the counter to two digits; for example, iCntr 7
                        ' gives MEI01_07.
                        .CrObjects("MEI01_" + Format(Integer.Parse(iCntr), "00")).Text = ObjItm.Item("出荷先コード")
                        .CrObjects("MEI02_" + Format(Integer.Parse(iCntr), "00")).Text = ObjItm.Item("部署")
                        .CrObjects("MEI03_" + Format(Integer.Parse(iCntr), "00")).Text = ObjItm.Item("出荷先名")
                        .CrObjects("MEI04_" + Format(Integer.Parse(iCntr), "00")).Text = ObjItm.Item("出荷先コード")
                    Else
                        .CrObjects("PAGE").Text = Format(Integer.Parse(iPage), "###0")
                        .CrObjects("MEI01_" + Format(Integer.Parse(iCntr), "00")).Text = ObjItm.Item("出荷先コード")
                        .CrObjects("MEI03_" + Format(Integer.Parse(iCntr), "00")).Text = ObjItm.Item("出荷先名")
                        If gLabelSize = 3 Then
                            .CrObjects("MEI04_" + Format(Integer.Parse(iCntr), "00")).Text = ObjItm.Item("出荷先コード")
                        Else
                            .CrObjects("MEI04_" + Format(Integer.Parse(iCntr), "00")).CrQR.Data = ObjItm.Item("出荷先コード")
                        End If
                    End If

                    iCntr = iCntr + 1
                End With
            Next ObjItm

            ' ColDb held at least one row, so iCntr is at least 2 here and the last page is always
            ' printed. With exactly 15 rows on layout 2, iCntr ends at 16 and page 1 is printed
            ' here, with no blank second page.
            If iCntr <> 1 Then
                RetVal = CrReport.PrintOut()
                If RetVal <> 0 Then
                    Throw New Exception("Err:PrintOut(" + cntCoDraw.sGetErrMessage(RetVal))
                End If
            End If

            ' The job is closed only after every page has been sent, passing FrmPro01 as the
            ' owner.
            RetVal = cntCoDraw.iPrintEnd(0, FrmPro01)
            If RetVal Then Throw New ApplicationException("Print End Error. " & RetVal.ToString & ")")

        Catch

            ' Any failure while starting, opening the layout, printing or ending shows its message
            ' and aborts the job. Focus still returns to TextBox1 after the Try block.
            MsgBox(Err.Description, vbExclamation)
            cntCoDraw.vPrintAbort(0)

        End Try

        Me.TextBox1.SelectAll()
        Me.TextBox1.Focus()

    End Sub

    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the screen in lookup mode: TextBox1 and the picker are usable, save and delete are off,
    ''' and printing is available only in this mode. TableLayoutPanel7 stays disabled until DataRead
    ''' enables it.
    ''' </summary>
    Private Sub DispClear()

        Me.TextBox1.Text = ""
        Me.TextBox2.Text = ""
        Me.TextBox3.Text = ""
        Me.TextBox4.Text = ""
        Me.TextBox5.Text = ""
        Me.TextBox6.Text = ""
        Me.TextBox7.Text = ""
        Me.TextBox8.Text = ""
        Me.TextBox9.Text = ""
        Me.TextBox10.Text = ""
        Me.Label98.Text = ""
        Me.Label99.Text = ""
        Me.TextBox1.ReadOnly = False

        Me.Button1.Enabled = True

        Me.BtnFnc01.Enabled = False
        Me.BtnFnc02.Enabled = False
        Me.BtnFnc06.Enabled = False
        Me.BtnFnc09.Enabled = True

        Me.TableLayoutPanel7.Enabled = False

        Me.TextBox1.Focus()

    End Sub
    ''' <summary>
    ''' Reads the trimmed code and switches to edit mode. With no matching row, Label98 shows today
    ''' as the would-be registration date and BtnFnc06 stays disabled, so the next save inserts.
    ''' With a match, the fields are filled and delete is enabled, so the next save updates.
    ''' </summary>
    Private Sub DataRead()

        Dim strSql As String
        Dim ColDb As Collection

        If chkMaxLength(Me.TextBox1) = False Then
            MsgBox("出荷先CDの文字列長が制限を越えています。", vbExclamation, "警告")
            Me.TextBox1.SelectAll()
            Me.TextBox1.Focus()
            Exit Sub
        End If

        ColDb = Nothing
        strSql = "SELECT * FROM 出荷先マスタ WHERE 出荷先コード = '" + SqlText(Trim(TextBox1.Text)) + "'"
        If ColDb Is Nothing = False Then ColDb = Nothing
        ColDb = CDbCtrl.SelectDbByCmdArray(strSql)
        If ColDb Is Nothing Then
            MsgBox("読取エラーが発生しました。", vbCritical, "異常")
            Exit Sub
        End If

        ' The code is locked so that save and delete act on the same key that was read.
        Me.TextBox1.ReadOnly = True
        Me.Button1.Enabled = False

        Me.BtnFnc01.Enabled = True
        Me.BtnFnc02.Enabled = True
        Me.BtnFnc09.Enabled = False
        Me.TableLayoutPanel7.Enabled = True

        ' A read error exits before this point and leaves the screen in lookup mode.
        If ColDb.Count = 0 Then
            Label98.Text = Format(Date.Now, "yyyy/MM/dd")
            Me.TextBox2.Focus()
            Exit Sub
        End If

        ' Only the first row is used, and Collection indexes start at 1.
        Me.TextBox2.Text = ColDb(1).Item("出荷先名")
        Me.TextBox3.Text = ColDb(1).Item("部署")
        Me.TextBox4.Text = ColDb(1).Item("担当者")
        Me.TextBox5.Text = ColDb(1).Item("郵便番号")
        Me.TextBox6.Text = ColDb(1).Item("住所1")
        Me.TextBox7.Text = ColDb(1).Item("住所2")
        Me.TextBox8.Text = ColDb(1).Item("TEL番号")
        Me.TextBox9.Text = ColDb(1).Item("FAX番号")
        Me.TextBox10.Text = ColDb(1).Item("備考")
        Me.Label98.Text = ColDb(1).Item("登録日付")
        Me.Label99.Text = ColDb(1).Item("更新日時")

        Me.TextBox2.SelectAll()
        Me.TextBox2.Focus()
        Me.BtnFnc06.Enabled = True
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal; for example,
    ''' a'b becomes a''b.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Class
