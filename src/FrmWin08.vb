''' <summary>
''' A modal dialog that collects either a location code or a date for one of several bulk
''' operations, chosen by setting DispMode before the form is shown. The Shown handler relabels the
''' controls and swaps which input is visible for the mode. BtnFnc01 checks the input, asks for
''' confirmation and, only in mode 1, writes the date into Temp棚卸判定 for the current terminal.
''' Results are left in RunMode, LocCode and the global gInvDate for code outside the form. A
''' ClassDbCtrl instance is created on Load and released on FormClosing.
''' </summary>
Public Class FrmWin08

    '***************************************************************************
    '1.  機能      ：一括入力画面（簡易棚番移動用）
    '***************************************************************************

    'DB操作クラス
    Dim CDbCtrl As ClassDbCtrl = Nothing

    ''' <summary>
    ''' Values other than 0, 1, 2, 3 and 9 leave the designer's labels in place and, on execute, set
    ''' only gInvDate while RunMode stays False.
    ''' </summary>
    Public DispMode As Integer = 0      '0=棚番指定取込、1=在庫更新、2=入荷日変更、3=出荷日変更、9=在庫確定
    ''' <summary>
    ''' Starts False and becomes True only in modes 1, 2, 3 and 9 after they succeed; mode 0 never
    ''' sets it and reports its result through LocCode alone.
    ''' </summary>
    Public RunMode As Boolean = False   '実行モード
    ''' <summary>
    ''' Receives the trimmed code only after it is found in 棚番マスタ and confirmed; it stays "" if the
    ''' user cancels or closes the form.
    ''' </summary>
    Public LocCode As String = ""       '取込対象棚番

    '***************************************************************************
    '1.  機能      ：Form_Load
    '***************************************************************************
    Private Sub FrmWin08_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'DB操作クラスインスタンス生成
        If (Not CDbCtrl Is Nothing) Then CDbCtrl = Nothing
        ' A new instance is created on every Load, and FormClosing drops the reference, so the
        ' object is only usable while the form is open.
        CDbCtrl = New ClassDbCtrl()

    End Sub

    '***************************************************************************
    '1.  機能      ：Form_Shown
    '***************************************************************************
    Private Sub FrmWin08_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        '画面表示設定
        If DispMode = 0 Then        '棚番指定取込
            ' Mode 0 shows the text box and search button and hides the date picker; every date
            ' mode does the reverse.
            Label1.Text = "棚番指定取込"
            Label2.Text = "棚番CD"
            BtnFnc01.Text = "取込"
            DateTimePicker1.Visible = False
            TextBox1.Visible = True
            Button1.Visible = True
        End If
        If DispMode = 1 Then        '在庫更新
            Label1.Text = "在庫更新"
            Label2.Text = "棚卸日"
            BtnFnc01.Text = "実行"
            DateTimePicker1.Visible = True
            TextBox1.Visible = False
            Button1.Visible = False
        End If
        If DispMode = 2 Then        '入荷日変更
            Label1.Text = "入荷日変更"
            Label2.Text = "入荷日"
            BtnFnc01.Text = "実行"
            DateTimePicker1.Visible = True
            TextBox1.Visible = False
            Button1.Visible = False
        End If
        If DispMode = 3 Then        '出荷日変更
            Label1.Text = "出荷日変更"
            Label2.Text = "出荷日"
            BtnFnc01.Text = "実行"
            DateTimePicker1.Visible = True
            TextBox1.Visible = False
            Button1.Visible = False
        End If
        If DispMode = 9 Then        '在庫確定
            Label1.Text = "在庫確定"
            Label2.Text = "在庫確定日"
            BtnFnc01.Text = "実行"
            DateTimePicker1.Visible = True
            TextBox1.Visible = False
            Button1.Visible = False
        End If
        ' Mono keeps a hidden control in its cell, so the date modes put the picker first to take it.
        If DispMode <> 0 Then TableLayoutPanel6.Controls.SetChildIndex(DateTimePicker1, 0)

        '初期表示（画面表示と同時にセット）
        DateTimePicker1.Value = Today
        ' The date resets to today and the code is cleared each time the form is shown, so earlier
        ' values never carry over.
        TextBox1.Text = ""

        '初期フォーカス設定（画面表示と同時にセット）
        DateTimePicker1.Focus()

    End Sub

    '***************************************************************************
    '1.  機能      ：Form_FormClosing
    '***************************************************************************
    Private Sub FrmWin08_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        'DB操作クラスインスタンス開放
        If (Not CDbCtrl Is Nothing) Then CDbCtrl = Nothing

    End Sub

    '***************************************************************************
    '1.  機能      ：Form_KeyDown
    '***************************************************************************
    Private Sub FrmWin08_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' The flag is True when Shift is NOT held and is passed as the forward argument, so Enter
        ' moves forward and Shift+Enter moves backward.
        Dim shift As Boolean = (e.Modifiers <> Keys.Shift)

        Select Case e.KeyCode

            Case Keys.Enter
                ' The arguments limit the move to tab stops, include nested controls and wrap from
                ' the last control back to the first.
                Me.SelectNextControl(Me.ActiveControl, shift, True, True, True)

        End Select

    End Sub

    '***************************************************************************
    '1.  機能      ：検索クリックイベントハンドラ
    '***************************************************************************
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '変数定義
        Dim f As FrmWin33 = Nothing     'フォーム変数

        'インスタンス生成
        f = New FrmWin33

        '棚番マスタ検索画面表示
        f.ShowDialog()

        '選択データセット
        If Not f.LocCode = "" Then TextBox1.Text = f.LocCode
        ' The search form's LocCode is read before Dispose; an empty result leaves whatever the
        ' user had already typed.
        f.Dispose()

        '次の入力先フォーカス設定
        TextBox1.Focus()

    End Sub

    '***************************************************************************
    '1.  機能      ：実行クリックボタンイベントハンドラ
    '***************************************************************************
    Private Sub BtnFnc01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click

        '変数定義
        Dim mySql As String = ""            'sql文
        Dim myList As Collection = Nothing  'レコードセット
        ' Holds the affected-row count returned by the update; the check below treats any negative
        ' value as failure.
        Dim myCnt As Integer = 0            'カウンタ

        If DispMode = 0 Then    '棚番指定取込

            '棚番存在チェック
            mySql = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE 棚番コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
            If Not myList Is Nothing Then myList = Nothing
            ' Single quotes are doubled before the code is placed in the SQL text; Count must be
            ' readable, so a zero-row result here means the code is not registered.
            myList = CDbCtrl.SelectDbByCmdArray(mySql)
            If myList.Count = 0 Then
                MsgBox("棚番CDはマスタに未登録です。", vbExclamation, "警告")
                TextBox1.SelectAll()
                TextBox1.Focus()
                Exit Sub
            End If

            '棚番指定の棚卸データに変更
            If MsgBox("指定された棚番の棚卸データを取り込みます。" & vbNewLine & vbNewLine & _
                    "よろしいですか？", _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
                ' Answering No keeps the form open with the code selected for editing.
                TextBox1.SelectAll()
                TextBox1.Focus()
                Exit Sub
            End If

            '棚番コードセット
            LocCode = Trim(TextBox1.Text)

        End If
        ' Trim converts the picker's Date to a string, so the stored text follows the runtime's
        ' date-to-string conversion before it is quoted into the SQL.
        If DispMode = 1 Then    '在庫更新
            If MsgBox("この棚卸日で在庫更新します。" & vbNewLine & vbNewLine & _
                    "よろしいですか？", _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
                DateTimePicker1.Focus()
                Exit Sub
            End If

            '棚卸日セット
            mySql = "UPDATE Temp棚卸判定 SET 棚卸日付 = '" & Trim(DateTimePicker1.Value) & "' " & _
                    "WHERE 端末番号 = " & gTerminalNo.ToString()

            '実行
            myCnt = CDbCtrl.QueryDbByCmdExecute(mySql)
            ' On failure the form stays open, RunMode stays False and gInvDate is not assigned.
            If myCnt < 0 Then
                'エラー処理
                MsgBox("Temp棚卸判定書込でエラーが発生しました。", vbCritical, "異常")
                Exit Sub
            End If

            '実行モードセット
            RunMode = True

        End If
        ' Modes 2 and 3 do no database work here; they only confirm, then set RunMode and
        ' gInvDate.
        If DispMode = 2 Then    '入荷日変更
            If MsgBox("入荷日を更新します。" & vbNewLine & vbNewLine & _
                    "よろしいですか？", _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
                DateTimePicker1.Focus()
                Exit Sub
            End If

            '実行モードセット
            RunMode = True

        End If
        If DispMode = 3 Then    '出荷日変更
            If MsgBox("出荷日を更新します。" & vbNewLine & vbNewLine & _
                    "よろしいですか？", _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
                DateTimePicker1.Focus()
                Exit Sub
            End If

            '実行モードセット
            RunMode = True

        End If
        ' Mode 9 skips confirmation. Every mode that reaches the end, mode 0 included, copies the
        ' picker's date into gInvDate before closing.
        If DispMode = 9 Then    '在庫確定(Ver.1.4)
            '実行モードセット
            RunMode = True
        End If

        '在庫更新日セット
        gInvDate = DateTimePicker1.Value

        '画面を閉じる
        Me.Close()

    End Sub

    '***************************************************************************
    '1.  機能      ：中止クリックイベントハンドラ
    '***************************************************************************
    Private Sub BtnFnc03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc03.Click

        '画面を閉じる
        Me.Close()

    End Sub

End Class
