' Staff lookup dialog. The caller sets LabelPrn before showing the form and reads SyaCode and
' SyaName once it has closed; both are blank when the close button is used. Load creates the
' database object. Shown clears the two filter boxes, sets up the label button and the grid, and
' runs the first search. Every later edit to either box calls DataFind again, which rebuilds
' GridDT and rebinds the grid. Selecting a row copies it out and closes the form, and the label
' button prints the current row when LabelPrn is not zero.
Option Explicit On

Imports System
Imports Zaiko10.CoReports

Public Class FrmWin34
    '-----------------------------------------------------------------------------------
    '   クラス定義
    '-----------------------------------------------------------------------------------
    Private CDbCtrl As ClassDbCtrl = Nothing

    '-----------------------------------------------------------------------------------
    '   構造体定義
    '-----------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------
    '   定数定義
    '-----------------------------------------------------------------------------------
    '
    '-----------------------------------------------------------------------------------
    '   変数定義
    '-----------------------------------------------------------------------------------
    Private GridDT As DataTable
    ''' <summary>
    ''' Filled from grid column 0 when a row is selected and reset to empty by the close button; it
    ''' is public so it can be read after the form has closed.
    ''' </summary>
    Public SyaCode As String = ""
    Public SyaName As String = ""
    ''' <summary>
    ''' Shown reads this once, so it must be set before the form is shown: zero blanks and disables
    ''' the label button, and any other value enables it.
    ''' </summary>
    Public LabelPrn As Integer = 0

    '************************************************************************************
    '　機能：フォームロード処理
    '　引数：なし
    '　戻値：なし
    '************************************************************************************
    Private Sub FrmWin34_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'ｸﾗｽの生成
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        ' DataFind needs this object, and TextBox1_TextChanged skips searching until it exists.
        CDbCtrl = New ClassDbCtrl

    End Sub
    Private Sub FrmWin34_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        'テキストボックスの設定
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox1.Focus()

        If LabelPrn = 0 Then
            BtnFnc04.Text = ""
            BtnFnc04.Enabled = False
        Else
            BtnFnc04.Text = "ラベル  発行"
            BtnFnc04.Enabled = True
        End If

        'データグリッドの配置設定
        DataGridView1.RowHeadersVisible = False

        'データグリッドを画面にあわせる
        '一度Fill解除後再度設定で画面に広げる
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        'グリッドの初期表示
        Call DataFind()

    End Sub

    '************************************************************************************
    '　機能：フォーム終了処理
    '　引数：なし
    '　戻値：なし
    '************************************************************************************
    Private Sub FrmWin34_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        If Not (GridDT Is Nothing) Then
            GridDT = Nothing
        End If
        'DBのクローズ
        If Not (CDbCtrl Is Nothing) Then
            ' With the object cleared, text changes during closing no longer start a search.
            CDbCtrl = Nothing
        End If

    End Sub

    '************************************************************************************
    '　機能：キーイベント
    '　引数：なし
    '　戻値：なし
    '************************************************************************************
    Private Sub FrmWin34_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        '押されているキーがシフトキーのとき
        Dim back As Boolean = (e.Modifiers <> Keys.Shift)
                '押されたキーが Enterキーのとき
                '次コントロールへフォーカス移動
        Select Case e.KeyCode
            Case Keys.Enter
                ' back is True unless Shift alone is held, and it is passed as the forward
                ' argument. Enter therefore moves to the next control and Shift+Enter to the
                ' previous one; for example, Shift+Enter in TextBox2 returns to TextBox1.
                Me.SelectNextControl(Me.ActiveControl, back, True, True, True)
            Case Else
        End Select

    End Sub

    '************************************************************************************
    '　機能：テキストボックス変更イベント処理
    '　引数：sender - 呼び出し元オブジェクト
    '　　　：e - 呼び出し元イベント
    '　戻値：なし
    '************************************************************************************
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged

        ' This guard keeps DataFind from running before Load has created the database object or
        ' after FormClosing has released it.
        If Not (CDbCtrl Is Nothing) Then
            Call DataFind()
        End If

    End Sub

    '************************************************************************************
    '　機能：データグリッドでのキー操作
    '　引数：sender - 呼び出し元オブジェクト
    '　　　：e - 呼び出し元イベント
    '　戻値：なし
    '************************************************************************************
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown

        Select Case e.KeyCode

            ' Marking Enter as handled stops the grid from acting on the key itself, so the
            ' current row stays where the user left it.
            Case Keys.Enter
                'Enter
                e.Handled = True
            Case Else

        End Select

    End Sub

    '************************************************************************************
    '　機能：データグリッドでのダブルクリック
    '　引数：なし
    '　戻値：なし
    '************************************************************************************
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick

        ' BtnFnc01_Click ignores its arguments, so a double-click behaves exactly like the select
        ' button and uses the current row.
        Call BtnFnc01_Click(sender, e)

    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click

        ' GridDT is Nothing only before the first search or after a failed one, because DataFind
        ' clears it before querying.
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If GridDT.Rows.Count = 0 Then
            MsgBox("選択できるデータが存在しません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' Cells 0 and 2 are code and name, in the column order of the SELECT in DataFind; changing
        ' that column list shifts these indexes.
        SyaCode = DataGridView1.CurrentRow.Cells(0).Value
        SyaName = DataGridView1.CurrentRow.Cells(2).Value
        Close()

    End Sub

    Private Sub BtnFnc04_Click(sender As Object, e As EventArgs) Handles BtnFnc04.Click

        Dim vRet As Integer
        Dim objPrint As MdlCoReports.CCoPrint


        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If GridDT.Rows.Count = 0 Then
            MsgBox("発行できるデータが存在しません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        'ラベルプリンタ設定の確認
        If Trim(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")) = "" Then
            MsgBox("ラベルプリンタが選択されていません", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        '確認メッセージ表示
        If MsgBox("ラベルを印刷します。" & vbCrLf & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") = MsgBoxResult.Yes Then
            '印刷する場合

        Else
            '印刷しない場合
            '担当者コードにカーソルセット
            TextBox1.Focus()
            Exit Sub
        End If


        Dim mPrintName As String = getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")

        ' The print object is built on the drawing control of FrmPro01, which also opens the label
        ' form and is passed to iPrintEnd.
        objPrint = New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
        Try

            '印刷ジョブの開始
            vRet = objPrint.iPrintStart(0, mPrintName, "", "CoReports Document")
            ' Each nonzero result from the job calls is turned into an exception, so the Catch
            ' ends the job through vPrintAbort instead of leaving it open.
            If vRet <> 0 Then
                Throw New ApplicationException("Print Start Error. (" & vRet.ToString & ")")
            End If

            'フォームオープン
            Dim CrForm As CoReports.CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\060-040-BS.Crf")

            'クリア
            CrForm.ClearAllFields()

            ' The code is written into two fields, followed by department and name from columns 1
            ' and 2 of the current row; these field names must exist in the opened label form.
            CrForm.CrObjects("MEI01_01").Text = DataGridView1.CurrentRow.Cells(0).Value
            CrForm.CrObjects("MEI02_01").Text = DataGridView1.CurrentRow.Cells(0).Value
            CrForm.CrObjects("MEI03_01").Text = DataGridView1.CurrentRow.Cells(1).Value
            CrForm.CrObjects("MEI04_01").Text = DataGridView1.CurrentRow.Cells(2).Value

            'フォーム印刷
            vRet = CrForm.PrintOut()
            If vRet <> 0 Then
                Throw New Exception("Err:PrintOut(" & objPrint.sGetErrMessage(vRet))
            End If

            '印刷ジョブの終了
            vRet = objPrint.iPrintEnd(0, FrmPro01)
            If vRet <> 0 Then
                Throw New ApplicationException("Print End Error. " & vRet.ToString & ")")
            End If


        Catch exep As Exception
            ' Any failure from iPrintStart onward lands here: the message is shown first, then the
            ' started job is aborted.
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
            'ジョブの終了
            objPrint.vPrintAbort(0)
        End Try


    End Sub
    '************************************************************************************
    '　機能：閉じるボタン押下
    '　引数：なし
    '　戻値：なし
    '************************************************************************************
    Private Sub BtnFnc05_Click(sender As Object, e As EventArgs) Handles BtnFnc05.Click

        ' Clearing both values tells the caller that nothing was chosen.
        SyaCode = ""
        SyaName = ""
        Close()

    End Sub

    '************************************************************************************
    '　機能：データグリッドの中身を表示する
    '　引数：なし
    '　戻値：なし
    '************************************************************************************
    Private Sub DataFind()

        Dim strSQL As String

        ' Clearing first means a failed query leaves GridDT as Nothing, which both buttons then
        ' report as no search having been run.
        If Not (GridDT Is Nothing) Then
            GridDT = Nothing
        End If

        'SQL文の作成
        If True Then
            '選択されたデータを読み込む
            strSQL = "SELECT 担当者コード, 部署, 担当者名 FROM 担当者マスタ WHERE 担当者コード IS NOT NULL" & " AND " &
                "担当者コード <> '99999'"

            '担当者コード
            If Trim(TextBox1.Text) <> "" Then
                ' Each filter is trimmed and wrapped for a partial match, with single quotes
                ' doubled so they stay inside the literal. For example, "01" adds AND 担当者コード LIKE
                ' '%01%', and O'K becomes '%O''K%'. Empty boxes add nothing, so every row except
                ' code 99999 is listed.
                strSQL = strSQL & " AND 担当者コード LIKE '%" & Replace(Trim(TextBox1.Text), "'", "''") & "%'"
            End If

            '担当者名
            If Trim(TextBox2.Text) <> "" Then
                strSQL = strSQL & " AND 担当者名 LIKE '%" & Replace(Trim(TextBox2.Text), "'", "''") & "%'"
            End If

            '担当者コード順
            strSQL = strSQL & " ORDER BY 担当者コード"

        End If

        'SQL文の実行
        GridDT = CDbCtrl.SelectDbByCmdTable(strSQL)
        ' On error the grid keeps whatever it was last bound to, while GridDT stays Nothing.
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        'dataGridViewにデータセット
        DataGridView1.DataSource = GridDT

        '表示項目設定
        DataGridView1.Columns(0).HeaderText = "担当者CD　"  'ヘッダーテキストの変更

        ' Sorting is turned off on every column so that the rows stay in the ORDER BY sequence the
        ' buttons select from.
        Dim i As Integer
        '指定されたDataGridView の対象列中のセルを右クリックしたときの動作⇒何もしない
        '指定されたDataGridView の各列中のセルを左クリックしたときの動作→なし
        For i = 0 To DataGridView1.ColumnCount - 1
            '各列をソート不可に設定
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            'ヘッダーセルの配置位置設定 (中央)
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        '一旦列幅の自動調節を行う
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        ' Widths measured under DisplayedCells are saved in each column's Tag before auto-sizing
        ' is switched off.
        For i = 0 To DataGridView1.ColumnCount - 1
            '各列の現在の幅をTagプロパティに保存する
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next
        '自動調節モードを解除し、各列の幅を設定する
        '解除しないと、単にDataGridView1.Columns(i).Width を設定しても、自動調節モードがかかっているので無意味
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        ' Restoring the saved widths under None fixes each column at its measured size, and the
        ' user can then resize the columns freely.
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Width = DataGridView1.Columns(i).Tag
        Next
        '列幅のユーザーによる変更を可能とする
        DataGridView1.AllowUserToResizeColumns = True

    End Sub

End Class
