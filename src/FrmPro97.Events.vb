' Form for importing one of seven kinds of stock or master data from Excel or CSV into a
' per-terminal temp table, checking the rows in DataGridView1, writing them to the live tables and
' exporting the rows the import flagged. ComboBox1.SelectedIndex (0–6) chooses the data kind in
' every handler, and its Tag holds the folder of the last file picked for import. The
' PRO97/IMP-FILE-TYPE value in Zaiko10.Ini is read again in Shown, import and export, so captions,
' dialog filters and routines all follow it (0 Excel, otherwise CSV). Shown runs TableDelete then
' TableCreate before selecting index 0 fires DataRead, and FormClosing runs TableDelete again once
' the user confirms. GridDT, SaveDT, CDbCtrl and CDbPost are form fields shared by these handlers.
Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

    'クラス定義

    'フォームロード時処理
    Private Sub FrmPro97_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'クラスインスタンス生成
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' Any earlier instance is dropped and a new one made; CDbPost below gets its own separate
        ' ClassDbCtrl, so the two never share one object.
        CDbCtrl = New ClassDbCtrl

        '郵便番号検索用
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl
    End Sub

    'フォーム描画処理
    Private Sub FrmPro97_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '入力用テーブル削除
        TableDelete()

        '入力用テーブル作成
        TableCreate()

        'コンボボックスフォーカス設定
        ComboBox1.Tag = ""
        ' Clearing Tag makes the first import dialog open on the desktop. Setting index 0 raises
        ' SelectedIndexChanged when the index actually changes, so DataRead runs only after the
        ' input tables have been rebuilt above.
        ComboBox1.SelectedIndex = 0
        ComboBox1.Focus()

        '行ヘッダー表示設定
        DataGridView1.RowHeadersVisible = False

        'データグリッド初期設定
        DataGridView1.Dock = DockStyle.None
        ' The grid is undocked and given a small height before going back to Fill, so its final
        ' size comes from the Fill layout and not from a designer height.
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        '最大化設定'
        If gMaxSize = 1 Then
            ' Only a gMaxSize of 1 maximizes; any other value keeps the window state set in the
            ' designer.
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Integer.Parse throws FormatException on a non-numeric INI value. 0 gives the Excel
        ' captions and any other integer the CSV ones; the import and export handlers apply the
        ' same test.
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO97")) = 0 Then
            BtnFnc02.Text = "Excel ｲﾝﾎﾟｰﾄ"
            BtnFnc09.Text = "ｴﾗｰﾃﾞｰﾀ Excel出力"
        Else
            BtnFnc02.Text = "Csv ｲﾝﾎﾟｰﾄ"
            BtnFnc09.Text = "ｴﾗｰﾃﾞｰﾀ Csv出力"
        End If

    End Sub

    'フォームクロース処理
    Private Sub FrmPro97_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim Ans As MsgBoxResult

        '更新が確定していないデータが存在する場合
        If DataGridView1.RowCount <> 0 Then
            ' Any row left in the grid counts as not yet written. Answering No cancels the close
            ' and returns before the cleanup, so the input tables and DB instances stay as they
            ' are.
            Ans = MsgBox("更新されていないデータが存在します。" & vbCrLf & vbCrLf & "よろしいですか？", vbYesNo + vbQuestion, "確認")
            If Ans <> vbYes Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        '入力用テーブル削除
        TableDelete()

        'データテーブル削除
        If GridDT IsNot Nothing Then
            ' Once the user confirms, the shared tables and both DB instances are set to Nothing
            ' after TableDelete has run.
            GridDT = Nothing
        End If

        If SaveDT IsNot Nothing Then
            SaveDT = Nothing
        End If

        'クラスインスタンス削除
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If

        '郵便番号検索インスタンス削除'
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If

    End Sub

    'KeyDownイベント（フォーム）
    Private Sub FrmPro97_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim FgFoward As Boolean

        ' Plain Enter moves focus forward and Shift+Enter moves it back. The test is equality, so
        ' Ctrl+Shift+Enter still moves forward; the extra True arguments limit the move to tab
        ' stops, include nested controls and wrap at the ends.
        FgFoward = True
        If e.Modifiers = Keys.Shift Then
            FgFoward = False
        End If

        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, FgFoward, True, True, True)
        End Select

    End Sub

    'コンボボックス選択index変更イベント処理
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Every index change, including the one made in Shown, reloads the grid for the newly
        ' chosen data kind.
        DataRead()
    End Sub

    'Inportボタン処理 
    Private Sub BtnFnc02_Click(sender As Object, e As EventArgs) Handles BtnFnc02.Click
        Dim DialogRet As DialogResult
        Dim FileDialog As New OpenFileDialog 'コモンダイアログクラス(OpenFileDialog)のオブジェクト作成 

        'Excel取込'
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO97")) = 0 Then
            ' Both branches open in the folder of the last accepted import file held in
            ' ComboBox1.Tag, or on the desktop while Tag is still empty.
            FileDialog.Title = "Excelｲﾝﾎﾟｰﾄ"       'タイトル名
            FileDialog.FileName = ""                   'ファイル名初期値
            FileDialog.DefaultExt = "Xlsx"             '拡張子初期値
            FileDialog.Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"
            '保存フォルダ
            If ComboBox1.Tag = "" Then
                FileDialog.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
            Else
                FileDialog.InitialDirectory = ComboBox1.Tag
            End If

        Else
            '-- [FREE-CSV] --'
            FileDialog.Title = "CsvFileｲﾝﾎﾟｰﾄ"        'タイトル名
            FileDialog.FileName = ""                   'ファイル名初期値
            FileDialog.DefaultExt = "Csv"              '拡張子初期値
            FileDialog.Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
            '保存フォルダ
            If ComboBox1.Tag = "" Then
                FileDialog.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
            Else
                FileDialog.InitialDirectory = ComboBox1.Tag
            End If
        End If


        'ファイルのオープンのダイアログ表示（戻り値がOKならOpen)
        DialogRet = FileDialog.ShowDialog()

        ' The folder is saved to Tag before the import runs, so the next dialog opens there even
        ' if this import fails.
        If DialogRet = DialogResult.OK Then
            'フォルダパスの保存'
            ComboBox1.Tag = System.IO.Path.GetDirectoryName(FileDialog.FileName)

            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO97")) = 0 Then
                'Excel取込'
                Select Case ComboBox1.SelectedIndex
                    ' The index chooses the import routine for that data kind; an index outside
                    ' 0–6 imports nothing but still moves focus to the grid.
                    Case Is = 0
                        ExcelImportHin(FileDialog.FileName)
                    Case Is = 1
                        ExcelImportZai(FileDialog.FileName)
                    Case Is = 2
                        ExcelImportLoc(FileDialog.FileName)
                    Case Is = 3
                        ExcelImportSya(FileDialog.FileName)
                    Case Is = 4
                        ExcelImportSii(FileDialog.FileName)
                    Case Is = 5
                        ExcelImportTok(FileDialog.FileName)
                    Case Is = 6
                        ExcelImportCat(FileDialog.FileName)
                End Select
            Else
                '-- [FREE-CSV] --'
                Select Case ComboBox1.SelectedIndex
                    Case Is = 0
                        CsvImportHin(FileDialog.FileName)
                    Case Is = 1
                        CsvImportZai(FileDialog.FileName)
                    Case Is = 2
                        CsvImportLoc(FileDialog.FileName)
                    Case Is = 3
                        CsvImportSya(FileDialog.FileName)
                    Case Is = 4
                        CsvImportSii(FileDialog.FileName)
                    Case Is = 5
                        CsvImportTok(FileDialog.FileName)
                    Case Is = 6
                        CsvImportCat(FileDialog.FileName)
                End Select
            End If

            'グリッドフォーカス設定
            DataGridView1.Focus()

        End If

        ' Dispose is reached on both the OK and the Cancel paths.
        FileDialog.Dispose()

    End Sub

    '取込処理ボタン処理 
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        Dim i As Integer
        Dim ColSeq As Integer
        Dim FgSeq As Integer = 0
        Dim Ans As MsgBoxResult


        '検索が実行されていない場合
        If GridDT Is Nothing Then
            ' A GridDT that is still Nothing stops the update before any grid row is looked at.
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        'データグリッドの行数チェック
        If DataGridView1.RowCount = 0 Then
            MsgBox("更新できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        '取込済みチェック用列項番設定
        Select Case ComboBox1.SelectedIndex
            ' ColSeq is the grid column that holds each row's import result, and it differs for
            ' each data kind. An index with no case here leaves ColSeq at 0.
            Case Is = 0    '物品マスタ
                ColSeq = 17
            Case Is = 1    '在庫テーブル
                ColSeq = 7
            Case Is = 2    '棚番マスタ
                ColSeq = 3
            Case Is = 3    '担当者マスタ
                ColSeq = 14
            Case Is = 4    '仕入先マスタ
                ColSeq = 11
            Case Is = 5    '出荷先マスタ
                ColSeq = 11
            Case Is = 6    'カテゴリ
                ColSeq = 2
        End Select

        'データグリッドの対象データの件数数取得
        For i = 0 To DataGridView1.RowCount - 1
            ' Moving CurrentCell to column 1 of row i makes CurrentRow point at that row. A row
            ' counts as pending when its result cell is empty or getMidB(value, 0, 4) returns 警告.
            ' Example: results "", "警告…" and "エラー" give FgSeq 2. The Or does not short-circuit, so
            ' getMidB runs even for empty cells.
            DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)

            If DataGridView1.CurrentRow.Cells(ColSeq).Value = "" Or getMidB(DataGridView1.CurrentRow.Cells(ColSeq).Value, 0, 4) = "警告" Then
                'カウントアップ'
                FgSeq = FgSeq + 1
            End If

        Next i

        'カーソル位置を先頭に設定'
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)

        '対象データが存在しない'
        If FgSeq = 0 Then
            MsgBox("更新できるデータが存在しません。", vbExclamation, "警告")
            Exit Sub
        End If

        '登録実行確認
        Ans = MsgBox("更新します。" & vbCrLf & vbCrLf & "よろしいですか？", vbYesNo + vbQuestion, "確認")
        ' Declining only returns focus to the grid, and nothing is written.
        If Ans <> vbYes Then
            'グリッドフォーカス設定'
            DataGridView1.Focus()
            Exit Sub
        End If

        Select Case ComboBox1.SelectedIndex
            Case Is = 0    '物品マスタ
                ' The demo limit is checked against the new codes the update will insert, if any; when
                ' it refuses, nothing is written and the update stops.
                Dim NewHin As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT COUNT(DISTINCT 物品コード) AS CNT FROM Temp物品" & String.Format("{0:D3}", gTerminalNo) & " WHERE (Excel取込 = '' OR Excel取込 LIKE '警告%') AND 物品コード NOT IN (SELECT 物品コード FROM 物品マスタ)")
                ' CheckDemoLimit is called only when at least one new code would be inserted; with
                ' a count of 0 the update goes on without it.
                If CInt(NewHin(1).Item("CNT")) > 0 AndAlso CheckDemoLimit("物品マスタ", CInt(NewHin(1).Item("CNT"))) = False Then Exit Sub
                ' When a DataUpdate routine returns False, only the error box is shown. Control
                ' then still reaches DataRead and the completion message below, the same as after
                ' a success.
                If DataUpdateHin() = False Then
                    MsgBox("データ更新中にエラーが発生しました。", vbCritical, "異常")
                End If
            Case Is = 1    '在庫テーブル
                If DataUpdateZai() = False Then
                    MsgBox("データ更新中にエラーが発生しました。", vbCritical, "異常")
                End If
            Case Is = 2    '棚番マスタ
                If DataUpdateLoc() = False Then
                    MsgBox("データ更新中にエラーが発生しました。", vbCritical, "異常")
                End If
            Case Is = 3    '担当者マスタ 
                If DataUpdateSya() = False Then
                    MsgBox("データ更新中にエラーが発生しました。", vbCritical, "異常")
                End If
            Case Is = 4    '仕入先マスタ
                If DataUpdateSii() = False Then
                    MsgBox("データ更新中にエラーが発生しました。", vbCritical, "異常")
                End If
            Case Is = 5    '出荷先マスタ
                If DataUpdateTok() = False Then
                    MsgBox("データ更新中にエラーが発生しました。", vbCritical, "異常")
                End If
            Case Is = 6    'カテゴリ
                If DataUpdateCat() = False Then
                    MsgBox("データ更新中にエラーが発生しました。", vbCritical, "異常")
                End If
        End Select

        'データリードを行い取込処理の更新を行う'
        DataRead()

        '完了メッセージ'
        MsgBox("データ更新が完了しました。", vbInformation, "異常")
        Exit Sub

    End Sub

    'Expボタン処理 
    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click
        Dim strSQL As String

        Dim DialogRet As DialogResult
        Dim SaveFileDialog As SaveFileDialog

        '検索結果データテーブルの削除
        If SaveDT Is Nothing Then
        Else
            ' SaveDT and CDbCtrl are replaced on every export, so each run queries from a new
            ' ClassDbCtrl.
            SaveDT = Nothing
        End If

        'インスタンス削除'
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If

        'クラスインスタンス生成'
        CDbCtrl = New ClassDbCtrl

        'テーブルデータ取得'
        Select Case ComboBox1.SelectedIndex
            ' Each query takes the rows of the terminal's temp table whose Excel取込 is not empty,
            ' in 連番 order. Unlike the pending rule in BtnFnc08, this includes 警告 rows and rows
            ' with any other result text, but leaves out rows whose result is empty.
            Case Is = 0    '物品マスタ
                strSQL = "SELECT 物品コード, 物品名, 型式, 形状寸法, メーカー, 入数, 単位, 受入単価, 払出単価, 最低在庫数, 棚番コード, 仕入先コード, 管理区分, その他1, その他2, その他3, Excel取込 " & _
                         "FROM Temp物品" & String.Format("{0:D3}", gTerminalNo) & " " & _
                         "WHERE 物品コード IS NOT NULL AND Excel取込 <> '' " & _
                         "ORDER BY 連番"
            Case Is = 1    '在庫テーブル
                strSQL = "SELECT 棚番コード, 物品コード, ロット番号, 仕入先コード, 受入単価, 在庫数, Excel取込 " & _
                         "FROM Temp在庫" & String.Format("{0:D3}", gTerminalNo) & " " & _
                         "WHERE 物品コード IS NOT NULL AND Excel取込 <> '' " & _
                          "ORDER BY 連番"
            Case Is = 2    '棚番マスタ
                strSQL = "SELECT 棚番コード, 棚番名, Excel取込 " & _
                         "FROM Temp棚番" & String.Format("{0:D3}", gTerminalNo) & " " & _
                         "WHERE 棚番コード IS NOT NULL AND Excel取込 <> '' " & _
                         "ORDER BY 連番"
            Case Is = 3    '担当者マスタ
                strSQL = "SELECT 担当者コード, 部署, 担当者名, 担当者パスワード, 有効1, 有効2, 有効3, 有効4, 有効5, 有効6, 有効7, 有効8, 有効9, Excel取込 " & _
                         "FROM Temp担当者" & String.Format("{0:D3}", gTerminalNo) & " " & _
                         "WHERE 担当者コード IS NOT NULL AND Excel取込 <> '' " & _
                         "ORDER BY 連番"
            Case Is = 4    '仕入先マスタ
                strSQL = "SELECT 仕入先コード, 仕入先名, 部署, 担当者, 郵便番号, 住所1, 住所2, TEL番号, FAX番号, 備考, Excel取込 " & _
                         "FROM Temp仕入先" & String.Format("{0:D3}", gTerminalNo) & " " & _
                         "WHERE 仕入先コード IS NOT NULL AND Excel取込 <> '' " & _
                         "ORDER BY 連番"
            Case Is = 5    '出荷先マスタ
                strSQL = "SELECT 出荷先コード, 出荷先名, 部署, 担当者, 郵便番号, 住所1, 住所2, TEL番号, FAX番号, 備考, Excel取込 " & _
                         "FROM Temp出荷先" & String.Format("{0:D3}", gTerminalNo) & " " & _
                         "WHERE 出荷先コード IS NOT NULL AND Excel取込 <> '' " & _
                         "ORDER BY 連番"
            Case Is = 6    'カテゴリ
                strSQL = "SELECT カテゴリ, Excel取込 " & _
                         "FROM Tempカテゴリ" & String.Format("{0:D3}", gTerminalNo) & " " & _
                         "WHERE カテゴリ IS NOT NULL AND Excel取込 <> '' " & _
                         "ORDER BY 連番"

            Case Else
                ' An index outside 0–6 leaves the SQL empty, and whatever SelectDbByCmdTable
                ' returns for it decides the path below.
                strSQL = ""
        End Select

        SaveDT = CDbCtrl.SelectDbByCmdTable(strSQL)

        ' A Nothing result is reported as a query error and the export stops before any dialog
        ' opens.
        If SaveDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", vbCritical, "異常")
            Exit Sub
        End If

        '検索が実行されていない場合
        If SaveDT Is Nothing Then
            MsgBox("検索が実行されていません。", vbExclamation, "警告")
            Exit Sub
        End If

        'データの行数チェック'
        If SaveDT.Rows.Count = 0 Then
            ' With no flagged rows, the message names Excel or CSV according to the same INI test
            ' and no dialog opens.
            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO97")) = 0 Then
                MsgBox("Excel出力できるエラーデータが存在しません。", vbExclamation, "警告")
                Exit Sub
            Else
                MsgBox("Csv出力できるエラーデータが存在しません。", vbExclamation, "警告")
                Exit Sub
            End If
        End If

        '日本語見出し対応
        Select Case ComboBox1.SelectedIndex
            Case Is = 0    '物品マスタ
                ' Captions are set by column position, so they depend on the column order of the
                ' matching SELECT above. Columns not listed keep the default DataColumn caption,
                ' which is the column name; for kind 1, column 5 stays 在庫数. Each caption listed
                ' here gets the same extra character added at the end.
                SaveDT.Columns(0).Caption = "物品CD" & ChrW(12288)
                SaveDT.Columns(2).Caption = "カテゴリ" & ChrW(12288)
                SaveDT.Columns(3).Caption = "形状・寸法" & ChrW(12288)
                SaveDT.Columns(5).Caption = "入り数" & ChrW(12288)
                SaveDT.Columns(6).Caption = "単位" & ChrW(12288)
                SaveDT.Columns(10).Caption = "棚番CD" & ChrW(12288)
                SaveDT.Columns(11).Caption = "仕入先CD" & ChrW(12288)
                SaveDT.Columns(13).Caption = "備考１" & ChrW(12288)
                SaveDT.Columns(14).Caption = "備考２" & ChrW(12288)
                SaveDT.Columns(15).Caption = "備考３" & ChrW(12288)
                SaveDT.Columns(16).Caption = "取込結果" & ChrW(12288)
            Case Is = 1    '在庫テーブル
                SaveDT.Columns(0).Caption = "棚番CD" & ChrW(12288)
                SaveDT.Columns(1).Caption = "物品CD" & ChrW(12288)
                SaveDT.Columns(2).Caption = "LotNo." & ChrW(12288)
                SaveDT.Columns(3).Caption = "仕入先CD" & ChrW(12288)
                SaveDT.Columns(4).Caption = "在庫単価" & ChrW(12288)
                SaveDT.Columns(6).Caption = "取込結果" & ChrW(12288)
            Case Is = 2    '棚番マスタ
                SaveDT.Columns(0).Caption = "棚番CD" & ChrW(12288)
                SaveDT.Columns(2).Caption = "取込結果" & ChrW(12288)
            Case Is = 3    '担当者マスタ 
                SaveDT.Columns(0).Caption = "担当者CD" & ChrW(12288)
                SaveDT.Columns(3).Caption = "パスワード" & ChrW(12288)
                SaveDT.Columns(4).Caption = "入荷" & ChrW(12288)
                SaveDT.Columns(5).Caption = "出荷" & ChrW(12288)
                SaveDT.Columns(6).Caption = "入庫" & ChrW(12288)
                SaveDT.Columns(7).Caption = "出庫" & ChrW(12288)
                SaveDT.Columns(8).Caption = "移動" & ChrW(12288)
                SaveDT.Columns(9).Caption = "棚卸" & ChrW(12288)
                SaveDT.Columns(10).Caption = "管理帳票" & ChrW(12288)
                SaveDT.Columns(11).Caption = "マスタ管理" & ChrW(12288)
                SaveDT.Columns(12).Caption = "設定" & ChrW(12288)
                SaveDT.Columns(13).Caption = "取込結果" & ChrW(12288)
            Case Is = 4    '仕入先マスタ 
                SaveDT.Columns(0).Caption = "仕入先CD" & ChrW(12288)
                SaveDT.Columns(10).Caption = "取込結果" & ChrW(12288)
            Case Is = 5    '出荷先マスタ 
                SaveDT.Columns(0).Caption = "出荷先CD" & ChrW(12288)
                SaveDT.Columns(10).Caption = "取込結果" & ChrW(12288)
            Case Is = 6    'カテゴリ 
                SaveDT.Columns(0).Caption = "カテゴリ" & ChrW(12288)
                SaveDT.Columns(1).Caption = "取込結果" & ChrW(12288)
        End Select

        '出力処理'
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "IMP-FILE-TYPE", "PRO97")) = 0 Then
            'EXCEL'
            SaveFileDialog = New SaveFileDialog

            SaveFileDialog.Title = "Excel出力"            'タイトル名
            Select Case ComboBox1.SelectedIndex
                Case Is = 0    '物品マスタ
                    SaveFileDialog.FileName = "物品マスタエラー"           'ファイル名初期値
                Case Is = 1    '在庫テーブル
                    SaveFileDialog.FileName = "在庫データエラー"           'ファイル名初期値
                Case Is = 2    '棚番マスタ
                    SaveFileDialog.FileName = "棚番マスタエラー"           'ファイル名初期値
                Case Is = 3    '担当者マスタ 
                    SaveFileDialog.FileName = "担当者マスタエラー"         'ファイル名初期値
                Case Is = 4    '仕入先マスタ 
                    SaveFileDialog.FileName = "仕入先マスタエラー"         'ファイル名初期値
                Case Is = 5    '出荷先マスタ 
                    SaveFileDialog.FileName = "出荷先マスタエラー"         'ファイル名初期値
                Case Is = 6    'カテゴリ 
                    SaveFileDialog.FileName = "カテゴリ登録エラー"         'ファイル名初期値
            End Select

            SaveFileDialog.DefaultExt = "Xlsx"             '拡張子初期値'
            SaveFileDialog.Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"

            ' Export opens in strDisktopPathName and not in the import folder kept in
            ' ComboBox1.Tag.
            SaveFileDialog.InitialDirectory = strDisktopPathName

            'ファイル保存ダイアログ表示
            '（戻り値が[OK]ならエクセル出力)
            DialogRet = SaveFileDialog.ShowDialog()

            ' vbOK and DialogResult.OK both have the value 1, so this comparison is true when the
            ' user confirms the save.
            If DialogRet = vbOK Then
                'エクセル生成
                XlsFileMake(SaveDT, SaveFileDialog.FileName, 0)
            End If

            SaveFileDialog.Dispose()
        Else
            'CSVFileへ出力
            Dim CsvFileDialog As SaveFileDialog = New SaveFileDialog()
            CsvFileDialog.Title = "CsvFile出力"            'タイトル名
            Select Case ComboBox1.SelectedIndex
                Case Is = 0    '物品マスタ
                    CsvFileDialog.FileName = "物品マスタエラー"           'ファイル名初期値
                Case Is = 1    '在庫テーブル
                    CsvFileDialog.FileName = "在庫データエラー"           'ファイル名初期値
                Case Is = 2    '棚番マスタ
                    CsvFileDialog.FileName = "棚番マスタエラー"           'ファイル名初期値
                Case Is = 3    '担当者マスタ 
                    CsvFileDialog.FileName = "担当者マスタエラー"         'ファイル名初期値
                Case Is = 4    '仕入先マスタ 
                    CsvFileDialog.FileName = "仕入先マスタエラー"         'ファイル名初期値
                Case Is = 5    '出荷先マスタ 
                    CsvFileDialog.FileName = "出荷先マスタエラー"         'ファイル名初期値
                Case Is = 6    'カテゴリ 
                    CsvFileDialog.FileName = "カテゴリ登録エラー"         'ファイル名初期値
            End Select
            CsvFileDialog.DefaultExt = "Csv"              '拡張子初期値
            CsvFileDialog.Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
            '保存先フォルダをデスクトップに設定
            CsvFileDialog.InitialDirectory = strDisktopPathName

            'ファイル保存ダイアログ表示
            '（戻り値が[OK]ならCsvFile出力)
            DialogRet = CsvFileDialog.ShowDialog()
            ' Cancelling writes no file, and the dialog is disposed in both cases.
            If DialogRet = vbOK Then
                'CSVファイル生成
                CsvFileMake(SaveDT, CsvFileDialog.FileName, 0)
            End If
            CsvFileDialog.Dispose()
        End If

    End Sub

    'Returnボタン処理
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        '前メニューへ戻り
        Me.Close()
    End Sub

    'テーブル有無チェック
    Private Function TableCheck(ByRef TableName As String) As Boolean
        Dim strSQL As String
        Dim Rec As Collection = Nothing

        ' Asks SQLite's sqlite_master catalog whether a table with this exact name exists. Single
        ' quotes in the name are doubled so it stays a valid string literal. TableName is passed
        ' ByRef but never changed here.
        strSQL = "SELECT COUNT(*) CNT FROM sqlite_master WHERE type='table' AND name='" & Replace(TableName, "'", "''") & "'"
        If Rec IsNot Nothing Then
            Rec = Nothing
        End If
        Rec = CDbCtrl.SelectDbByCmdArray(strSQL)

        ' A Nothing result shows an error box and returns False. An empty collection also returns
        ' False without any message.
        If Rec Is Nothing Then
            MsgBox("入力用テーブル確認でエラーが発生しました。", vbCritical, "異常")
            Return False
        Else
            If Rec.Count = 0 Then
                Return False
            Else
                ' The Collection is read from index 1, so the first row is Rec(1). A CNT of 0
                ' means no such table exists; any other count returns True.
                If Rec(1).Item("CNT") = 0 Then
                    Return False
                Else
                    Return True
                End If
            End If
        End If
    End Function

End Class
