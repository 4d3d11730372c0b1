''' <summary>
''' A login dialog that checks an operator code and password against 担当者マスタ. In login mode it also
''' unlocks FrmPro01's menu buttons according to that operator's permission flags. gLoginOnOff picks
''' the mode: when it is 1, Load disables every permission-controlled FrmPro01 button and a
''' successful check turns on only the groups whose 有効 flags are 1. Otherwise the code box is fixed
''' to "99999" and only a password is typed. A successful check writes code, date and time to the
''' LOGIN section of Zaiko10.Ini, sets Status and closes the form. Double-clicking Label1 asks for a
''' key that runs one of several schema-change routines, each with its own ClassDbCtrl.
''' </summary>
Public Class FrmProPs
    ''' <summary>
    ''' Database helper used by the login check; it is created in Load and dropped in FormClosing,
    ''' so BtnFnc01 depends on Load having run first.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Set True only on the successful path of BtnFnc01; the cancel button resets it to False, and
    ''' closing the window any other way leaves the default False.
    ''' </summary>
    Public Status As Boolean = False

    Private Sub FrmProPs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        If gLoginOnOff = 1 Then
            ' In login mode every permission-controlled menu button starts disabled, so a failed
            ' or cancelled login leaves the menu locked; BtnFnc01 re-enables them group by group
            ' from the 有効1 to 有効9 flags.
            FrmPro01.BtnPro02.Enabled = False
            FrmPro01.BtnPro03.Enabled = False
            FrmPro01.BtnPro10.Enabled = False
            FrmPro01.BtnPro05.Enabled = False
            FrmPro01.BtnPro06.Enabled = False
            FrmPro01.BtnPro07.Enabled = False
            FrmPro01.BtnPro08.Enabled = False
            FrmPro01.BtnPro09.Enabled = False
            '
            FrmPro01.BtnPro04.Enabled = False
            FrmPro01.BtnPro21.Enabled = False
            FrmPro01.BtnPro22.Enabled = False
            FrmPro01.BtnPro23.Enabled = False
            FrmPro01.BtnPro24.Enabled = False
            FrmPro01.BtnPro25.Enabled = False
            FrmPro01.BtnPro26.Enabled = False
            FrmPro01.BtnPro27.Enabled = False
            FrmPro01.BtnPro29.Enabled = False
            '
            FrmPro01.BtnPro31.Enabled = False
            FrmPro01.BtnPro32.Enabled = False
            FrmPro01.BtnPro33.Enabled = False
            FrmPro01.BtnPro34.Enabled = False
            FrmPro01.BtnPro35.Enabled = False
            FrmPro01.BtnPro36.Enabled = False
            '
            FrmPro01.BtnPro93.Enabled = False
            FrmPro01.BtnPro95.Enabled = False
            FrmPro01.BtnPro96.Enabled = False
            FrmPro01.BtnPro97.Enabled = False
            FrmPro01.BtnPro98.Enabled = False
            FrmPro01.BtnPro99.Enabled = False
        Else
            ' Without login mode the operator code can be neither typed nor picked; Shown fills it
            ' with "99999", so only the password is entered.
            TextBox1.ReadOnly = True
            Button1.Enabled = False
        End If
        '
        'データベース操作クラスをインスタンス化
        If CDbCtrl IsNot Nothing Then
            ' Drops any earlier helper before creating a fresh one, so each load of the form works
            ' with its own instance.
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
    End Sub

    Private Sub FrmProPs_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        '
        If gLoginOnOff = 1 Then
            ' Prefills the last code that BtnFnc01 wrote to the INI, so a returning operator
            ' normally only needs to type the password.
            TextBox1.Text = getIniFileString((strAppRunPathName & "\Zaiko10.Ini"), "LOGIN", "USER")
            TextBox2.Text = ""
            '管理者ならば全選択
            If Trim(TextBox1.Text) = "99999" Then
                TextBox1.SelectAll()
                TextBox1.Focus()
                Exit Sub
            End If
            TextBox2.Focus()
        Else
            TextBox1.Text = "99999"
            TextBox2.Text = ""
            TextBox2.Focus()
        End If
    End Sub

    Private Sub FrmProPs_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '
        If CDbCtrl IsNot Nothing Then
            ' Clears the reference taken in Load when the form closes, whether by login, cancel or
            ' the window's close box.
            CDbCtrl = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Makes Enter act like Tab: SelectNextControl moves through tab stops including nested
    ''' controls and wraps from the last control back to the first.
    ''' </summary>
    Private Sub FrmProPs_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '
        Dim isForward As Boolean = True
        '
        If e.Modifiers = Keys.Shift Then
            isForward = False
        End If
        '
        Select Case e.KeyCode
            Case Keys.Enter
                SelectNextControl(ActiveControl, isForward, True, True, True)
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '担当者選択画面----------------------------------------------------------------------------
        Dim frmSelect As New FrmWin34
        ' Opens the operator picker modally; an empty SyaCode leaves the code box and focus
        ' unchanged.
        frmSelect.ShowDialog()
        '
        If frmSelect.SyaCode <> "" Then
            TextBox1.Text = frmSelect.SyaCode
            TextBox2.Focus()
        End If
        ' The picker is disposed only after SyaCode has been read, because a form shown with
        ' ShowDialog is not disposed by closing it.
        frmSelect.Dispose()
    End Sub

    Private Sub BtnFnc01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click
        Dim SQL As String
        Dim DataList As Collection
        '
        '入力チェック
        If chkMaxLength(TextBox1) = False Then
            MsgBox("担当者CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If
        If chkMaxLength(TextBox2) = False Then
            MsgBox("パスワードの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If
        ' Trim makes a code of only spaces count as empty.
        If Trim(TextBox1.Text) = "" Then
            MsgBox("担当者CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.Focus()
            Exit Sub
        End If
        If Trim(TextBox2.Text) = "" Then
            MsgBox("パスワードが未入力です。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.Focus()
            Exit Sub
        End If
        '
        DataList = Nothing
        ' The trimmed code has each single quote doubled, so O'B becomes 'O''B' inside the SQL
        ' literal.
        SQL = "SELECT * FROM 担当者マスタ WHERE 担当者コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
        If DataList IsNot Nothing Then DataList = Nothing
        DataList = CDbCtrl.SelectDbByCmdArray(SQL)
        ' Nothing from SelectDbByCmdArray is treated as a read error, kept apart from an empty
        ' collection, which means the code is not registered.
        If DataList Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        If DataList.Count = 0 Then
            MsgBox("指定された担当者コードは未登録です。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        Else
            ' The Collection is 1-based, so DataList(1) is the first matching row and any further
            ' rows are ignored; the trimmed password must equal the stored value.
            If Trim(TextBox2.Text) <> DataList(1).Item("担当者パスワード") Then
                MsgBox("指定された担当者コードのパスワードと一致しません。", MsgBoxStyle.Exclamation, "警告")
                TextBox2.SelectAll()
                TextBox2.Focus()
                Exit Sub
            End If
            ' In login mode the code is kept in strLoginSyaCD and each flag equal to 1 enables its
            ' group. For example, 有効7 = 1 turns on BtnPro09, 21, 22, 23, 26, 27 and 29, while
            ' BtnPro24 and 25 come with 有効6. Integer.Parse throws on a value that is not an
            ' integer string, which ends the handler before the INI write and Close.
            If gLoginOnOff = 1 Then
                strLoginSyaCD = Trim(TextBox1.Text)
                If Integer.Parse(DataList(1).Item("有効1")) = 1 Then
                    FrmPro01.BtnPro02.Enabled = True
                    FrmPro01.BtnPro10.Enabled = True
                End If
                If Integer.Parse(DataList(1).Item("有効2")) = 1 Then
                    FrmPro01.BtnPro04.Enabled = True
                End If
                If Integer.Parse(DataList(1).Item("有効3")) = 1 Then
                    FrmPro01.BtnPro03.Enabled = True
                End If
                If Integer.Parse(DataList(1).Item("有効4")) = 1 Then
                    FrmPro01.BtnPro05.Enabled = True
                    FrmPro01.BtnPro06.Enabled = True
                End If
                If Integer.Parse(DataList(1).Item("有効5")) = 1 Then
                    FrmPro01.BtnPro07.Enabled = True
                End If
                If Integer.Parse(DataList(1).Item("有効6")) = 1 Then
                    FrmPro01.BtnPro08.Enabled = True
                    FrmPro01.BtnPro24.Enabled = True
                    FrmPro01.BtnPro25.Enabled = True
                End If
                If Integer.Parse(DataList(1).Item("有効7")) = 1 Then
                    FrmPro01.BtnPro09.Enabled = True
                    FrmPro01.BtnPro21.Enabled = True
                    FrmPro01.BtnPro22.Enabled = True
                    FrmPro01.BtnPro23.Enabled = True
                    FrmPro01.BtnPro26.Enabled = True
                    FrmPro01.BtnPro27.Enabled = True
                    FrmPro01.BtnPro29.Enabled = True
                End If
                If Integer.Parse(DataList(1).Item("有効8")) = 1 Then
                    FrmPro01.BtnPro31.Enabled = True
                    FrmPro01.BtnPro32.Enabled = True
                    FrmPro01.BtnPro33.Enabled = True
                    FrmPro01.BtnPro34.Enabled = True
                    FrmPro01.BtnPro35.Enabled = True
                    FrmPro01.BtnPro36.Enabled = True
                End If
                If Integer.Parse(DataList(1).Item("有効9")) = 1 Then
                    FrmPro01.BtnPro93.Enabled = True
                    FrmPro01.BtnPro95.Enabled = True
                    FrmPro01.BtnPro96.Enabled = True
                    FrmPro01.BtnPro97.Enabled = True
                    FrmPro01.BtnPro98.Enabled = True
                    FrmPro01.BtnPro99.Enabled = True
                End If
            Else
                ' Outside login mode no operator code is kept for the rest of the program.
                strLoginSyaCD = ""
            End If
        End If
        '
        '担当者コード・実行日付・実行時刻をINIファイルに書込み
        putIniFileString((strAppRunPathName & "\Zaiko10.Ini"), "LOGIN", "USER", Trim(TextBox1.Text))
        putIniFileString((strAppRunPathName & "\Zaiko10.Ini"), "LOGIN", "DATE", Format(Date.Now, "yyyy/MM/dd"))
        putIniFileString((strAppRunPathName & "\Zaiko10.Ini"), "LOGIN", "TIME", Format(Date.Now, "HH:mm:ss"))
        ' Status becomes True only after the three INI writes; Close then raises FormClosing,
        ' which releases the helper.
        Status = True
        Call Me.Close()
    End Sub

    Private Sub BtnFnc04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc04.Click
        '
        Status = False
        Call Me.Close()
    End Sub

    Private Sub Label1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        '
        Dim Result As String
        ' Any text that matches none of the listed keys, a cancelled prompt included, shows the
        ' failure message and runs nothing.
        Result = InputBox("隠しコマンドを実行します" & vbCrLf & vbCrLf & "キーを入力して下さい", "実行認証")
        '
        Select Case Result
            ' Each key runs exactly one routine, and routines are not chained, so dependent keys
            ' must be entered in order. For example, Run20110906 fills the columns that
            ' Run20110905 adds.
            Case "20110905"
                Call Run20110905()
            Case "20110906"
                Call Run20110906()
            Case "20110916"
                Call Run20110916()
            Case "20120727"
                Call Run20120727()
            Case "20120910"
                Call Run20120910()
            Case "20120927"
                Call Run20120927()
            Case "20140722"
                Call Run20140722()
            Case "20140728"
                Call Run20140728()
            Case "20160804"
                Call Run20160804()
            Case "20161003"
                Call Run20161003()
            Case Else
                MsgBox("実行認証に失敗しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
        End Select
        '
        MsgBox("隠しコマンドを実行完了。", MsgBoxStyle.Information, "確認")
    End Sub

    ''' <summary>
    ''' Adds order-number and shipping-number columns to the receiving, shipping, results and Temp
    ''' entry tables, and a print-count column to Temp発行登録. All are added as NULL so existing rows
    ''' stay valid.
    ''' </summary>
    Private Sub Run20110905()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "ALTER TABLE 入荷データ " & _
                 "ADD 発注番号            VARCHAR(10)   NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE 出荷データ " & _
                 "ADD 出荷番号            VARCHAR(10)   NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        ' A single ALTER here adds two columns to 実績データ.
        strSQL = "ALTER TABLE 実績データ " & _
                 "ADD 発注番号            VARCHAR(10)   NULL, " & _
                 "出荷番号            VARCHAR(10)   NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE Temp入荷登録 " & _
                 "ADD 発注番号            VARCHAR(10)   NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE Temp出荷登録 " & _
                 "ADD 出荷番号            VARCHAR(10)   NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE Temp入庫登録 " & _
                 "ADD 発注番号            VARCHAR(10)   NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE Temp出庫登録 " & _
                 "ADD 出荷番号            VARCHAR(10)   NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        ' This count column is not among those that Run20110906 fills, so existing rows keep NULL
        ' in it.
        strSQL = "ALTER TABLE Temp発行登録 " & _
                 "ADD 発行枚数            NUMERIC(6)    NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

    ''' <summary>
    ''' Sets every existing row's new number columns to '' so later code reads empty text rather
    ''' than NULL; it only succeeds once Run20110905 has added those columns.
    ''' </summary>
    Private Sub Run20110906()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "UPDATE 入荷データ SET 発注番号 = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE 出荷データ SET 出荷番号 = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE 実績データ SET 発注番号 = '', 出荷番号 = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE Temp入荷登録 SET 発注番号 = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE Temp出荷登録 SET 出荷番号 = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE Temp入庫登録 SET 発注番号 = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE Temp出庫登録 SET 出荷番号 = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

    ''' <summary>
    ''' Creates a work table keyed by 端末番号 plus 連番, so each terminal numbers its own rows without
    ''' clashing with the others.
    ''' </summary>
    Private Sub Run20110916()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "CREATE TABLE Temp商品出納 ( " & _
                 "端末番号          NUMERIC(3)    NOT NULL, " & _
                 "  連番              NUMERIC(5)    NOT NULL, " & _
                 "  区分              VARCHAR(4)    NULL, " & _
                 "  入出庫日付        VARCHAR(10)   NULL, " & _
                 "  ロット番号        VARCHAR(10)   NULL, " & _
                 "  伝票番号          VARCHAR(10)   NULL, " & _
                 "  入庫数            NUMERIC(6)    NULL, " & _
                 "  仕入先名          VARCHAR(40)   NULL, " & _
                 "  出庫数            NUMERIC(6)    NULL, " & _
                 "  出荷先名          VARCHAR(40)   NULL, " & _
                 "  在庫数            NUMERIC(6)    NULL, " & _
                 "  PRIMARY KEY(端末番号, 連番) )"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

    ''' <summary>
    ''' Adds a shelf code to Temp発行登録 as NULL, with no UPDATE, so existing rows stay NULL in that
    ''' column.
    ''' </summary>
    Private Sub Run20120727()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "ALTER TABLE Temp発行登録 " & _
                 "ADD 棚番コード          VARCHAR(8)    NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

    ''' <summary>
    ''' Creates another per-terminal work table with the same key shape; 判定, 物品コード and 棚番コード must be
    ''' given for every row.
    ''' </summary>
    Private Sub Run20120910()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "CREATE TABLE Temp棚卸判定 ( " & _
                 "端末番号            NUMERIC(3)    NOT NULL, " & _
                 "  連番                NUMERIC(5)    NOT NULL, " & _
                 "  判定                VARCHAR(2)    NOT NULL, " & _
                 "  棚卸日付            VARCHAR(10)   NULL, " & _
                 "  物品コード          VARCHAR(20)   NOT NULL, " & _
                 "  棚番コード          VARCHAR(8)    NOT NULL, " & _
                 "  ロット番号          VARCHAR(10)   NULL, " & _
                 "  在庫数              NUMERIC(6)    NULL, " & _
                 "  棚卸数              NUMERIC(6)    NULL, " & _
                 "  差異数              NUMERIC(6)    NULL, " & _
                 "  担当者コード        VARCHAR(5)    NULL, " & _
                 "  PRIMARY KEY(端末番号, 連番) )"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

    ''' <summary>
    ''' 連番 is assigned by the database on insert through AUTOINCREMENT, so inserts leave it out.
    ''' </summary>
    Private Sub Run20120927()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "CREATE TABLE カテゴリマスタ ( " & _
                 "連番                INTEGER PRIMARY KEY AUTOINCREMENT, " & _
                 "  カテゴリ            VARCHAR(30)   NULL, " & _
                 "  登録日付            VARCHAR(10)   NULL, " & _
                 "  更新日付            VARCHAR(10)   NULL, " & _
                 "  更新時刻            VARCHAR(8)    NULL, " & _
                 "  更新日時            VARCHAR(19)   NULL)"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

    ''' <summary>
    ''' Adds a reason column to Temp入庫登録 and two flag columns to 設定データ, then sets both flags to 1 on
    ''' every settings row. The UPDATEs depend on the ALTER having run first.
    ''' </summary>
    Private Sub Run20140722()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "ALTER TABLE Temp入庫登録 " & _
                 "ADD 入庫理由            VARCHAR(50)   NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE 設定データ " & _
                 "ADD 入庫理由入力扱い    NUMERIC(1)    NULL, " & _
                 "出庫理由入力扱い    NUMERIC(1)    NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE 設定データ SET 入庫理由入力扱い = 1"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE 設定データ SET 出庫理由入力扱い = 1"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

    ''' <summary>
    ''' Adds a shelf code to 物品マスタ and 棚番区分 to 設定データ, then sets existing rows to '' and 0; the
    ''' ALTERs must come before the UPDATEs.
    ''' </summary>
    Private Sub Run20140728()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "ALTER TABLE 物品マスタ " & _
                 "ADD 棚番コード          VARCHAR(8)    NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE 設定データ " & _
                 "ADD 棚番区分            NUMERIC(1)    NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE 物品マスタ SET 棚番コード = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE 設定データ SET 棚番区分 = 0"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

    ''' <summary>
    ''' Creates one row per 物品コード holding up to three images, each of which may be NULL.
    ''' </summary>
    Private Sub Run20160804()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "CREATE TABLE 画像データ ( " & _
                 "物品コード          VARCHAR(20)   NOT NULL, " & _
                 "  画像1               IMAGE         NULL, " & _
                 "  画像2               IMAGE         NULL, " & _
                 "  画像3               IMAGE         NULL, " & _
                 "  PRIMARY KEY(物品コード) )"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

    ''' <summary>
    ''' Adds a shelf code to four tables first, then blanks it on every row in a second pass; each
    ''' UPDATE needs its matching ALTER to have succeeded.
    ''' </summary>
    Private Sub Run20161003()
        Dim DbCtrl As New ClassDbCtrl
        Dim strSQL As String
        '
        strSQL = "ALTER TABLE 入荷データ " & _
                 "ADD 棚番コード          VARCHAR(8)    NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE 出荷データ " & _
                 "ADD 棚番コード          VARCHAR(8)    NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE Temp入荷登録 " & _
                 "ADD 棚番コード          VARCHAR(8)    NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "ALTER TABLE Temp出荷登録 " & _
                 "ADD 棚番コード          VARCHAR(8)    NULL"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE 入荷データ SET 棚番コード = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE 出荷データ SET 棚番コード = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE Temp入荷登録 SET 棚番コード = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
        strSQL = "UPDATE Temp出荷登録 SET 棚番コード = ''"
        DbCtrl.QueryDbByCmdExecute(strSQL)
    End Sub

End Class
