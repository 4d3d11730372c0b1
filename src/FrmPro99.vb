' Edits the application's system settings, saves them to both the settings table and the
' Zaiko10.Ini file, and runs the stock confirmation and license activation. On Shown, the form
' reads the ini file and the settings row into the controls, and it is called again after each
' save, confirmation or activation so the screen shows the stored values. Most combo boxes map
' their SelectedIndex directly to an integer column or ini value, so item order in the designer
' has to match the stored codes. Two ClassDbCtrl fields are shared: CDbCtrl for reads and deletes,
' and CDbPost for the row-by-row inserts of the stock snapshot.
Imports System.Drawing.Printing
Imports System.Data.SQLite
Imports System.IO                                       'ファイル入出力

Public Class FrmPro99

    ''' <summary>
    ''' Database helper used for queries, the settings UPDATE and the snapshot DELETE; ZaiDateChk
    ''' replaces it with a new instance each time it runs.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing

    ''' <summary>
    ''' Second database helper, used to count old snapshot rows and to run each snapshot INSERT.
    ''' </summary>
    Dim CDbPost As ClassDbCtrl = Nothing

    '******************************************************************************
    '   【機能】   フォームロード
    '   【備考】   なし
    '******************************************************************************
    Private Sub FrmPro99_Load(sender As Object, e As EventArgs) Handles Me.Load

        'DBコントロールオブジェクト生成
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' Any previous instance is dropped first, so each load starts with fresh helpers.
        CDbCtrl = New ClassDbCtrl()

        'DBコントロールオブジェクト生成
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl()

    End Sub

    '******************************************************************************
    '   【機能】   フォーム初期表示終了
    '   【備考】   なし
    '******************************************************************************
    Private Sub FrmPro99_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        'ini取込処理
        If getIniFileData() = False Then
            ' Shown cannot continue without ini values such as terminal number and label settings,
            ' so a read failure ends the whole application rather than only this form.
            Application.Exit()
            Exit Sub
        End If

        Dim SysData As Collection = Nothing
        ' SysData is a Collection of rows; only the first row, SysData(1), is read below.
        If getSysDataInfo(SysData) = False Then
            Application.Exit()
            Exit Sub
        End If

        ' gMaxSize holds the MaxSize ini value, which BtnFnc01 writes as "1" or "0".
        If gMaxSize = 1 Then
            CheckBox1.Checked = True
            Me.WindowState = FormWindowState.Maximized
        Else
            CheckBox1.Checked = False
        End If

        ' The list is rebuilt on every Shown call, so repeated calls after saving do not duplicate
        ' printers. The leading empty item allows no label printer to be chosen.
        ComboBox18.Items.Clear()
        ComboBox18.Items.Add("")
        For i As Integer = 0 To PrinterSettings.InstalledPrinters.Count - 1
            ComboBox18.Items.Add(PrinterSettings.InstalledPrinters(i))
        Next

        ' The system name is copied from the main form's label, not read here from the ini NAME
        ' key.
        TextBox1.Text = FrmPro01.Label1.Text
        TextBox2.Text = gTerminalNo.ToString()
        ' The default location is read straight from the ini file, and BtnFnc01 writes it back to
        ' the same section and key.
        TextBox3.Text = MdlCommon.getIniFileString(MdlCommon.strAppRunPathName & "\Zaiko10.Ini", "SYSTEM", "DEF-LOC")

        ' Each index is taken from a settings column, and BtnFnc01 writes the same column from the
        ' same combo. Loading and saving stay symmetric only while the combo items keep their
        ' order.
        ComboBox1.SelectedIndex = SysData(1).Item("在庫数扱い")
        ComboBox2.SelectedIndex = SysData(1).Item("在庫単価扱い")
        ComboBox3.SelectedIndex = SysData(1).Item("ロット区分")                  '棚番区分は、ａ１０とは反対
        ComboBox4.SelectedIndex = SysData(1).Item("ログイン入力扱い")
        ComboBox5.SelectedIndex = SysData(1).Item("担当者入力扱い")
        ComboBox6.SelectedIndex = SysData(1).Item("仕入先入力扱い")
        ComboBox7.SelectedIndex = SysData(1).Item("受入単価入力扱い")
        ComboBox8.SelectedIndex = SysData(1).Item("ロット入力扱い")
        ComboBox9.SelectedIndex = SysData(1).Item("出荷先入力扱い")
        ComboBox10.SelectedIndex = SysData(1).Item("払出単価入力扱い")
        ComboBox11.SelectedIndex = SysData(1).Item("入庫理由入力扱い")
        ComboBox12.SelectedIndex = SysData(1).Item("出庫理由入力扱い")
        ' ComboBox13 to ComboBox17 are set from the global label values read from the ini. Setting
        ' ComboBox13 raises its SelectedIndexChanged handler, which enables or disables the four
        ' count boxes.
        ComboBox13.SelectedIndex = gLabelSelect
        ComboBox14.SelectedIndex = gNyuLabelSuu
        ComboBox15.SelectedIndex = gSyuLabelSuu
        ComboBox16.SelectedIndex = gNykLabelSuu
        ComboBox17.SelectedIndex = gSykLabelSuu
        ' Setting Text rather than SelectedIndex lets a stored printer name show even if that
        ' printer is no longer installed.
        ComboBox18.Text = MdlCommon.getIniFileString(MdlCommon.strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")
        ComboBox19.SelectedIndex = gBhtMode
        ' The ini stores the port as a number starting at 1 and the combo is zero-based. For
        ' example, BHT-PORT 3 selects index 2, and BtnFnc01 adds 1 back when saving.
        ComboBox20.SelectedIndex = gBhtPort - 1
        ComboBox21.SelectedIndex = SysData(1).Item("棚番区分")
        Label98.Text = SysData(1).Item("登録日付")
        Label99.Text = SysData(1).Item("更新日時")
        ' Fills Label00 with the date of the last stock confirmation; the Boolean it returns is
        ' not used here.
        Call ZaiDateChk()

        'DEMO版の時の制御
        If gDemoMode = 0 Then
            ' With gDemoMode 0 the system name is locked and the license button is live. With any
            ' other value the name is editable, and BtnFnc01 saves it to the ini only when
            ' gDemoMode is 1.
            TextBox1.Enabled = False
            BtnFnc09.Enabled = True
            BtnFnc09.Text = "ﾗｲｾﾝｽ認証"
            TextBox2.SelectAll()
            TextBox2.Focus()
        Else
            TextBox1.Enabled = True
            BtnFnc09.Enabled = False
            BtnFnc09.Text = ""
            TextBox1.SelectAll()
            TextBox1.Focus()
        End If

    End Sub

    '******************************************************************************
    '   【機能】   フォームクロ－ズ
    '   【備考】   なし
    '******************************************************************************
    Private Sub FrmPro99_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Only the references are cleared; nothing here closes or disposes the helpers.
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If

        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If

    End Sub

    '******************************************************************************
    '   【機能】   キー押下
    '   【備考】   なし
    '******************************************************************************
    Private Sub FrmPro99_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Shift alone reverses the Enter movement; Ctrl or Alt combinations still move forward
        ' because only an exact Shift match turns NextCtl off.
        Dim NextCtl As Boolean = Not (e.Modifiers = Keys.Shift)
        Select Case e.KeyCode
            Case Keys.Return
                'フォーム標準機能＝〔Enter〕でタブ移動（※逆方向はShift+Enter）
                Me.SelectNextControl(Me.ActiveControl, NextCtl, True, True, True)
            Case Else
        End Select
    End Sub

    '******************************************************************************
    '   機能：テキストボックス入力制限（端末No）
    '   引数：
    '******************************************************************************
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress

        ' VB's And binds tighter than Or, so this rejects characters from space up to just before
        ' '-', anything above '9', and '/'. Digits, '-', '.' and control keys such as Backspace
        ' (below space) get through. For example, 'A' beeps and is dropped, while '5' and
        ' Backspace are accepted. Range and integer checks happen later in BtnFnc01.
        If e.KeyChar >= " "c And e.KeyChar < "-"c Or e.KeyChar > "9"c Or e.KeyChar = "/"c Then
            Beep()
            e.Handled = True
        End If

    End Sub

    '******************************************************************************
    '   機能：ラベル書式の変更
    '   引数：
    '******************************************************************************
    Private Sub ComboBox13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox13.SelectedIndexChanged

        'ラベル枚数
        If ComboBox13.SelectedIndex = 0 Then
            ' Index 0 of the label format means no label layout, so the per-operation label counts
            ' are greyed out. Their values are still written to the ini on save.
            ComboBox14.Enabled = False
            ComboBox15.Enabled = False
            ComboBox16.Enabled = False
            ComboBox17.Enabled = False
        Else
            ComboBox14.Enabled = True
            ComboBox15.Enabled = True
            ComboBox16.Enabled = True
            ComboBox17.Enabled = True
        End If

    End Sub

    '******************************************************************************
    '   機能：BHT使用チェック
    '   引数：
    '******************************************************************************
    Private Sub ComboBox17_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox19.SelectedIndexChanged

        ' Handles ComboBox19, not ComboBox17: BHT mode 0 disables the port selector, whose index
        ' is still saved.
        If ComboBox19.SelectedIndex = 0 Then
            ComboBox20.Enabled = False
        Else
            ComboBox20.Enabled = True
        End If
    End Sub

    '******************************************************************************
    '   機能：デフォルトロケーション検索
    '   引数：
    '******************************************************************************
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim FrmWin33 As New FrmWin33
        FrmWin33.ShowDialog()
        ' An empty LocCode means the lookup closed without a choice, so the typed location is
        ' kept.
        If FrmWin33.LocCode <> "" Then
            TextBox3.Text = FrmWin33.LocCode
        End If
        FrmWin33.Dispose()
        TextBox3.Focus()

    End Sub

    '******************************************************************************
    '   機能：ラベルサンプル書式表示
    '   引数：
    '******************************************************************************
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' Label format indexes 2 to 8 each open a sample image with its associated program.
            ' Indexes 0 and 1 have no sample and do nothing.
            Select Case ComboBox13.SelectedIndex
                Case 2
                    Process.Start(strAppRunPathName & "\" & "Image\1-60x40.JPG")
                Case 3
                    Process.Start(strAppRunPathName & "\" & "Image\2-55x15.JPG")
                Case 4
                    Process.Start(strAppRunPathName & "\" & "Image\2-60x40.JPG")
                Case 5
                    Process.Start(strAppRunPathName & "\" & "Image\2-60x30.JPG")
                Case 6
                    Process.Start(strAppRunPathName & "\" & "Image\2-70x25.JPG")
                Case 7
                    Process.Start(strAppRunPathName & "\" & "Image\2-70x30.JPG")
                Case 8
                    Process.Start(strAppRunPathName & "\" & "Image\1-70x25.JPG")
            End Select

        Catch
            ' Any exception from Process.Start, including a missing image or no associated viewer,
            ' is reported as file not found.
            MsgBox("ファイルが見つかりません。", MsgBoxStyle.Critical, "異常")
            Exit Sub

        End Try
    End Sub

    '******************************************************************************
    '   機能：登録
    '   引数：
    '******************************************************************************
    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click

        Dim SQLStr As String
        Dim strBuf As String
        Dim ret As Integer
        Dim ColData As Collection = Nothing

        ' Checks run in a fixed order and each failure puts focus back in the offending box, so
        ' the user fixes one field at a time before the confirmation prompt.
        If MdlCommon.chkMaxLength(TextBox1) = False Then
            MsgBox("システム名の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If
        If MdlCommon.chkMaxLength(TextBox2) = False Then
            MsgBox("端末No.の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        ' Trim makes a box of only spaces count as empty.
        If Trim(TextBox2.Text) = "" Then
            MsgBox("端末No.が未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.Focus()
            Exit Sub
        End If
        ' TryParse is done before the range check so Integer.Parse on the next line cannot throw;
        ' a value such as "1.5" or "-" stops here.
        If Integer.TryParse(Trim(TextBox2.Text), ret) = False Then
            MsgBox("端末No.の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If
        ' Terminal numbers must be 1 to 999, for example "0" and "1000" are both rejected.
        If Integer.Parse(Trim(TextBox2.Text)) < 1 Or Integer.Parse(Trim(TextBox2.Text)) > 999 Then
            MsgBox("端末No.の値が不正です。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        If Trim(TextBox3.Text) <> "" Then
            ' Single quotes in the code are doubled before it goes into the SQL literal, so a code
            ' such as A'1 is searched as 'A''1'. A blank location skips the master check and is
            ' saved as empty.
            strBuf = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE 棚番コード = '" & Replace(Trim(TextBox3.Text), "'", "''") & "'"
            If ColData IsNot Nothing Then
                ColData = Nothing
            End If
            ColData = CDbCtrl.SelectDbByCmdArray(strBuf)
            ' No matching row in the location master blocks the save.
            If ColData.Count = 0 Then
                MsgBox("棚番CDはマスタに未登録です。", MsgBoxStyle.Exclamation, "警告")
                TextBox3.SelectAll()
                TextBox3.Focus()
                Exit Sub
            End If
        End If

        ' Nothing has been written yet, so answering No leaves both the settings table and the ini
        ' untouched.
        If MsgBox("設定内容を登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        '設定データ更新
        SQLStr = "UPDATE 設定データ SET " _
                & "在庫数扱い = " & ComboBox1.SelectedIndex.ToString() & "" _
                & ",在庫単価扱い = " & ComboBox2.SelectedIndex.ToString() & "" _
                & ",棚番区分 = " & ComboBox21.SelectedIndex.ToString() & "" _
                & ",ロット区分 = " & ComboBox3.SelectedIndex.ToString() & "" _
                & ",ロット入力扱い = " & ComboBox8.SelectedIndex.ToString() & "" _
                & ",担当者入力扱い = " & ComboBox5.SelectedIndex.ToString() & "" _
                & ",仕入先入力扱い = " & ComboBox6.SelectedIndex.ToString() & "" _
                & ",受入単価入力扱い = " & ComboBox7.SelectedIndex.ToString() & "" _
                & ",出荷先入力扱い = " & ComboBox9.SelectedIndex.ToString() & "" _
                & ",払出単価入力扱い = " & ComboBox10.SelectedIndex.ToString() & "" _
                & ",ログイン入力扱い = " & ComboBox4.SelectedIndex.ToString() & "" _
                & ",入庫理由入力扱い = " & ComboBox11.SelectedIndex.ToString() & "" _
                & ",出庫理由入力扱い = " & ComboBox12.SelectedIndex.ToString() & "" _
                & ",更新日付 = '" & Format(Date.Now, "yyyy/MM/dd") & "'" _
                & ",更新時刻 = '" & Format(Date.Now, "HH:mm:ss") & "'" _
                & ",更新日時 = '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "'" _
                & " WHERE システムキー = 0"
        ' The UPDATE targets the single settings row with システムキー 0. A negative return means
        ' failure, and the ini is then left unchanged.
        ret = CDbCtrl.QueryDbByCmdExecute(SQLStr)
        If ret < 0 Then
            MsgBox("設定データ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If


        'ini書込処理
        If gDemoMode = 1 Then
            ' The system name is saved only when gDemoMode is 1, matching the branch in Shown that
            ' makes TextBox1 editable.
            MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "SYSTEM", "NAME", (Trim(TextBox1.Text)))
        End If
        ' Trimmed text is stored, so the terminal number and location are re-read without
        ' surrounding spaces.
        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "SYSTEM", "TERMINAL", (Trim(TextBox2.Text)))
        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "SYSTEM", "DEF-LOC", (Trim(TextBox3.Text)))

        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "BHT", "BHT-MODE", (ComboBox19.SelectedIndex.ToString()))
        ' Saves the zero-based port index plus 1, the reverse of the minus 1 applied in Shown.
        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "BHT", "BHT-PORT", (ComboBox20.SelectedIndex + 1).ToString())
        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "SELECT", (ComboBox13.SelectedIndex.ToString()))
        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "NYU-SUU", (ComboBox14.SelectedIndex.ToString()))
        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "SYU-SUU", (ComboBox15.SelectedIndex.ToString()))
        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "NYK-SUU", (ComboBox16.SelectedIndex.ToString()))
        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "SYK-SUU", (ComboBox17.SelectedIndex.ToString()))
        MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER", ComboBox18.Text)

        ' MaxSize is stored as "1" or "0" and drives the checkbox and maximised window on the next
        ' Shown.
        If CheckBox1.Checked = True Then
            MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "SYSTEM", "MaxSize", "1")
        Else
            MdlCommon.putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "SYSTEM", "MaxSize", "0")
        End If

        ' Re-running Shown reloads the ini and settings row, so the screen and the update
        ' timestamp label show what was just saved.
        Call FrmPro99_Shown(sender, e)

    End Sub

    '******************************************************************************
    '   機能：Excel Csv 設定
    '   引数：
    '******************************************************************************
    Private Sub BtnFnc06_Click(sender As Object, e As EventArgs) Handles BtnFnc06.Click

        Dim FrmSub99 As New FrmSub99
        FrmSub99.ShowDialog()
        FrmSub99.Dispose()

    End Sub

    '******************************************************************************
    '   機能：在庫確定
    '   引数：
    '******************************************************************************
    Private Sub BtnFnc07_Click(sender As Object, e As EventArgs) Handles BtnFnc07.Click

        Dim ColData As Collection = Nothing

        Dim SQLStr As String
        Dim ret As Integer

        Dim FrmWin08 As New FrmWin08
        ' DispMode 9 and RunMode False are set before showing; the dialog is expected to set
        ' RunMode True only when the user chooses to go ahead.
        FrmWin08.DispMode = 9
        FrmWin08.RunMode = False
        FrmWin08.LocCode = ""
        FrmWin08.ShowDialog()

        ' Leaving RunMode False cancels the confirmation before any database work.
        If FrmWin08.RunMode = False Then
            Exit Sub
        End If
        FrmWin08.Dispose()

        'RunMode=True
        Dim CDbCtrl As ClassDbCtrl = Nothing
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' This local CDbCtrl shadows the form field for the rest of the method, so the queries and
        ' DELETE below go through a new helper.
        CDbCtrl = New ClassDbCtrl()

        'DBコントロールオブジェクト生成
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        ' The shared CDbPost field is replaced with a new instance before the inserts.
        CDbPost = New ClassDbCtrl()

        Dim strBuf As String = ""
        ' Snapshot rows are those with 処理モード 99. Whether any exist only changes the note added to
        ' the confirmation message.
        SQLStr = "SELECT MAX(実績日付) 実績日付 FROM 実績データ WHERE 処理モード = 99 GROUP BY 実績日付 ORDER BY 実績日付"
        If ColData IsNot Nothing Then
            ColData = Nothing
        End If
        ColData = CDbCtrl.SelectDbByCmdArray(SQLStr)
        ' No rows means no earlier confirmation. Otherwise the message explains that dated stock
        ' reports count forward from this confirmation date.
        If ColData.Count = 0 Then
            strBuf = vbCrLf & vbCrLf & "※過去に在庫確定は行われていません。"
        Else
            strBuf = vbCrLf & vbCrLf & "※在庫一覧表で期日指定を行うと" & vbCrLf & vbCrLf & "この在庫確定日から在庫数を計算します。"
        End If

        If MsgBox(MdlCommon.gInvDate & "時点での在庫を確定します。" & vbCrLf & vbCrLf & "よろしいですか？" & strBuf, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        ' Current stock per item comes from View在庫数. Each row becomes one snapshot record, and an
        ' empty result still deletes the old snapshot.
        SQLStr = "SELECT 物品コード, 在庫数 FROM View在庫数 ORDER BY 物品コード"
        If ColData IsNot Nothing Then
            ColData = Nothing
        End If
        ColData = CDbCtrl.SelectDbByCmdArray(SQLStr)

        ' The demo limit is checked before anything is deleted, counting the rows the new snapshot
        ' adds less the mode-99 rows it replaces.
        Dim OldData As Collection = CDbPost.SelectDbByCmdArray("SELECT COUNT(*) CNT FROM 実績データ WHERE 処理モード = 99")
        ' The demo limit is checked on the net growth of 実績データ. For example, 120 items replacing
        ' 100 old snapshot rows checks an increase of 20. A False result stops before anything is
        ' deleted.
        If ColData.Count <> 0 AndAlso MdlCommon.CheckDemoLimit("実績データ", ColData.Count - CInt(OldData(1).Item("CNT"))) = False Then
            Exit Sub
        End If

        ' The old snapshot is removed as a whole, so only one set of mode-99 rows, all dated
        ' gInvDate, is kept after a run.
        SQLStr = "DELETE FROM 実績データ WHERE 処理モード = 99"
        ret = CDbCtrl.QueryDbByCmdExecute(SQLStr)
        If ret < 0 Then
            MsgBox("期日在庫データ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        If ColData.Count <> 0 Then

            ' ResultCount numbers the inserted rows 1, 2, 3 and is stored as 実績順序.
            Dim ResultCount As Integer = 0

            For Each RowData As Collection In ColData
                ResultCount = ResultCount + 1
                ' Each snapshot row is dated gInvDate with mode 99. The item's stock figure goes
                ' into the 入庫数 column, and all other amounts and counts are zero. The item code
                ' has quotes doubled, while 在庫数 is inserted unquoted as a number.
                SQLStr = "INSERT INTO 実績データ (" _
                    & "実績日付" _
                    & ", 実績時刻" _
                    & ", 実績日時" _
                    & ", 実績順序" _
                    & ", 端末番号" _
                    & ", 処理日付" _
                    & ", 処理モード" _
                    & ", 物品コード" _
                    & ", 棚番コード" _
                    & ", ロット番号" _
                    & ", 担当者コード" _
                    & ", 仕入先コード" _
                    & ", 出荷先コード" _
                    & ", 受入単価" _
                    & ", 払出単価" _
                    & ", 入庫数" _
                    & ", 出庫数" _
                    & ", 返却数" _
                    & ", 入庫回数" _
                    & ", 出庫回数" _
                    & ", 返却回数" _
                    & ", 出庫理由" _
                    & ", 発注番号" _
                    & ", 出荷番号" _
                    & ", 備考" _
                    & ") VALUES( " _
                    & "'" & gInvDate & "'" _
                    & ",'" & Format(DateTime.Now, "HH:mm:ss") & "'" _
                    & ",'" & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "'" _
                    & ", " & ResultCount.ToString() _
                    & ", " & gTerminalNo.ToString() _
                    & ",'" & Format(DateTime.Now, "yyyy/MM/dd") & "'" _
                    & ", 99" _
                    & ",'" & Replace(RowData("物品コード") & "", "'", "''") & "'" _
                    & ",''" _
                    & ",''" _
                    & ",''" _
                    & ",''" _
                    & ",''" _
                    & ", 0" _
                    & ", 0" _
                    & ", " & RowData("在庫数") & "" _
                    & ", 0" _
                    & ", 0" _
                    & ", 0" _
                    & ", 0" _
                    & ", 0" _
                    & ",''" _
                    & ",''" _
                    & ",''" _
                    & ",'期日在庫データ'" _
                    & " )"
                ' An insert failure stops the loop at once, and rows inserted before it stay in
                ' the table.
                ret = CDbPost.QueryDbByCmdExecute(SQLStr)
                If ret < 0 Then
                    MsgBox("期日在庫データ作成でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Exit Sub
                End If
            Next
        End If

        MsgBox("在庫確定が完了しました。", MsgBoxStyle.Information, "確認")
        ' Shown is re-run so ZaiDateChk refreshes Label00 with the new confirmation date.
        Call FrmPro99_Shown(sender, e)

    End Sub

    '******************************************************************************
    '   機能：ライセンス認証
    '   引数：
    '******************************************************************************
    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click

        Dim yyyymmdd As String
        Dim LicenseKey As String
        Dim buf As String

        ' The date is formatted as fixed-width yyyy/MM/dd, so the plain string comparisons below
        ' order dates correctly.
        yyyymmdd = Format(Date.Now(), "yyyy/MM/dd")
        LicenseKey = InputBox("【棚番１０ 在庫管理】" & vbCrLf & vbCrLf _
                              & "ライセンスキーを入力して下さい。" & vbCrLf & vbCrLf _
                              & "お問い合わせURL： http://www.vendor.example/", "ライセンス認証")
        ' Cancelling the InputBox returns an empty string, which is treated the same as a blank
        ' entry.
        If Trim(LicenseKey) = "" Then Exit Sub
        ' Three consecutive date ranges each accept two keys, and the current date picks the pair.
        ' A key not in that pair is rejected before any file is written.
        If yyyymmdd <= "2011/12/31" Then
            If Trim(LicenseKey) <> _
                  "1650-9602" And _
                  Trim(LicenseKey) <> _
                  "5144-3070" Then
                MsgBox("ライセンスキーに誤りがあります。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        ElseIf yyyymmdd >= "2012/01/01" And yyyymmdd <= "2012/12/31" Then
            If Trim(LicenseKey) <> _
                  "9421-6390" And _
                  Trim(LicenseKey) <> _
                  "1662-8416" Then
                MsgBox("ライセンスキーに誤りがあります。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        ElseIf yyyymmdd >= "2013/01/01" Then
            If Trim(LicenseKey) <> _
                  "5782-6530" And _
                  Trim(LicenseKey) <> _
                  "6940-6923" Then
                MsgBox("ライセンスキーに誤りがあります。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        End If

        ' Creates or overwrites Zaiko10.Con in the application folder as an empty Shift-JIS file.
        ' The key is validated above, and nothing about it is written here.
        Dim FileCon As New StreamWriter(strAppRunPathName & "\Zaiko10.Con", False, System.Text.Encoding.GetEncoding("Shift-JIS"))
        buf = ""
        FileCon.Write(buf)
        FileCon.Close()

        MsgBox("ライセンスキーを認証しました。", MsgBoxStyle.Information, "確認")

        ' Shown is re-run to reload settings after activation and re-apply the gDemoMode control
        ' layout.
        Call FrmPro99_Shown(sender, e)

    End Sub

    '******************************************************************************
    '   機能：閉じる
    '   引数：
    '******************************************************************************
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click

        Me.Close()

    End Sub

    '******************************************************************************
    '   機能：在庫確定日の取り出し
    '   引数：
    '******************************************************************************
    Private Function ZaiDateChk() As Boolean

        Dim ColData As Collection = Nothing
        Dim strBuf As String

        ' Each call replaces the shared CDbCtrl field with a new helper.
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()

        ' MAX combined with GROUP BY 実績日付 returns one row per distinct snapshot date in ascending
        ' order. Because the confirmation run keeps only rows dated gInvDate, this normally yields
        ' a single row.
        strBuf = "SELECT MAX(実績日付) 実績日付 FROM 実績データ WHERE 処理モード = 99 GROUP BY 実績日付 ORDER BY 実績日付"
        If ColData IsNot Nothing Then
            ColData = Nothing
        End If
        ColData = CDbCtrl.SelectDbByCmdArray(strBuf)

        If ColData.Count = 0 Then
            Label00.Text = ""
        Else
            ' The first row's date is shown; with no snapshot rows the label is cleared instead.
            Label00.Text = ColData(1).Item("実績日付")
        End If

        Return False

    End Function

End Class
