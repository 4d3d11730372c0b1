''' <summary>
''' Edits one arrival record, found by the public arrival date, item code and lot number, and writes
''' the corrected values back to 入荷データ. When the form is shown, it reads the settings row to lock
''' the supplier, staff, unit price and location inputs. It then clears every box and fills them
''' from one query that joins the record to its masters. Leaving a code box, or picking a code in a
''' search dialog, looks up the master and shows the matching name. F01 checks lengths, master
''' codes, quantity, price and date clashes, asks for confirmation, runs the UPDATE, puts the shown
''' values as one row into cSelectListNyu and closes; F09 closes with cSelectListNyu empty.
''' </summary>
Public Class FrmSub02
    ''' <summary>
    ''' Shared by every query method: the load handler creates it, and the F01 handler, DataCheck
    ''' and the three master checks each replace it with a new instance before they query.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing            'DB制御クラスのインスタンスを宣言

    ''' <summary>
    ''' NyuDate, HinCode and LotNo must be set before the form is shown, because the Shown handler
    ''' calls DataFind, which uses them as the record key. The UPDATE and DataCheck use the same
    ''' three values to find the row, so they still hold the original key after the user changes the
    ''' date.
    ''' </summary>
    Public NyuDate As String = "" '処理行の入荷日
    Public HinCode As String = "" '処理行の物品コード
    Public LotNo As String = "" '処理行のロット番号
    Public SiiCode As String = "" 'データ不整合による訂正処理でで入荷データに登録されている仕入先

    '   ここから　フォームのコントロールイベント  ========
    '       フォームのロードイベント
    Private Sub FrmSub02_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'DB制御クラスのインスタンス生成
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

    End Sub

    'フォームのシュウンプイベント
    Private Sub FrmSub02_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        '設定データ取得用SQLの設定
        Dim CmdString As String = _
            "SELECT * FROM 設定データ WHERE システムキー = 0"

        'SQLの送信とレコードセットの受信
        Dim Rs As Collection = Nothing
        If Not (Rs Is Nothing) Then
            Rs = Nothing
        End If
        ' Rs(1) is the first record, since VB Collections count from 1. Each setting below is read
        ' from it by column name and parsed as an integer, so a missing settings row or a
        ' non-numeric value throws here.
        Rs = CDbCtrl.SelectDbByCmdArray(CmdString)

        '仕入先入力扱いの判定
        If Integer.Parse(Rs(1).Item("仕入先入力扱い")) = 0 Then      '入力不可の場合
            ' A setting of 0 makes the supplier code box read-only, takes it out of the Tab and
            ' Enter order and disables its search button, so the loaded supplier cannot be
            ' changed.
            TextBox6.TabStop = False
            TextBox6.ReadOnly = True
            Button1.Enabled = False
        End If

        '担当者入力扱いの判定
        If Integer.Parse(Rs(1).Item("担当者入力扱い")) = 0 Then      '入力不可の場合
            TextBox8.TabStop = False
            TextBox8.ReadOnly = True
            Button2.Enabled = False
        End If

        '受入単価入力扱いの判定
        If Integer.Parse(Rs(1).Item("受入単価入力扱い")) = 0 Then      '入力不可の場合
            TextBox11.TabStop = False
            TextBox11.ReadOnly = True
        End If

        '棚番区分入力扱いの判定
        If Integer.Parse(Rs(1).Item("棚番区分")) = 1 Then      '入力不可の場合
            ' Unlike the three settings above, this one locks the location inputs when its value
            ' is 1, not 0.
            TextBox12.TabStop = False
            TextBox12.ReadOnly = True
            Button3.Enabled = False
        End If

        'テキストボックスの初期化
        '   仕入先CD〜棚番名
        DispClear()

        'データの検索とコントロールへのセット
        DataFind()

    End Sub

    ' フォームのクロ^ジングイベント
    Private Sub FrmSub02_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        'DB制御クラスインスタンスの開放
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If

    End Sub

    '       キー押下ハンドル
    Private Sub FrmSub02_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim NextFlag As Boolean
        ' Only Shift on its own steps backwards; Enter alone, or Enter with any other modifier or
        ' mix of modifiers, moves forwards.
        Select Case e.Modifiers
            Case Keys.Shift
                NextFlag = False
            Case Else
                NextFlag = True
        End Select

        Select Case e.KeyCode
            Case Keys.Enter
                ' SelectNextControl is told to skip controls whose TabStop is False, to go into
                ' nested containers and to wrap round, so the boxes locked in the Shown handler
                ' are passed over.
                Me.SelectNextControl(Me.ActiveControl, NextFlag, True, True, True)
        End Select

    End Sub

    '入荷数制御      入力文字チェックイベント
    Private Sub TextBox10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress, TextBox11.KeyPress

        '移動キーおよびBS、Del、カットアンドペーストキーの場合は通過
        If e.KeyChar >= " "c And e.KeyChar < "-"c Or e.KeyChar > "9"c Or e.KeyChar = "/"c Then
            Beep()
            e.Handled = True
        End If

    End Sub

    '   入力終了イベント
    '       仕入先CD
    Private Sub TextBox6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.LostFocus

        ' With Check False, an unknown code shows no message and leaves the name box as it was;
        ' the full check with a warning happens only in the F01 handler.
        SiiCheck(False)     '仕入先マスタ参照

    End Sub
    '       担当者CD
    Private Sub TextBox8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.LostFocus

        ' Same quiet lookup for the staff code against 担当者マスタ.
        SyaCheck(False)     '担当者マスタ参照

    End Sub
    '       棚番CD
    Private Sub TextBox12_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.LostFocus

        LocCheck(False)     '棚番マスタ参照

    End Sub

    '   ボタンクリックイベント
    '       仕入先検索
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim CFrm As FrmWin35 = New FrmWin35     '検索画面のインスタンス生成
        ' ShowDialog blocks until the search form closes. SiiCode and SiiName are read before
        ' Dispose, and an empty SiiCode means nothing was chosen, so the boxes stay as they were.
        CFrm.ShowDialog()                       '検索画面を起動

        If Not (CFrm.SiiCode = "") Then
            '選択された仕入先をセット
            TextBox6.Text = CFrm.SiiCode
            TextBox7.Text = CFrm.SiiName
            ' The name taken from the dialog is then replaced by the master lookup, so the shown
            ' name comes from 仕入先マスタ whenever the code exists there.
            SiiCheck(False)                     '仕入先名等の表示
        End If
        CFrm.Dispose()

        TextBox6.Focus()                        '仕入先CDにフォーカス

    End Sub

    '       担当者検索
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim CFrm As FrmWin34 = New FrmWin34         '担当者検索画面インスタンス生成     
        CFrm.ShowDialog()                           '担当者検索画面起動
        ' An empty SyaCode means the search was left without a choice, so the staff boxes are not
        ' touched.
        If Not (CFrm.SyaCode = "") Then
            '選択された担当者をセット
            TextBox8.Text = CFrm.SyaCode
            TextBox9.Text = CFrm.SyaName
            SyaCheck(False)                     '担当者名等の表示
        End If
        CFrm.Dispose()

        TextBox8.Focus()                        '担当者CDにフォーカス

    End Sub

    '       棚番検索
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim CFrm As FrmWin33 = New FrmWin33     '検索画面のインスタンス生成
        CFrm.ShowDialog()                       '検索画面を起動

        ' An empty LocCode means the search was left without a choice, so the location boxes are
        ' not touched.
        If Not (CFrm.LocCode = "") Then
            '選択された棚番をセット
            TextBox12.Text = CFrm.LocCode
            TextBox13.Text = CFrm.LocName
            LocCheck(False)                     '棚番名等の表示
        End If
        CFrm.Dispose()

        TextBox12.Focus()                        '棚番CDにフォーカス

    End Sub

    '       F01クリックイベント
    Private Sub BtnFnc01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click

        '抽出データクラスの初期化
        '   入荷データ訂正登録、削除用
        If Not (cSelectListNyu Is Nothing) Then
            cSelectListNyu = Nothing
        End If
        ' The result collection is emptied before any check, so every early Exit Sub below leaves
        ' it empty, the same state F09 leaves; it is filled only after a successful UPDATE.
        cSelectListNyu = New Collection

        Dim CmdString As String                     'SQLコマンド文字列格納変数

        '各処理において使用するコレクションのインスタンス、クリエイト
        Dim nRow As Collection                         '入荷データレコード格納用コレクション

        '入力文字列の長さチェック
        '   発注番号
        If chkMaxLength(TextBox2) = False Then
            MsgBox("発注番号の文字列長が制限を越えています。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            TextBox2.SelectAll()
            TextBox2.Focus()
            Exit Sub
        End If
        '   仕入先CD
        If chkMaxLength(TextBox6) = False Then
            MsgBox("仕入先CDの文字列長が制限を越えています。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            TextBox6.SelectAll()
            TextBox6.Focus()
            Exit Sub
        End If
        '   担当者CD
        If chkMaxLength(TextBox8) = False Then
            MsgBox("担当者CDの文字列長が制限を越えています。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            TextBox8.SelectAll()
            TextBox8.Focus()
            Exit Sub
        End If
        '       受入数量
        If chkMaxLength(TextBox10) = False Then
            MsgBox("数量の文字列長が制限を越えています。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            TextBox10.SelectAll()
            TextBox10.Focus()
            Exit Sub
        End If
        '   受入単価
        If chkMaxLength(TextBox11) = False Then
            MsgBox("受入単価の文字列長が制限を越えています。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            TextBox11.SelectAll()
            TextBox11.Focus()
            Exit Sub
        End If
        '   棚番CD
        If chkMaxLength(TextBox12) = False Then
            MsgBox("棚番CDの文字列長が制限を越えています。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            TextBox12.SelectAll()
            TextBox12.Focus()
            Exit Sub
        End If

        '仕入先、担当者、棚番のマスタチェック
        If SiiCheck(True) AndAlso SyaCheck(True) AndAlso LocCheck(True) Then

            'データチェック
            '数量入力補正
            If Trim(TextBox10.Text) = "" Then   '入力されていない場合
                ' The three master checks short-circuit, so only the first unknown code is
                ' reported and focused; if any fails, the handler ends without updating. A blank
                ' quantity is then saved as 0.
                TextBox10.Text = "0"           'ゼロをセット
            End If

            '入力値の数値チェック
            Dim ITc As Integer = 1
            ' TryParse accepts only whole numbers, so "1.5" fails here even though the key filter
            ' lets '.' through. A value like "-3" parses and is then rejected by the range test,
            ' as is "1000000", one above 999999.
            If Integer.TryParse(Trim(TextBox10.Text), ITc) = False Then '入力文字列が数値に変換できない場合
                MsgBox("入荷数の値が不正です。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
                TextBox10.SelectAll()
                TextBox10.Focus()
                Exit Sub

                '入力値の範囲チェック（0から999999）
            ElseIf Integer.Parse(Trim(TextBox10.Text)) < 0 Or Integer.Parse(Trim(TextBox10.Text)) > 999999 Then
                MsgBox("入荷数の値が不正です。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
                TextBox10.SelectAll()
                TextBox10.Focus()
                Exit Sub
            End If

            '受入単価入力補正
            If Trim(TextBox11.Text) = "" Then   '入力されていない場合
                ' A blank unit price likewise becomes 0 before it is parsed.
                TextBox11.Text = "0"           'ゼロをセット
            End If

            '入力値の数値チェック
            Dim DTc As Double = 1
            ' The range is 0 to 99999999.99, and "99999999.99" is 11 characters, the price box's
            ' MaxLength. The parsed value, not the text, is bound into the UPDATE.
            If Double.TryParse(Trim(TextBox11.Text), DTc) = False Then '入力文字列が数値に変換できない場合
                ' TryParse fails for text such as "1.2.3". Text that parses, such as "-0.5" or
                ' "100000000", falls through to the range test below and is rejected there.
                MsgBox("受入単価の値が不正です。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
                TextBox11.SelectAll()
                TextBox11.Focus()
                Exit Sub

                '入力値の範囲チェック（0から99999999.99）
            ElseIf Not (Double.Parse(Trim(TextBox11.Text)) >= 0 And Double.Parse(Trim(TextBox11.Text)) <= 99999999.99) Then
                MsgBox("受入単価の値が不正です。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
                TextBox11.SelectAll()
                TextBox11.Focus()
                Exit Sub
            End If

            '同一データチェック
            If DataCheck() = True Then      '同一データがある場合
                ' DataCheck is true only when the date was changed and another row already has the
                ' new date with the same item code and lot number. The update would then leave two
                ' rows with the same three values, so it is refused.
                MsgBox("同一の入荷日が存在した為、訂正できません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
                TextBox10.SelectAll()
                TextBox10.Focus()
                Exit Sub
            End If

            '登録確認メッセージ
            If MsgBox("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
                ' Answering No returns to the quantity box without saving, and cSelectListNyu
                ' stays empty.
                TextBox10.Focus()
                Exit Sub
            End If

            'DB制御クラスのインスタンスの開放およびインスタンス生成
            If Not (CDbCtrl Is Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl               'DB制御バスのインスタンス生成

            '訂正データの入荷データへの上書き
            CmdString = "UPDATE 入荷データ SET " & _
                    "入荷日付 = '" & Trim(DateTimePicker1.Text) & "'," & _
                    "発注番号 = '" & SqlText(Trim(TextBox2.Text)) & "'," & _
                    "棚番コード = '" & SqlText(Trim(TextBox12.Text)) & "'," & _
                    "仕入先コード = '" & SqlText(Trim(TextBox6.Text)) & "'," & _
                    "担当者コード = '" & SqlText(Trim(TextBox8.Text)) & "'," & _
                    "入庫数 = " & Trim(TextBox10.Text) & "," & _
                    "受入単価 = ? " & _
                    "WHERE 物品コード IS NOT NULL AND 入荷日付 = '" & SqlText(NyuDate) & "' " & _
                    "AND 物品コード = '" & SqlText(HinCode) & "' AND ロット番号 = '" & SqlText(LotNo) & "'"
            ' The WHERE clause uses the key the form was opened with, not the edited date. Item
            ' code and lot number are never changed, so the rows matching the loaded key are
            ' rewritten with the new date. The quantity text goes into the SQL unquoted, which the
            ' integer check above allows. A result below zero counts as failure and leaves
            ' cSelectListNyu empty.
            If CDbCtrl.QueryDbByCmdExecute(CmdString, DTc) < 0 Then
                MsgBox("入荷データ登録でエラーが発生しました。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If

            '一覧再表示用クラスの作成
            '   入力されたデータの一覧画面への反映
            If Not (cSelectListNyu Is Nothing) Then
                cSelectListNyu = Nothing
            End If
            cSelectListNyu = New Collection
            ' The row holds the box texts as shown, including any blank quantity or price already
            ' turned into "0". Its keys are the column names used in DataFind's query.
            nRow = New Collection
            nRow.Add(DateTimePicker1.Text, "入荷日付")
            nRow.Add(TextBox2.Text, "発注番号")
            nRow.Add(TextBox6.Text, "仕入先コード")
            nRow.Add(TextBox7.Text, "仕入先名")
            nRow.Add(TextBox8.Text, "担当者コード")
            nRow.Add(TextBox9.Text, "担当者名")
            nRow.Add(TextBox10.Text, "入庫数")
            nRow.Add(TextBox11.Text, "受入単価")
            nRow.Add(TextBox12.Text, "棚番コード")
            nRow.Add(TextBox13.Text, "棚番名")
            cSelectListNyu.Add(nRow)
            ' After a save the form closes with one row in cSelectListNyu; F09 and every failed
            ' check leave it with none.
            Close()

        End If

    End Sub

    '       F09クリックイベント
    Private Sub BtnFnc09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc09.Click

        '   入荷データ訂正登録、削除用
        If Not (cSelectListNyu Is Nothing) Then
            cSelectListNyu = Nothing
        End If
        ' An empty collection marks a cancel, and nothing is written to the database.
        cSelectListNyu = New Collection

        Close()

    End Sub
    '   ここまで　フォームのコントロールイベント  ========


    '   ここから　データ操作・判定等メソッド    ========

    '       SQL文字列リテラル用のエスケープ
    Private Function SqlText(ByVal Value As String) As String

        ' Doubling each single quote keeps the value inside its quoted SQL literal; for example,
        ' A'B becomes A''B.
        Return Replace(Value, "'", "''")

    End Function

    '       テキストボックスのクリア
    Private Sub DispClear()

        '訂正日付
        DateTimePicker1.Value = DateAndTime.Today          '日付設定

        '発注番号
        TextBox2.Text = ""          '発注番号クリア


        '発注番号
        TextBox2.Text = ""          '発注番号クリア

        '物品コード
        TextBox3.Text = ""          '物品コードクリア

        '物品名
        TextBox4.Text = ""          '物品名クリア

        '物品コード
        TextBox3.Text = ""          '物品コードクリア

        '物品名
        TextBox4.Text = ""          '物品名クリア

        'ロット番号
        TextBox5.Text = ""          'ロット番号クリア

        '仕入先コード
        TextBox6.Text = ""          '仕入先コードクリア

        '仕入先名
        TextBox7.Text = ""          '仕入先名クリア

        '担当者コード
        TextBox8.Text = ""          '担当者コードクリア

        '担当者名
        TextBox9.Text = ""          '担当者名クリア

        '入荷数
        TextBox10.Text = ""          '入荷数クリア

        '受入単価
        TextBox11.Text = ""          '受入単価クリア

        '棚番コード
        TextBox12.Text = ""          '棚番コードクリア

        '棚番名
        TextBox13.Text = ""          '棚番名クリア

    End Sub

    '       テキストボックスへのデータのセット
    Private Sub DataFind()

        ' The record is matched on the three public key fields, each escaped by SqlText. The left
        ' outer joins keep the record even when a code has no master row. 型式 is selected but not
        ' shown.
        Dim CmdString As String     'SQLコマンド格納文字列変数
        Dim Rc As Collection = Nothing        'レコードセットのコレクション

        '送信SQLの作成
        CmdString = "SELECT A.入荷日付, A.発注番号, A.物品コード, B.物品名, " & _
            "B.型式, A.ロット番号, A.入庫数, A.受入単価, A.仕入先コード, " & _
            "C.仕入先名, A.担当者コード, D.担当者名, A.棚番コード, E.棚番名 " & _
            "FROM 入荷データ A " & _
            "LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " & _
            "LEFT OUTER JOIN 仕入先マスタ C ON (A.仕入先コード = C.仕入先コード) " & _
            "LEFT OUTER JOIN 担当者マスタ D ON (A.担当者コード = D.担当者コード) " & _
            "LEFT OUTER JOIN 棚番マスタ E ON (A.棚番コード = E.棚番コード) " & _
            "WHERE A.物品コード IS NOT NULL " & _
            "AND A.入荷日付 = '" & SqlText(NyuDate) & "' " & _
            "AND A.物品コード = '" & SqlText(HinCode) & "' AND A.ロット番号 = '" & SqlText(LotNo) & "'"

        ' Only the first returned row fills the boxes, read by column name. If no row is found,
        ' the boxes keep what DispClear set and focus is not moved to the date.
        If Not (Rc Is Nothing) Then
            Rc = Nothing
        End If

        'SQLの送信およびレコードセットの取得
        Rc = CDbCtrl.SelectDbByCmdArray(CmdString)
        '分納データ行の設定内容をテキストボックスに表示
        If Not (Rc.Count = 0) Then
            '訂正日付
            DateTimePicker1.Text = Rc.Item(1).Item("入荷日付")
            '発注番号
            TextBox2.Text = Rc.Item(1).Item("発注番号")
            '物品コード
            TextBox3.Text = Rc.Item(1).Item("物品コード")
            '物品名
            TextBox4.Text = Rc.Item(1).Item("物品名")
            'ロット番号
            TextBox5.Text = Rc.Item(1).Item("ロット番号")
            '仕入先コード
            TextBox6.Text = Rc.Item(1).Item("仕入先コード")
            '仕入先名
            TextBox7.Text = Rc.Item(1).Item("仕入先名")
            '担当者コード
            TextBox8.Text = Rc.Item(1).Item("担当者コード")
            '担当者名
            TextBox9.Text = Rc.Item(1).Item("担当者名")
            '入荷数
            TextBox10.Text = Rc.Item(1).Item("入庫数")
            '受入単価
            TextBox11.Text = Rc.Item(1).Item("受入単価")
            '棚番コード
            TextBox12.Text = Rc.Item(1).Item("棚番コード")
            '棚番名
            TextBox13.Text = Rc.Item(1).Item("棚番名")

            '入荷日にフォーカス
            DateTimePicker1.Focus()
        End If

    End Sub

    '       入荷データの更新に係る入荷日の重複をチェックする処理
    Private Function DataCheck() As Boolean

        ' Returns True only when the edited date differs from NyuDate and a row with the new date,
        ' HinCode and LotNo already exists.
        Dim CmdString As String     'SQLコマンド文字列格納変数
        Dim Rc As Collection = Nothing        'レコードセットコレクション

        ' The dates are compared as text, so the picker's text must be in the same form as NyuDate
        ' for an unchanged date to skip the query.
        If DateTimePicker1.Text = NyuDate Then
            Return (False) '日付に変更がない場合は重複なし
        End If

        'DB制御クラスのインスタンスの開放およびインスタンス生成
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl               'DB制御バスのインスタンス生成

        '入荷データの存在チェック
        CmdString = "SELECT 入荷日付, 物品コード, ロット番号, 仕入先コード " & _
        "FROM 入荷データ WHERE 物品コード IS NOT NULL " & _
        "AND 入荷日付 = '" & DateTimePicker1.Text & "' " & _
        "AND 物品コード = '" & SqlText(HinCode) & "' AND ロット番号 = '" & SqlText(LotNo) & "'"
        If Not (Rc Is Nothing) Then
            Rc = Nothing
        End If
        ' Any returned row counts as a clash; the selected columns themselves are not read.
        Rc = CDbCtrl.SelectDbByCmdArray(CmdString)
        If Rc.Count = 0 Then    '入荷日が重複していない場合
            Return (False)
        Else                    '入荷日が重複している場合
            Return (True)
        End If

    End Function



    '   マスタ参照処理
    '       仕入先
    Private Function SiiCheck(ByVal Check As Boolean) As Boolean

        ' With a code entered, returns False if 仕入先マスタ has no match, and True with the name shown
        ' if it does. A blank code counts as valid and clears the name. Check True adds a warning
        ' and puts focus back on the code; the F01 handler uses that mode.
        Dim CmdString As String                 'SQLコマンド格納文字列変数
        Dim Rc As Collection = Nothing          'レコードセットコレクション
        ' The code is trimmed here and escaped by SqlText before it goes into the query.
        Dim SiiCode As String = Trim(TextBox6.Text) '仕入先入力値の取得  

        If Not (Trim(SiiCode)) = "" Then        '入力値がある場合
            'DB制御クラスのインスタンスの開放およびインスタンス生成
            If Not (CDbCtrl Is Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl                       'DB制御バス用クラスインスタンス生成

            'SQLコマンドの設定
            CmdString = "SELECT 仕入先コード, 仕入先名 FROM 仕入先マスタ " & _
                "WHERE 仕入先コード = '" & SqlText(Trim(SiiCode)) & "'"

            'SQLコマンドの送信およびレコードセットの受信
            If Not (Rc Is Nothing) Then
                Rc = Nothing
            End If
            Rc = CDbCtrl.SelectDbByCmdArray(CmdString)

            ' Rc.Item(1) is read only when at least one row came back, so an empty result never
            ' reaches the name lookup.
            If Rc.Count = 0 Then            '仕入先未登録の場合
                If Check = True Then        '照合チェック処理用の場合
                    MsgBox("仕入先CDはマスタに未登録です。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
                    TextBox7.Text = ""
                    TextBox6.SelectAll()
                    TextBox6.Focus()
                End If
                Return (False) '仕入先未登録戻り値
            Else
                '仕入先名の表示
                TextBox7.Text = Rc.Item(1).Item("仕入先名")
            End If
        Else                                '仕入先入力値がない場合
            '仕入先名の表示（仕入先名クリア）
            TextBox7.Text = ""
        End If

        Return (True) '仕入先登録済戻り値 

    End Function

    '       担当者
    Private Function SyaCheck(ByVal Check As Boolean) As Boolean

        ' Same steps as SiiCheck, for the staff code and 担当者マスタ; a blank staff code also passes.
        Dim CmdString As String                 'SQLコマンド格納文字列変数
        Dim Rc As Collection = Nothing          'レコードセットコレクション
        Dim SyaCode As String = Trim(TextBox8.Text) '担当者入力値の取得  

        If Not (Trim(SyaCode)) = "" Then        '入力値がある場合
            'DB制御クラスのインスタンスの開放およびインスタンス生成
            If Not (CDbCtrl Is Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl                       'DB制御バス用クラスインスタンス生成

            'SQLコマンドの設定
            CmdString = "SELECT 担当者コード, 担当者名 FROM 担当者マスタ " & _
                "WHERE 担当者コード = '" & SqlText(Trim(SyaCode)) & "'"

            'SQLコマンドの送信およびレコードセットの受信
            If Not (Rc Is Nothing) Then
                Rc = Nothing
            End If
            Rc = CDbCtrl.SelectDbByCmdArray(CmdString)

            If Rc.Count = 0 Then            '担当者未登録の場合
                If Check = True Then        '照合チェック処理用の場合
                    MsgBox("担当者CDはマスタに未登録です。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
                    TextBox9.Text = ""
                    TextBox8.SelectAll()
                    TextBox8.Focus()
                End If
                Return (False) '担当者未登録戻り値
            Else
                '担当者名の表示
                TextBox9.Text = Rc.Item(1).Item("担当者名")
            End If
        Else                                '担当者入力値がない場合
            '担当者名の表示（担当者名クリア）
            TextBox9.Text = ""
        End If

        Return (True) '担当者登録済戻り値 

    End Function

    '       棚番
    Private Function LocCheck(ByVal Check As Boolean) As Boolean

        ' Same steps as SiiCheck, for the location code and 棚番マスタ. A blank location code passes as
        ' valid, so an unlocked location can be saved as an empty string.
        Dim CmdString As String                 'SQLコマンド格納文字列変数
        Dim Rc As Collection = Nothing          'レコードセットコレクション
        Dim LocCode As String = Trim(TextBox12.Text) '棚番入力値の取得  

        If Not (Trim(LocCode)) = "" Then        '入力値がある場合
            'DB制御クラスのインスタンスの開放およびインスタンス生成
            If Not (CDbCtrl Is Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl                       'DB制御バス用クラスインスタンス生成

            'SQLコマンドの設定
            CmdString = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ " & _
                "WHERE 棚番コード = '" & SqlText(Trim(LocCode)) & "'"

            'SQLコマンドの送信およびレコードセットの受信
            If Not (Rc Is Nothing) Then
                Rc = Nothing
            End If
            Rc = CDbCtrl.SelectDbByCmdArray(CmdString)

            If Rc.Count = 0 Then            '棚番未登録の場合
                If Check = True Then        '照合チェック処理用の場合
                    MsgBox("棚番CDはマスタに未登録です。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
                    TextBox13.Text = ""
                    TextBox12.SelectAll()
                    TextBox12.Focus()
                End If
                Return (False) '棚番未登録戻り値
            Else
                '棚番名の表示
                TextBox13.Text = Rc.Item(1).Item("棚番名")
            End If
        Else                                '棚番CD入力値がない場合
            '棚番名の表示（棚番名クリア）
            TextBox13.Text = ""
        End If

        ' Reached both for a blank code and for a code found in the master.
        Return (True) '棚番登録済戻り値 

    End Function


End Class
