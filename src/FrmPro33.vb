' Maintains one shelf-location record in 棚番マスタ, lists the 物品マスタ items stored at that location, and
' prints labels for it. Shown sets up the screen from DispMode: mode 0 clears it and waits for a
' code, and mode 1 loads LocCode straight away as a read-only view. A code typed with Enter, or
' picked in FrmWin33, goes to DataRead, which looks up the master row, sets which buttons are
' enabled, and binds the item grid. Register and delete run SQL through CDbCtrl and then call
' DispClear. BtnFnc06.Enabled doubles as the "row exists" flag that register uses to choose
' between INSERT and UPDATE.
Imports System.Drawing.Printing

Public Class FrmPro33
    ''' <summary>
    ''' Shared by register, delete and DataRead; it is replaced by a new instance in Load, in
    ''' DataRead before the grid query, and in BtnFnc09.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing             'データベース制御用クラス
    ''' <summary>
    ''' Holds the table bound to DataGridView1. DataRead sets it, and DispClear and FormClosing drop
    ''' it. BtnFnc06 and BtnFnc09 each declare a local Collection of the same name that hides this
    ''' field inside those methods.
    ''' </summary>
    Dim GridDT As DataTable
    ''' <summary>
    ''' Must be set by the caller before the form is shown. With any value other than 0 or 1, Shown
    ''' neither sets the title, clears the screen nor reads data.
    ''' </summary>
    Public DispMode As Integer = 0                   '処理モード設定(0:更新 1:参照) 
    ''' <summary>
    ''' Read only in mode 1, where Shown copies it into TextBox1 before DataRead runs, so it must be
    ''' set before Show.
    ''' </summary>
    Public LocCode As String = ""                    '棚番

    '----------------------------------------------------------------------------
    '　機能：ロード時の処理
    '　引数：sender AS System.Object　：イベントソース 
    '　　　：e      AS System.EventArgs：イベントデータ 
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub FrmPro33_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'データベース制御クラス変数にインスタンスがある場合は解放する
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        'データベース制御クラスのインスタンスを生成
        CDbCtrl = New ClassDbCtrl()
    End Sub

    '----------------------------------------------------------------------------
    '　機能：フォーム表示時の処理
    '　引数：sender AS Object：イベントソース 
    '　　　：e      AS EventArgs：イベントデータ 
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub FrmPro33_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If DispMode = 0 Then
            Label1.Text = "棚番マスタ"
        End If
        ' In reference mode, every editing and printing button is blanked and disabled, as is the
        ' lookup button. DataRead re-enables buttons only when DispMode is 0, so they stay off for
        ' the life of the form.
        If DispMode = 1 Then
            Label1.Text = "棚番使用状況"
            TextBox1.ReadOnly = True
            TextBox2.ReadOnly = True
            BtnFnc01.Text = ""
            BtnFnc02.Text = ""
            BtnFnc06.Text = ""
            BtnFnc08.Text = ""
            BtnFnc09.Text = ""
            Button1.Enabled = False
            BtnFnc01.Enabled = False
            BtnFnc02.Enabled = False
            BtnFnc06.Enabled = False
            BtnFnc08.Enabled = False
            BtnFnc09.Enabled = False
            TextBox1.Text = LocCode
        End If

        'フォーム全体
        If MdlCommon.gMaxSize = 1 Then Me.WindowState = FormWindowState.Maximized

        ' The grid is undocked, given a 50-pixel height, and then set to fill its container.
        DataGridView1.RowHeadersVisible = False
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        '初期データ読込
        If DispMode = 0 Then
            ' Mode 0 starts empty and waits for a code; mode 1 loads the code already placed in
            ' TextBox1.
            DispClear()                                        '画面クリア
        End If
        If DispMode = 1 Then
            DataRead()
            DataGridView1.Focus()
        End If

    End Sub

    '----------------------------------------------------------------------------
    '　機能：フォーム終了時の処理
    '　引数：sender AS Object：イベントソース 
    '　　　：e      AS FormClosingEventArgs：イベントデータ 
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub FrmPro33_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If
        'データベース制御クラス変数にインスタンスがある場合は解放する
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
    End Sub

    '----------------------------------------------------------------------------
    '　機能：キー入力イベントの処理(KeyDown＋Keysで利用)
    '　引数：sender AS Object　　　：イベント発生元 
    '　　　：e      AS KeyEventArgs：イベントデータ 
    '　備考：Enter, Esc キーを捕捉する場合は、プロパティウィンドウのKeyPreview = Trueに設定
    '----------------------------------------------------------------------------
    Private Sub FrmPro33_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim bTabKey As Boolean

        'shiftを押しながらかどうか
        bTabKey = (e.Modifiers <> Keys.Shift)

        Select Case e.KeyCode
            Case Keys.Enter
                '次のコントロールへ
                Me.SelectNextControl(ActiveControl, bTabKey, True, True, True)
        End Select

    End Sub

    '----------------------------------------------------------------------------
    '　機能：KeyPressイベント時の処理(KeyDown→KeyUp+KeyChars)
    '　引数：sender AS Object　　　　 ：イベント発生元 
    '　　　：e      AS KeyPressEventArgs：イベントデータ 
    '　備考：TABキーとバックスペースを除く印字可能なキーを押されたとき発生 
    '----------------------------------------------------------------------------
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Select Case e.KeyChar
            ' Enter in the code box starts a lookup. A blank or spaces-only code is rejected
            ' before DataRead, because Trim makes it empty.
            Case ChrW(Keys.Return)
                '棚番CDチェック
                If Trim(TextBox1.Text) = "" Then
                    MsgBox("棚番CDが未入力です。", MsgBoxStyle.Exclamation, "警告")
                    TextBox1.Focus()
                    Exit Sub
                End If
                Call DataRead()                                    'データの読み込み
        End Select

    End Sub

    '----------------------------------------------------------------------------
    '　機能：棚番検索ボタン押下の処理
    '　引数：sender AS System.Object　：イベントソース 
    '　　　：e      AS System.EventArgs：イベントデータ 
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmWin As New FrmWin33                       'インスタンス作成
        Dim dlgret As DialogResult = Nothing             'MsgBox用

        ' LabelPrn is set on the picker before it is shown.
        frmWin.LabelPrn = 1

        'MODALでフォームを表示する
        dlgret = frmWin.ShowDialog()

        ' The picker's LocCode is checked whatever the dialog result was; an empty string means
        ' nothing was chosen, and no read is done.
        If frmWin.LocCode <> "" Then
            TextBox1.Text = frmWin.LocCode
            Call DataRead()                                    'データの読み込み
        End If
        ' Disposed only after its LocCode has been read, since a form shown with ShowDialog stays
        ' alive after it closes.
        frmWin.Dispose()

    End Sub

    '----------------------------------------------------------------------------
    '　機能：登録ボタン押下の処理
    '　引数：sender AS System.Object　：イベントソース 
    '　　　：e      AS System.EventArgs：イベントデータ 
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub BtnFnc01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click
        Dim strSql As String                             'SQL文
        Dim dlgret As DialogResult = Nothing             'MsgBox用

        '文字列長チェック
        If MdlCommon.chkMaxLength(TextBox2) = False Then
            MsgBox("棚番名の文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        ' The length check runs first, so a name that is too long is rejected before the
        ' confirmation is asked.
        dlgret = MsgBox("登録します。" + vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "確認")
        If dlgret <> MsgBoxResult.Yes Then
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        '新規データの場合
        If BtnFnc06.Enabled = False Then
            strSql = "INSERT INTO 棚番マスタ (" & _
                    "棚番コード, 棚番名, 登録日付, 更新日付, 更新時刻, 更新日時) VALUES( " & _
                    "'" & Replace(Trim(TextBox1.Text), "'", "''") & "'," & _
                    "'" & Replace(Trim(TextBox2.Text), "'", "''") & "'," & _
                    "'" & Format(DateTime.Now, "yyyy/MM/dd") & "'," & _
                    "'" & Format(DateTime.Now, "yyyy/MM/dd") & "'," & _
                    "'" & Format(DateTime.Now, "HH:mm:ss") & "'," & _
                    "'" & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' )"
            '情報が存在する場合
        Else
            strSql = "UPDATE 棚番マスタ SET " & _
                     "棚番名 = '" & Replace(Trim(TextBox2.Text), "'", "''") & "'," & _
                     "更新日付 = '" & Format(DateTime.Now, "yyyy/MM/dd") & "'," & _
                     "更新時刻 = '" & Format(DateTime.Now, "HH:mm:ss") & "'," & _
                     "更新日時 = '" & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' " & _
                     "WHERE 棚番コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
        End If

        ' A negative return is treated as failure, and the screen is then left as it is so the
        ' user can retry; zero or a positive count clears it.
        If CDbCtrl.QueryDbByCmdExecute(strSql) < 0 Then
            MsgBox("棚番マスタ登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If


        '画面クリア
        Call DispClear()                                   '画面クリア
    End Sub

    '----------------------------------------------------------------------------
    '　機能：取消ボタン押下の処理
    '　引数：sender AS System.Object　：イベントソース 
    '　　　：e      AS System.EventArgs：イベントデータ 
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub BtnFnc02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc02.Click
        '画面クリア
        Call DispClear()                                   '画面クリア
    End Sub

    '----------------------------------------------------------------------------
    '　機能：削除ボタン押下の処理
    '　引数：sender AS System.Object　：イベントソース 
    '　　　：e      AS System.EventArgs：イベントデータ
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub BtnFnc06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc06.Click
        Dim strSql As String                             'SQL文
        Dim dlgret As DialogResult = Nothing             'MsgBox用
        ' The check runs on a ClassDbCtrl of its own: the grid's table lives in CDbCtrl's DataSet.
        Dim GridDT As Collection = Nothing               'データベース検索結果用

        ' Any row with nonzero stock, positive or negative, for this location blocks the delete;
        ' rows with zero stock do not.
        strSql = _
                "SELECT 物品コード, 棚番コード, ロット番号, 在庫数 " & _
                "FROM 在庫マスタ " & _
                "WHERE 棚番コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "' AND 在庫数 <> 0"

        GridDT = New ClassDbCtrl().SelectDbByCmdArray(strSql)

        '在庫が存在する場合
        If GridDT.Count <> 0 Then
            MsgBox("関連する在庫が存在している為、削除できません。", MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If


        ' The confirmation is asked only after the stock check has passed.
        dlgret = MsgBox("削除します。" + vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "確認")
        If dlgret <> MsgBoxResult.Yes Then
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        '削除 
        strSql = "DELETE FROM 棚番マスタ WHERE 棚番コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
        ' The master row is deleted first, then all 在庫マスタ rows for the location, which at this
        ' point hold only zero stock. These are two separate calls, so if the second fails, the
        ' first has already been carried out and the screen is not cleared.
        If CDbCtrl.QueryDbByCmdExecute(strSql) < 0 Then
            MsgBox("棚番マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        '削除 
        strSql = "DELETE FROM 在庫マスタ WHERE 棚番コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"
        If CDbCtrl.QueryDbByCmdExecute(strSql) < 0 Then
            MsgBox("在庫マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        '画面クリア
        Call DispClear()                                   '画面クリア
    End Sub

    '----------------------------------------------------------------------------
    '　機能：ラベル発行ボタン押下の処理
    '　引数：sender AS Object　：イベントソース 
    '　　　：e      AS EventArgs：イベントデータ 
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub BtnFnc08_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFnc08.Click
        Dim pname As String                              'プリンタ名
        '-------------------------------------------
        Dim res As Integer                               '処理結果用
        Dim dlgret As DialogResult = Nothing             'MsgBox用

        'ラベル設定
        If Trim(MdlCommon.getIniFileString(MdlCommon.strAppRunPathName & "\" & "Zaiko10.Ini", "LABEL", "PRINTER")) = "" Then
            MsgBox("ラベルプリンタが選択されていません", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        dlgret = MsgBox("ラベルを印刷します。" + vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "確認")
        If dlgret <> MsgBoxResult.Yes Then
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If

        'プリンタ決定
        pname = MdlCommon.getIniFileString(MdlCommon.strAppRunPathName & "\" & "Zaiko10.Ini", "LABEL", "PRINTER")

        'Object宣言
        Dim CoPrint As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)

        ' Each CoReports step returns 0 on success, and any other code is raised as an exception.
        ' The Catch shows the message through Err, which Visual Basic fills from the caught
        ' exception, and then aborts the print job on CoPrint.
        Try
            '帳票開始 
            res = CoPrint.iPrintStart(0, pname, "", "CoReports Document")
            If res <> 0 Then
                Throw New ApplicationException("Print Start Error. (" & res.ToString & ")")
            End If

            'Crform宣言
            Dim CrForm As CoReports.CrForm

            'ラベルフォーム決定
            CrForm = FrmPro01.AxCrDraw1.OpenForm(MdlCommon.strAppRunPathName & "\Crf\060-040-BL.Crf")
            ' Fields are cleared before filling, so values from an earlier print on the shared
            ' AxCrDraw1 form are not carried over.
            CrForm.ClearAllFields()

            'フォームデータ設定
            CrForm.CrObjects("MEI01_01").Text = Trim(TextBox1.Text)
            ' The code is written to both MEI01_01 and MEI02_01, and the name to MEI03_01.
            CrForm.CrObjects("MEI02_01").Text = Trim(TextBox1.Text)
            CrForm.CrObjects("MEI03_01").Text = Trim(TextBox2.Text)

            'ラベル出力
            res = CrForm.PrintOut()
            If res <> 0 Then
                Throw New Exception("Err:PrintOut(" + CoPrint.sGetErrMessage(res))
            End If

            '終了処理
            res = CoPrint.iPrintEnd(0, FrmPro01)
            If res <> 0 Then
                Throw New ApplicationException("Print End Error. " & res.ToString & ")")
            End If

        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
            CoPrint.vPrintAbort(0)
        End Try
    End Sub

    '----------------------------------------------------------------------------
    '　機能：一覧印刷ボタン押下の処理 
    '　引数：sender AS Object　：イベントソース 
    '　　　：e      AS EventArgs：イベントデータ 
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub BtnFnc09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc09.Click
        Dim strSql As String                             'SQL文
        Dim GridDT As Collection = Nothing               'データベース検索結果用
        Dim Col As Collection                            'データ検索用
        '----------------------------------
        Dim nCount As Integer = 1
        Dim nIndex As Integer = 1                        'ラベル位置インデックス
        Dim LabelMax As Integer = 0                      'ラベル数 
        '-------------------------------------------
        Dim res As Integer                               '処理結果用

        'データベース制御クラス変数にインスタンスがある場合は解放する
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        'データベース制御クラスのインスタンスを生成
        CDbCtrl = New ClassDbCtrl()

        ' Every location is listed, ordered by code, whatever is currently entered on the screen.
        strSql = "SELECT * FROM 棚番マスタ " & "ORDER BY 棚番コード"

        '一覧取込
        GridDT = CDbCtrl.SelectDbByCmdArray(strSql)
        If GridDT Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        '棚番が存在しない場合
        If GridDT.Count = 0 Then
            MsgBox("印刷できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        ' Reset to 0 before FrmProLb opens, so a value still at 0 afterwards is read as a cancel.
        MdlCommon.gLabelSize = 0

        '文書タイプ選択
        Dim ProLb As New FrmProLb
        ProLb.LabelType = 1
        ProLb.ShowDialog()
        ProLb.Dispose()

        'キャンセルの場合は終了
        If MdlCommon.gLabelSize = 0 Then
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If

        'Object宣言
        Dim CoPrint As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)

        Dim pnamex As String
        Dim pdoc As New PrintDocument


        ' The list goes to the default printer of a new PrintDocument, not to the label printer
        ' from the INI file.
        pnamex = pdoc.PrinterSettings.PrinterName

        Try
            '帳票開始
            res = CoPrint.iPrintStart(0, pnamex, "", "CoReports Document")
            If res <> 0 Then
                Throw New ApplicationException("Print Start Error. (" & res.ToString & ")")
            End If

            'Crform宣言
            Dim CrForm As CoReports.CrForm

            'ラベルフォーム決定
            If MdlCommon.gLabelSize = 2 Then
                CrForm = FrmPro01.AxCrDraw1.OpenForm(MdlCommon.strAppRunPathName & "\Crf\LocBar.Crf")
                LabelMax = 15
            Else
                If MdlCommon.gLabelSize = 3 Then
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(MdlCommon.strAppRunPathName & "\Crf\TukBar.Crf")
                Else
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(MdlCommon.strAppRunPathName & "\Crf\TukQR.Crf")
                End If
                LabelMax = 18
            End If

            CrForm.ClearAllFields()

            ' nIndex is the slot on the current page (1 to LabelMax), and nCount is the page
            ' number. A full page is printed only when the next record arrives. For example, with
            ' 40 records and 18 slots, records 19 and 37 each flush a page, and records 37 to 40
            ' fill slots 1 to 4 of page 3.
            For Each Col In GridDT
                'ページが一杯の場合
                With CrForm
                    If nIndex > LabelMax Then
                        nCount = nCount + 1
                        nIndex = 1
                        res = .PrintOut()
                        If res <> 0 Then
                            Throw New Exception("Err:PrintOut(" + CoPrint.sGetErrMessage(res))
                        End If
                        .ClearAllFields()
                    End If
                    If MdlCommon.gLabelSize = 2 Then
                        .CrObjects("DATE").Text = Format(DateTime.Now, "yyyy/MM/dd")
                        ' Integer.Parse receives nCount converted to a string. Slot fields are
                        ' named from a two-digit index, so nIndex 7 selects MEI01_07.
                        .CrObjects("PAGE").Text = Format(Integer.Parse(nCount), "###0")
                        .CrObjects("HED01").Text = "棚番バーコード表"
                        .CrObjects("MEI01_" & Format(Integer.Parse(nIndex), "00")).Text = Col.Item("棚番コード")
                        .CrObjects("MEI02_" & Format(Integer.Parse(nIndex), "00")).Text = Col.Item("棚番名")
                        .CrObjects("MEI03_" & Format(Integer.Parse(nIndex), "00")).Text = Col.Item("棚番コード")
                    Else

                        .CrObjects("PAGE").Text = Format(Integer.Parse(nCount), "###0")
                        .CrObjects("MEI01_" & Format(Integer.Parse(nIndex), "00")).Text = Col.Item("棚番コード")
                        .CrObjects("MEI03_" & Format(Integer.Parse(nIndex), "00")).Text = Col.Item("棚番名")
                        If MdlCommon.gLabelSize = 3 Then
                            .CrObjects("MEI04_" & Format(Integer.Parse(nIndex), "00")).Text = Col.Item("棚番コード")
                        Else
                            ' For the QR form, the code goes into the field's QR data rather than
                            ' its text.
                            .CrObjects("MEI04_" & Format(Integer.Parse(nIndex), "00")).CrQR.Data = Col.Item("棚番コード")
                        End If
                    End If

                End With
                nIndex = nIndex + 1
            Next

            '残り印刷
            If nIndex <> 1 Then
                With CrForm
                    res = .PrintOut()
                    If res <> 0 Then
                        Throw New Exception("Err:PrintOut(" + CoPrint.sGetErrMessage(res))
                    End If
                End With
            End If

            '終了処理
            res = CoPrint.iPrintEnd(0, FrmPro01)
            If res <> 0 Then
                Throw New ApplicationException("Print End Error. " & res.ToString & ")")
            End If

        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
            CoPrint.vPrintAbort(0)
        End Try
        ' Focus returns to the code box after both success and failure.
        TextBox1.SelectAll()
        TextBox1.Focus()
    End Sub

    '----------------------------------------------------------------------------
    '　機能：終了ボタン押下の処理
    '　引数：sender AS Object　：イベントソース 
    '　　　：e      AS EventArgs：イベントデータ 
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub BtnFnc10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc10.Click
        'フォームを閉じる 
        Me.Close()
    End Sub

    '----------------------------------------------------------------------------
    '　機能：画面クリア
    '　引数：なし
    '　機能説明：画面をクリアする
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub DispClear()
        ' Returns the form to the "enter a code" state. Only the lookup and list-print buttons are
        ' enabled, and the detail panel stays disabled until DataRead runs. The grid source is
        ' reset only when a table was bound.
        If GridDT IsNot Nothing Then
            GridDT = Nothing
            DataGridView1.DataSource = Nothing
        End If
        TextBox1.Text = ""
        TextBox2.Text = ""
        Label98.Text = ""
        Label99.Text = ""
        TextBox1.ReadOnly = False
        Button1.Enabled = True
        BtnFnc01.Enabled = False
        BtnFnc02.Enabled = False
        BtnFnc06.Enabled = False
        BtnFnc08.Enabled = False
        BtnFnc09.Enabled = True
        TableLayoutPanel7.Enabled = False
        TextBox1.Focus()
    End Sub
    '----------------------------------------------------------------------------
    '　機能：データの読み込み
    '　引数：なし
    '　機能説明：棚番と棚番の物品一覧を読み込み
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub DataRead()
        Dim strSql As String                             'SQL文
        Dim GridCol As Collection = Nothing              'データベース検索結果用
        '----------------------------------
        Dim intIndex As Integer

        ' A code longer than TextBox1's limit is rejected before any query runs.
        If MdlCommon.chkMaxLength(TextBox1) = False Then
            MsgBox("棚番CDの文字列長が制限を越えています。", MsgBoxStyle.Exclamation, "警告")
            TextBox1.SelectAll()
            TextBox1.Focus()
            Exit Sub
        End If


        GridCol = Nothing
        '棚番の存在チェック
        strSql = _
                "SELECT * FROM 棚番マスタ " & _
                "WHERE 棚番コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"

        If GridCol IsNot Nothing Then GridCol = Nothing
        '検索実行
        GridCol = CDbCtrl.SelectDbByCmdArray(strSql)

        ' Nothing means the query failed. This differs from an empty collection, which means the
        ' code is not registered and leads to a new record.
        If GridCol Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        ' In update mode, the code is locked once read, so register and delete act on the code
        ' that was looked up. List printing stays disabled while a record is open.
        If DispMode = 0 Then
            '棚番CD
            TextBox1.ReadOnly = True
            Button1.Enabled = False

            '登録
            BtnFnc01.Enabled = True
            BtnFnc02.Enabled = True
            BtnFnc08.Enabled = True
            BtnFnc09.Enabled = False
        End If

        TableLayoutPanel7.Enabled = True
        '棚番が存在しない場合
        If GridCol.Count = 0 Then
            '登録日
            Label98.Text = Format(DateTime.Now, "yyyy/MM/dd")
            ' For a code that is not found, today's date is shown as the prospective registration
            ' date and delete stays disabled, so register will INSERT.
            TextBox2.Focus()
            '棚番が存在する場合
        Else
            '棚番名
            TextBox2.Text = GridCol(1).Item("棚番名")
            '登録日
            Label98.Text = GridCol(1).Item("登録日付")
            '更新日
            Label99.Text = GridCol(1).Item("更新日時")
            ' The existing name is selected, so typing replaces it.
            TextBox2.SelectAll()
            TextBox2.Focus()
            If DispMode = 0 Then
                '削除
                BtnFnc06.Enabled = True            'ボタン押下を可能にする
            End If

        End If

        '一覧読込
        If GridDT IsNot Nothing Then GridDT = Nothing
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()
        ' Items are matched by 棚番コード in 物品マスタ, not 在庫マスタ, and fetched as a DataTable for binding.
        strSql = "SELECT 物品コード, 物品名, 型式 " & _
                 "FROM 物品マスタ " & _
                 "WHERE 棚番コード = '" & Replace(Trim(TextBox1.Text), "'", "''") & "'"

        '一覧取込
        strSql = strSql + " ORDER BY 棚番コード, 物品コード"

        GridDT = CDbCtrl.SelectDbByCmdTable(strSql)
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT

        '「カテゴリ」の表示
        DataGridView1.Columns(0).HeaderText = "物品CD　"
        ' Columns come in SELECT order. Column 1, the name, keeps its field name as its header,
        ' and column 2 (型式) is shown as カテゴリ.
        DataGridView1.Columns(2).HeaderText = "カテゴリ　"

        '並べ替えモードを NotSortable にする。
        For intIndex = 0 To DataGridView1.ColumnCount - 1
            ' Sorting is turned off on every column, so rows keep the order from the query.
            DataGridView1.Columns(intIndex).SortMode = DataGridViewColumnSortMode.NotSortable
            '列ヘッダーのテキストの位置を設定 
            DataGridView1.Columns(intIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        '自動サイズでの列幅調整を行う 
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

        '各列の幅を記憶 
        For intIndex = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(intIndex).Tag = DataGridView1.Columns(intIndex).Width
        Next
        '自動サイズでの列幅調整を無効にする 
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        '記憶した幅にする 
        For intIndex = 0 To DataGridView1.ColumnCount - 1
            ' Tag holds an Object, which is converted back to the Integer width here.
            DataGridView1.Columns(intIndex).Width = DataGridView1.Columns(intIndex).Tag
        Next
        DataGridView1.AllowUserToResizeColumns = True

    End Sub

End Class
