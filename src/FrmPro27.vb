''' <summary>
''' Builds a one-month stock ledger for one item, shows it in the grid, and offers it for Excel/CSV
''' export and for printing. The search handler validates the item code and month, clears this
''' terminal's rows in Temp商品出納, and takes the opening stock from ZaiDateSuu. It then walks days 1
''' to 31 calling JisDatGet, plus NyuDatGet and SyuDatGet when ComboBox3's SelectedIndex is 1. Each
''' of these inserts a row for every record it keeps and carries the running balance in StartZai.
''' GridIndexMax numbers the inserted rows so DataRead can read them back in insertion order into
''' GridDT, which the grid, export and print handlers share. The per-day queries also use GridDT as
''' scratch storage, so DataRead has to run last.
''' </summary>
Public Class FrmPro27
    ''' <summary>
    ''' Controller for the main lookups and for every INSERT/DELETE on Temp商品出納. Several methods
    ''' drop it and create a new instance before use, so the per-day writes go through whichever
    ''' instance was created last.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Second controller, queried only by the per-day SELECTs in JisDatGet, InvDatGet2, NyuDatGet
    ''' and SyuDatGet. Those reads therefore go through a different instance from the INSERTs they
    ''' drive through CDbCtrl.
    ''' </summary>
    Private CDbPost As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Holds the ledger read by DataRead for display, export and print. Nothing means no completed
    ''' search. During a search it is overwritten by each per-day query result.
    ''' </summary>
    Private GridDT As DataTable

    ''' <summary>
    ''' Last 連番 written to Temp商品出納 for this terminal. Each insert increments it first and
    ''' TempTableClear resets it to 0, so the opening row gets 1 and DataRead's ORDER BY 連番 replays
    ''' rows in insertion order.
    ''' </summary>
    Private GridIndexMax As Integer = 0

    Private HinCode As String           '物品コード
    Private HinName As String           '物品名称
    ''' <summary>
    ''' Search month as "yyyy/MM" built from the two combo boxes. The per-day queries append "/dd"
    ''' and the stock checks append "/01", and the results are compared directly with the stored
    ''' date columns.
    ''' </summary>
    Private YyyyMm As String            '年/月
    ''' <summary>
    ''' Same month in 年/月 form, read only for the printed header.
    ''' </summary>
    Private YyyyMmMoji As String        '年/月
    ''' <summary>
    ''' Despite the name, this is the running balance: it starts as the opening stock and every
    ''' inserted movement row updates it, so after the day loop it holds the month-end figure.
    ''' </summary>
    Private StartZai As Integer         '月初在庫
    ''' <summary>
    ''' Date string of the mode-99 record last read by ZaiDateChk or ZaiDateSuu, or "2000/01/01"
    ''' when none exists. ZaiDateSuu uses it as the exclusive lower bound when summing movements.
    ''' </summary>
    Private SaveZaiDate As String       '在庫確定日


    ''' <summary>
    ''' Both controllers must exist before Shown runs, because TempTableClear there deletes through
    ''' CDbCtrl.
    ''' </summary>
    Private Sub FrmPro27_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl
    End Sub

    ''' <summary>
    ''' Resets the inputs to the current year and month with an empty item, sets up the grid and the
    ''' maximise option, labels the export button from the ini setting, and removes leftover temp
    ''' rows for this terminal.
    ''' </summary>
    Private Sub FrmPro27_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ComboBox1.Text = Format(Date.Now, "yyyy")
        ComboBox2.Text = Format(Date.Now, "MM")

        TextBox1.Text = ""
        TextBox2.Text = ""
        ' Index 0 limits a search to 実績データ; index 1 also brings in 入荷/出荷 rows labelled 予定.
        ComboBox3.SelectedIndex = 0

        ComboBox1.Focus()

        DataGridView1.RowHeadersVisible = False
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50 'Fix 
        DataGridView1.Dock = DockStyle.Fill

        '-----------------------------------------------
        '最大属性の設定
        '-----------------------------------------------
        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If

        '=======================================================================================================
        '＊＊＊注意＊＊＊
        '   DataGridView1を画面デザインから配置すると「SortMode」=「Automatic」になっている。
        '   一度画面に配置して以降、「SortMode」=「NotSortable」に設定しても変更されないので
        '   画面デザインから配置するときは、最初の１回はForm_Shownなどで「NotSortable」に設定する。
        '=======================================================================================================

        '-------------------------------------------
        'ini指定される帳票タイプの設定
        ' 0:XLSX,1:CSV
        '-------------------------------------------
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO27")) = 0 Then
            ' Integer.Parse throws if the setting is not an integer. A value of 0 labels the
            ' button for Excel and any other number for CSV, matching the branch BtnFnc08 takes
            ' when it reads the same setting again.
            Me.BtnFnc08.Text = "Excel出力"
        Else
            Me.BtnFnc08.Text = "Csv出力"
        End If

        '表示用テーブルクリア
        TempTableClear()
    End Sub

    ''' <summary>
    ''' TempTableClear has to run before CDbCtrl is released, because it deletes through that
    ''' instance. Temp rows for this terminal are removed on close as well as before each search.
    ''' </summary>
    Private Sub FrmPro27_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '---------------------------------------------------------------------
        '＊＊＊注意＊＊＊
        'フォームのプロパティの「KeyPreview」は「True」にすること
        '---------------------------------------------------------------------
        '表示用テーブルクリア
        TempTableClear()

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Turns Enter into focus movement: forward through the tab order, or backward when Shift is
    ''' the only modifier held. Ctrl+Shift+Enter moves forward, because the test compares against
    ''' Shift alone.
    ''' </summary>
    Private Sub FrmPro27_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim strKey As Boolean      'Enterキーの移動方向（シフト押下時は逆方向）

        '下記でEnterキーの動作がシフト押下で逆になります。
        strKey = Not (e.Modifiers = Keys.Shift)

        Select Case e.KeyCode
            Case Keys.Enter
                ' Starts from the active control, takes the direction from strKey, visits tab-stop
                ' controls only, descends into containers, and wraps around at the ends.
                Me.SelectNextControl(Me.ActiveControl, strKey, True, True, True)
        End Select
    End Sub

    ''' <summary>
    ''' Silent check with no message: fills TextBox2 with the master name when the code exists and
    ''' clears it when it does not.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        HinCheck(False)
    End Sub

    ''' <summary>
    ''' Opens the FrmWin31 picker modally. An empty HinCode afterwards means nothing was picked, and
    ''' both text boxes stay as they were.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dlg = New FrmWin31

        dlg.ShowDialog()

        If dlg.HinCode <> "" Then
            TextBox1.Text = dlg.HinCode
            TextBox2.Text = dlg.HinName

            ' Re-reads the name from 物品マスタ, so TextBox2 ends up with the stored name rather than
            ' the one the dialog returned.
            Call HinCheck(False)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after its values have been read.
        dlg.Dispose()

        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Search. Every early exit happens before the temp table is touched. A refused search
    ''' therefore leaves GridDT as Nothing, so export and print report that no search was run, while
    ''' the grid keeps showing its previous DataSource.
    ''' </summary>
    Private Sub BtnFnc03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc03.Click
        Dim strSQL As String

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        '------------------------------------
        '物品コード入力チェック
        '------------------------------------
        If Trim(TextBox1.Text) = "" Then
            MsgBox("物品CDが未入力です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If

        ' Trimmed copies are kept in fields because the per-day queries and the print header read
        ' them later.
        HinCode = Trim(TextBox1.Text)
        HinName = Trim(TextBox2.Text)

        YyyyMm = ComboBox1.Text & "/" & ComboBox2.Text
        YyyyMmMoji = ComboBox1.Text & "年" & ComboBox2.Text & "月"

        ' Passing True makes an unknown code show a warning and refocus TextBox1. An empty code
        ' cannot reach this point, since it was rejected above.
        If HinCheck(True) = False Then
            Exit Sub
        End If

        ' ZaiDateChk sets SaveZaiDate again, and ZaiDateSuu overwrites it once more for this item
        ' before summing movements.
        SaveZaiDate = ""
        '-----------------------------------------------------------------
        '入力された照会年月が、最後の在庫確定日より過去か調べる
        '-----------------------------------------------------------------
        If ZaiDateChk() = True Then
            ' Reached when the first mode-99 date returned is later than the 1st of the chosen
            ' month.
            MsgBox("指定された在庫確定日以前のデータは検索できません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If

        If MsgBox("検索します。" & vbCrLf & vbCrLf & _
                   "よろしいですか？", _
               MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        '表示用テーブルクリア
        TempTableClear()

        '--------------------------------------------
        '月初在庫採集
        '--------------------------------------------
        StartZai = ZaiDateSuu(HinCode, YyyyMm & "/01")

        ' ZaiDateSuu has just given the stock before the 1st; a -1 from it is stored in StartZai
        ' as it is. TempTableClear reset the counter, so the opening row becomes 連番 1.
        GridIndexMax += 1

        ' Opening row: 区分 is empty and the label 月初在庫数 goes into the 入出庫日付 column, so it shows
        ' where dates do. Both quantity columns are NULL, which the print loop leaves blank.
        strSQL = "INSERT INTO Temp商品出納 " _
               & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
               & "VALUES(  " & gTerminalNo.ToString & ", " _
               & GridIndexMax.ToString & ",'','月初在庫数','','', NULL,'', NULL,'', " & StartZai.ToString & " )"

        CDbCtrl.QueryDbByCmdExecute(strSQL)

        ' Days 1 to 31 are tried for every month; a string such as yyyy/02/30 is only placed into
        ' WHERE clauses and is not parsed in this code. Within a day the order is 実績 rows, then
        ' 入荷, then 出荷, and that order fixes both 連番 and the running balance.
        For d As Integer = 1 To 31
            '------------------------------
            '実績検索
            '------------------------------
            JisDatGet(d)

            ' The 予定 rows added here also move StartZai, so the closing figure then includes
            ' planned receipts and shipments.
            If ComboBox3.SelectedIndex = 1 Then
                '------------------------------
                '入荷検索
                '------------------------------
                NyuDatGet(d)

                '------------------------------
                '出荷検索
                '------------------------------
                SyuDatGet(d)
            End If
        Next

        GridIndexMax += 1

        ' The closing row reuses StartZai, which every inserted row has updated. For example,
        ' opening 100, a receipt of 30 and a shipment of 20 give 月末在庫数 110.
        strSQL = "INSERT INTO Temp商品出納 " _
               & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
               & "VALUES(  " & gTerminalNo.ToString & ", " _
               & GridIndexMax.ToString & ",'','月末在庫数','','', NULL,'', NULL,'', " & StartZai.ToString & " )"

        CDbCtrl.QueryDbByCmdExecute(strSQL)

        '-----------------------
        'データ表示
        '-----------------------
        DataRead()
    End Sub

    ''' <summary>
    ''' Export needs a finished search with at least one row. The ini setting is read again here, so
    ''' a change after the form opened switches the output type while the button label stays as set
    ''' in Shown.
    ''' </summary>
    Private Sub BtnFnc08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc08.Click
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If
        If GridDT.Rows.Count = 0 Then
            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO27")) = 0 Then
                MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Else
                MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            End If
            Exit Sub
        End If
        '--------------------------------
        '空行をタイトルに変換
        '--------------------------------
        GridDT.Columns(0).Caption = "区分 "
        ' These captions are set on the DataTable itself, separately from the grid header texts
        ' set in DataRead. GridDT is what XlsFileMake or CsvFileMake receives.
        GridDT.Columns(2).Caption = "LotNo. "

        '-------------------------------------------
        'ini指定される帳票タイプの出力
        ' 0:XLSX,1:CSV
        '-------------------------------------------
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO27")) = 0 Then
            ' Cancelling the dialog writes nothing. Either way the dialog is disposed and focus
            ' returns to the year combo box.
            Dim ofdExcel As New System.Windows.Forms.SaveFileDialog()
            '上部に表示する説明テキストを指定する
            ofdExcel.Title = "Excel出力"
            'デフォルトでの選択を"ファイル名"に設定
            ofdExcel.FileName = "商品出納帳"
            'デフォルトファイル設定
            ofdExcel.DefaultExt = "Xlsx"
            'デフォルトのフィルタを指定する
            ofdExcel.Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"
            ofdExcel.InitialDirectory = strDisktopPathName

            'ダイアログを表示する
            If ofdExcel.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                '@@@@@@@@@@@@@@@@@@@@@@@@@@
                Call XlsFileMake(GridDT, ofdExcel.FileName, 0)
                '@@@@@@@@@@@@@@@@@@@@@@@@@@
            End If
            ofdExcel.Dispose()
        Else
            ' CSV branch, taken for any ini value other than 0. It differs from the Excel branch
            ' only in dialog title, default extension, filter and the writer called.
            Dim ofdExcel As New System.Windows.Forms.SaveFileDialog()
            '上部に表示する説明テキストを指定する
            ofdExcel.Title = "CsvFile出力"
            'デフォルトでの選択を"ファイル名"に設定
            ofdExcel.FileName = "商品出納帳"
            'デフォルトファイル設定
            ofdExcel.DefaultExt = "Csv"
            'デフォルトのフィルタを指定する
            ofdExcel.Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
            ofdExcel.InitialDirectory = strDisktopPathName

            'ダイアログを表示する
            If ofdExcel.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                '@@@@@@@@@@@@@@@@@@@@@@@@@@
                Call CsvFileMake(GridDT, ofdExcel.FileName, 0)
                '@@@@@@@@@@@@@@@@@@@@@@@@@@
            End If
            ofdExcel.Dispose()
        End If

        '初期処理に戻る
        Me.ComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' Prints GridDT through the ShoSui.Crf form, 50 detail rows per page, with date, page number
    ''' and item/month headers on every page.
    ''' </summary>
    Private Sub BtnFnc09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc09.Click
        Dim i As Integer
        Dim crDoc As CoReports.CrForm

        Dim hPrt As Integer                 'プリンタハンドル
        Dim PageCnt As Integer = 1          'ページ数
        Dim iRowCount As Integer = 1        '行カウンタ
        Dim iRtn As Integer

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If
        If GridDT.Rows.Count = 0 Then
            MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If

        '----------------------------
        '印刷確認ボックスの表示
        '----------------------------
        If MsgBox("商品出納帳を印刷します。" & vbCrLf & vbCrLf & _
                   "よろしいですか？", _
               MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
            '初期処理に戻る
            Me.ComboBox1.Focus()
            Exit Sub
        End If

        ' Both the print helper and the form layout use the drawing control hosted on FrmPro01, so
        ' that control has to be available while printing.
        Dim cCoPrint As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
        Dim p As New System.Drawing.Printing.PrintDocument()
        ' Prints to the system default printer, whose name a new PrintDocument reports.
        Dim sPrinterName As String = p.PrinterSettings.PrinterName

        ' Any failure inside, including a non-zero return turned into an exception, lands in the
        ' Catch, which shows the message and aborts the job started with hPrt.
        Try
            '-------------------------------------------------------------------------------
            ' 印刷開始処理実行
            ' プリンタを初期化し、印刷を開始します。
            ' 戻り値に０以外が返ってきたときは、エラーです。
            '-------------------------------------------------------------------------------
            iRtn = cCoPrint.iPrintStart(hPrt, sPrinterName, "", "CoReports Document")
            ' A non-zero return is an error code. Throwing routes it to the Catch, so nothing is
            ' printed on a printer that failed to start.
            If iRtn <> 0 Then Throw New ApplicationException("Print Start Error. (" & iRtn.ToString() & ")")

            '-------------------------------------------------------------------------------
            '各明細毎に印刷処理
            '-------------------------------------------------------------------------------
            crDoc = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\ShoSui.Crf")
            FrmPro01.AxCrDraw1.Printer.Orientation = 2
            FrmPro01.AxCrDraw1.Printer.PaperSize = 9
            FrmPro01.AxCrDraw1.Printer.PrintScale = 81

            '変数にクリア！
            crDoc.ClearAllFields()

            ' Paging: iRowCount is the 1-based slot for the next row. When it reaches 51, the
            ' filled page is printed, the page number goes up and the fields are cleared before
            ' the row goes into slot 1. With 120 rows, pages print at rows 51 and 101, and the
            ' last 20 rows print after the loop: three pages.
            For i = 0 To GridDT.Rows.Count - 1
                With crDoc

                    '明細行数が５０行を超えたとき
                    If iRowCount > 50 Then

                        'ページカウントプラス
                        PageCnt = PageCnt + 1

                        '明細行数をリセット
                        iRowCount = 1

                        '印刷実行
                        iRtn = .PrintOut()
                        If iRtn <> 0 Then Throw New Exception("Err:PrintOut(" & cCoPrint.sGetErrMessage(iRtn))

                        '帳票プロパティ初期化
                        .ClearAllFields()
                    End If
                    '行カウンタ
                    .CrObjects("DATE").Text = Format(Date.Now, "yyyy/MM/dd")
                    ' The header fields are rewritten for every row because ClearAllFields wipes
                    ' them at each page break.
                    .CrObjects("PAGE").Text = Format(Integer.Parse(CStr(PageCnt)), "###0")

                    'フォームデータセット
                    .CrObjects("HED01").Text = "商品出納帳"
                    .CrObjects("HED02").Text = "年月：" & YyyyMmMoji
                    .CrObjects("HED03").Text = "物品コード：" & HinCode
                    .CrObjects("HED04").Text = "物品名：" & HinName

                    ' ListText(0, iRowCount - 1) places the row in list slot 0 to 49 of each
                    ' field. MEI00 to MEI08 follow GridDT columns 0 to 8 in DataRead's SELECT
                    ' order.
                    .CrObjects("MEI00").ListText(0, iRowCount - 1) = GridDT.Rows(i).Item(0)
                    .CrObjects("MEI01").ListText(0, iRowCount - 1) = GridDT.Rows(i).Item(1)
                    .CrObjects("MEI02").ListText(0, iRowCount - 1) = GridDT.Rows(i).Item(2)
                    .CrObjects("MEI03").ListText(0, iRowCount - 1) = GridDT.Rows(i).Item(3)
                    ' Quantity columns 4, 6 and 8 get thousands separators only when not NULL, so
                    ' the opening/closing rows leave the in/out cells blank. A negative value such
                    ' as the -5 written for a 返却 keeps its sign.
                    If GridDT.Rows(i).Item(4) IsNot DBNull.Value Then
                        .CrObjects("MEI04").ListText(0, iRowCount - 1) = Format(Integer.Parse(CStr(GridDT.Rows(i).Item(4))), "###,##0")
                    End If
                    .CrObjects("MEI05").ListText(0, iRowCount - 1) = GridDT.Rows(i).Item(5)
                    If GridDT.Rows(i).Item(6) IsNot DBNull.Value Then
                        .CrObjects("MEI06").ListText(0, iRowCount - 1) = Format(Integer.Parse(CStr(GridDT.Rows(i).Item(6))), "###,##0")
                    End If
                    .CrObjects("MEI07").ListText(0, iRowCount - 1) = GridDT.Rows(i).Item(7)
                    If GridDT.Rows(i).Item(8) IsNot DBNull.Value Then
                        .CrObjects("MEI08").ListText(0, iRowCount - 1) = Format(Integer.Parse(CStr(GridDT.Rows(i).Item(8))), "###,##0")
                    End If

                    '行カウンタプラス
                    iRowCount = iRowCount + 1

                End With
            Next

            '最後のページを印刷
            If Not (iRowCount = 1) Then
                ' Prints the last page. iRowCount is 1 here only when no row was placed since the
                ' last break, which cannot happen because empty data was rejected and each break
                ' places a row at once. With exactly 50 rows, the loop ends at 51 and this prints
                ' the single page.
                iRtn = crDoc.PrintOut()
                If iRtn <> 0 Then Throw New Exception("Err:PrintOut(" & cCoPrint.sGetErrMessage(iRtn))
            End If

            '-------------------------------------------------------------------------------
            '印刷終了処理実行
            '   戻り値に０以外が返ってきたときは、エラーです。
            '-------------------------------------------------------------------------------
            iRtn = cCoPrint.iPrintEnd(hPrt, FrmPro01)
            ' A non-zero result from iPrintEnd is also treated as a failure, so the Catch aborts
            ' the job.
            If iRtn <> 0 Then Throw New ApplicationException("Print End Error. " & iRtn.ToString & ")")

        Catch
            ' Err.Description carries the message of whichever exception was thrown above.
            MsgBox(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            cCoPrint.vPrintAbort(hPrt)
        End Try

        '初期処理に戻る
        Me.ComboBox1.Focus()
    End Sub

    Private Sub BtnFnc10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc10.Click
        Me.Close()

    End Sub

#Region "自己関数"
    '-----------------------------------------------------------------------------------
    ' 商品出納表示用テーブルクリア
    '-----------------------------------------------------------------------------------
    Private Sub TempTableClear()
        ' Deletes only this terminal's rows (端末番号 = gTerminalNo), so terminals sharing Temp商品出納 do
        ' not clear each other's ledgers.
        Dim strSQL As String
        '--------------------------------------------
        '一時表示テーブルデータのクリア
        '--------------------------------------------
        strSQL = "DELETE FROM Temp商品出納 " _
               & "WHERE 端末番号 = " & gTerminalNo.ToString

        ' A negative result counts as failure: the message is shown and GridIndexMax keeps its old
        ' value.
        If CDbCtrl.QueryDbByCmdExecute(strSQL) < 0 Then
            MsgBox("表示用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Exit Sub
        End If

        ' Restarting at 0 makes the next inserted row 連番 1.
        GridIndexMax = 0
    End Sub

    '-----------------------------------------------------------------------------------
    '商品出納一覧表示
    '-----------------------------------------------------------------------------------
    Private Sub DataRead()
        ' Reloads this terminal's temp rows into GridDT in 連番 order, binds them to the grid and
        ' sizes the columns. It replaces the scratch table the per-day queries left in GridDT.
        Dim strSQL As String

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        ' The nine selected columns fix the indexes used by the grid and print code: 0 区分, 1
        ' 入出庫日付, 2 ロット番号, 3 伝票番号, 4 入庫数, 5 仕入先名, 6 出庫数, 7 出荷先名, 8 在庫数.
        strSQL = "SELECT A.区分, A.入出庫日付, A.ロット番号, A.伝票番号, A.入庫数, A.仕入先名, A.出庫数, " _
               & "A.出荷先名, A.在庫数 " _
               & "FROM Temp商品出納 A " _
               & "WHERE A.端末番号 = " & gTerminalNo.ToString _
               & " ORDER BY A.連番"

        '-----------------------------------------------------------------------------------
        'グリッド データセットの取得
        '-----------------------------------------------------------------------------------
        GridDT = CDbCtrl.SelectDbByCmdTable(strSQL)

        ' On a failed read GridDT stays Nothing, so export and print refuse, while the grid keeps
        ' its previous DataSource.
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Exit Sub
        End If

        '-----------------------------------------------------------------------------------
        'グリッド データソースの設定
        '-----------------------------------------------------------------------------------
        DataGridView1.DataSource = GridDT

        '-----------------------------------------------------------------------------------
        ' データヘッダーセット
        '-----------------------------------------------------------------------------------
        DataGridView1.Columns(0).HeaderText = "区分　"
        DataGridView1.Columns(2).HeaderText = "LotNo.　"
        '-----------------------------------------------------------------------------------
        ' セルの表示位置
        ' DataGridViewContentAlignment.MiddleLeft 
        ' DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------------------------------
        DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Columns 4, 6 and 8 hold quantities and are right-aligned; column 0 (区分) is centred.
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        '-----------------------------------------------------------------------------------
        ' SortModeをNotSortableに変更する   
        '-----------------------------------------------------------------------------------
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            ' Sorting is turned off for each column so rows cannot be reordered away from 連番
            ' order, which the running 在庫数 column depends on.
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        '-----------------------------------------------------------------------------------
        ' 一旦すべての列の幅をCellのサイズに自動調整する      
        '-----------------------------------------------------------------------------------
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        '-----------------------------------------------------------------------------------
        ' 列ヘッダーを含んだ幅を取得し「Tag」にセット
        '-----------------------------------------------------------------------------------
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            ' Tag stores each column's width as fitted to the displayed cells and header while
            ' auto-size is on.
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next
        '-----------------------------------------------------------------------------------
        ' 自動調整をOFFする 
        '-----------------------------------------------------------------------------------
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        '-----------------------------------------------------------------------------------
        ' 「Tag」の幅にする
        '-----------------------------------------------------------------------------------
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            ' Widths are written back from Tag after auto-size is switched off, so the columns
            ' keep the fitted widths and the user can still resize them.
            DataGridView1.Columns(i).Width = CInt(DataGridView1.Columns(i).Tag)
        Next
        '-----------------------------------------------------------------------------------
        ' 手動でサイズ変更できるよう戻す
        '-----------------------------------------------------------------------------------
        DataGridView1.AllowUserToResizeColumns = True

        ' Focus returns to the year combo box, ready for the next search.
        Me.ComboBox1.Focus()
    End Sub

    '-------------------------------------------------------------------------------
    '物品CD存在チェック
    '-------------------------------------------------------------------------------
    Private Function HinCheck(ByVal Check As Boolean) As Boolean
        ' Looks the code up in 物品マスタ and mirrors the result in TextBox2, while Check decides
        ' whether a miss is reported. Returns True for an empty or found code and False for an
        ' unknown one.
        Dim strSQL As String
        Dim ds As Collection = Nothing

        ' An empty code counts as valid here; the search handler rejects it separately before
        ' calling this.
        If Trim(Me.TextBox1.Text) = "" Then
            Me.TextBox2.Text = ""
            HinCheck = True
            Exit Function
        End If

        '------------------------------------
        ' データベース接続
        '------------------------------------
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        '------------------------------------
        ' データベースエンジンの取得
        '------------------------------------
        strSQL = "SELECT 物品コード, 物品名" _
               & " FROM 物品マスタ" _
               & " WHERE 物品コード = '" & SqlStr(Trim(Me.TextBox1.Text)) & "'"

        If ds IsNot Nothing Then
            ds = Nothing
        End If
        ' SelectDbByCmdArray returns a Collection of rows. Collection indexes start at 1, hence
        ' ds(1) for the first row.
        ds = CDbCtrl.SelectDbByCmdArray(strSQL)

        'データが存在しないとき
        If ds.Count = 0 Then
            ' Only the search handler passes True; the LostFocus and picker paths stay silent.
            If Check = True Then
                MsgBox("物品CDはマスタに未登録です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
                Me.TextBox1.SelectAll()
                Me.TextBox1.Focus()
            End If

            ' The name is cleared on a miss so a stale name does not stay beside an unknown code.
            Me.TextBox2.Text = ""
            HinCheck = False
            Exit Function
        End If

        '-----------------------
        '存在する場合
        '-----------------------
        Me.TextBox2.Text = ds(1).Item("物品名")

        HinCheck = True
    End Function

    '-------------------------------------------------------------------------------
    '在庫確定日現在の物品コードの在庫数を求める
    '-------------------------------------------------------------------------------
    Private Function ZaiDateSuu(ByVal HinCode As String, ByVal ZaiDate As String) As Integer
        ' Computes the stock of HinCode just before ZaiDate. It starts from the item's mode-99
        ' record (its 入庫数 as the confirmed quantity), or from 0 at 2000/01/01 if there is none,
        ' then adds the movements dated strictly between that date and ZaiDate. The HinCode
        ' parameter hides the field of the same name.
        Dim strSQL As String
        Dim ds As Collection = Nothing

        Dim Suryo As Integer = 0

        '------------------------------------
        '実績処理モード99 在庫確定日付を調査
        '-----------------------------------
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        ' Mode-99 rows for this item; only the first returned row is used.
        strSQL = "SELECT 物品コード, 入庫数, 実績日付" _
               & " FROM 実績データ" _
               & " WHERE 処理モード = 99" _
               & " AND 物品コード = '" & SqlStr(HinCode) & "'"

        If ds IsNot Nothing Then
            ds = Nothing
        End If
        ds = CDbCtrl.SelectDbByCmdArray(strSQL)

        If ds.Count <> 0 Then
            ' Dates are compared as strings, which relies on both sides sharing one zero-padded
            ' yyyy/MM/dd layout. A confirmed date after ZaiDate returns -1 without reading any
            ' movements.
            If ds(1).Item("実績日付") > ZaiDate Then
                Return -1
            End If
            SaveZaiDate = ds(1).Item("実績日付")
            Suryo = ds(1).Item("入庫数")
        Else
            ' Without a mode-99 record the sum starts from 0, so every movement after 2000/01/01
            ' counts.
            SaveZaiDate = "2000/01/01"
        End If

        ' When the confirmed date is ZaiDate itself, its quantity is the answer and no movements
        ' are added.
        If SaveZaiDate = ZaiDate Then
            ZaiDateSuu = Suryo
        Else
            '----------------------------------------------
            '在庫確定日の翌日から前月末日までの在庫数増減分を加減算
            '----------------------------------------------
            If CDbCtrl IsNot Nothing Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl

            ' Regular movements: 入庫数 minus 出庫数 plus 返却数, with both date bounds exclusive and modes
            ' 31, 32, 41, 42 and 99 left out; 41/42 are added by the next query. Example: a
            ' confirmed 100 and range totals of 入庫 50, 出庫 30, 返却 5 give 125.
            strSQL = "SELECT 物品コード, SUM(入庫数) 入庫数, SUM(出庫数) 出庫数, SUM(返却数) 返却数" _
                         & " FROM 実績データ" _
                         & " WHERE 物品コード = '" & SqlStr(HinCode) & "'" _
                         & " AND 処理日付 > " & " '" & SaveZaiDate & "'" _
                         & " AND 処理日付 < " & " '" & ZaiDate & "'" _
                         & " AND 処理モード <> 31" _
                         & " AND 処理モード <> 32" _
                         & " AND 処理モード <> 41" _
                         & " AND 処理モード <> 42" _
                         & " AND 処理モード <> 99" _
                         & " GROUP BY 物品コード" _
                         & " ORDER BY 物品コード"

            If ds IsNot Nothing Then
                ds = Nothing
            End If
            ds = CDbCtrl.SelectDbByCmdArray(strSQL)

            ' No row means no movements in the range, and Suryo stays at the confirmed quantity.
            If ds.Count <> 0 Then
                Suryo += ds(1).Item("入庫数")
                Suryo -= ds(1).Item("出庫数")
                Suryo += ds(1).Item("返却数")
            End If
            '----------------------------------------------
            '在庫確定日の翌日から前月末日までの在庫数増減分加減分を検索（棚卸）
            '----------------------------------------------
            strSQL = "SELECT 物品コード, SUM(入庫数) 入庫数, SUM(出庫数) 出庫数" _
                         & " FROM 実績データ" _
                         & " WHERE 物品コード = '" & SqlStr(HinCode) & "'" _
                         & " AND 処理日付 > " & " '" & SaveZaiDate & "'" _
                         & " AND 処理日付 < '" & ZaiDate & "'" _
                         & " AND (処理モード = 41 OR 処理モード = 42)" _
                         & " GROUP BY 物品コード" _
                         & " ORDER BY 物品コード"
            ' Inventory adjustments (modes 41 and 42) over the same range are added as 入庫数 minus
            ' 出庫数, without 返却数, using the CDbCtrl instance from the previous query. Continuing the
            ' example, 入庫 2 and 出庫 0 bring the result to 127.
            If ds IsNot Nothing Then
                ds = Nothing
            End If
            ds = CDbCtrl.SelectDbByCmdArray(strSQL)

            If ds.Count <> 0 Then
                Suryo += ds(1).Item("入庫数")
                Suryo -= ds(1).Item("出庫数")
            End If

            ZaiDateSuu = Suryo
        End If
    End Function

    '-------------------------------------------------------------------------------
    '実績データ検索
    '-------------------------------------------------------------------------------
    Private Function JisDatGet(ByVal dd As Integer) As Boolean
        ' Reads one day's 実績データ for HinCode (modes 1, 2, 3, 21, 22, 41, 42, ordered by mode) and
        ' appends a ledger row for each. StartZai is updated first, so each row's 在庫数 is the
        ' balance after that movement. Result columns: 0 date, 1 mode, 2 lot, 3 発注番号, 4 出荷番号, 5
        ' 入庫数, 6 出庫数, 7 返却数, 8 仕入先名, 9 出荷先名.
        Dim strSQL As String

        '-------------------------------------------------
        'データベースエンジン取得
        '-------------------------------------------------
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl

        '-------------------------------------------------
        '実績データ検索ＳＱＬ
        '-------------------------------------------------
        strSQL = "SELECT A.処理日付, A.処理モード, A.ロット番号, A.発注番号, A.出荷番号, " _
               & "A.入庫数, A.出庫数, A.返却数, C.仕入先名, D.出荷先名 " _
               & "FROM 実績データ A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " _
               & "LEFT OUTER JOIN 仕入先マスタ C ON (A.仕入先コード = C.仕入先コード) " _
               & "LEFT OUTER JOIN 出荷先マスタ D ON (A.出荷先コード = D.出荷先コード) " _
               & "WHERE A.処理日付 = '" & Me.YyyyMm & "/" & String.Format("{0:00}", dd) & "'" _
               & " AND A.物品コード = '" & SqlStr(HinCode) & "'" _
               & " AND (A.処理モード = 1 OR A.処理モード = 2 OR A.処理モード = 3 OR " _
               & "     A.処理モード = 21 OR A.処理モード = 22 OR " _
               & "     A.処理モード = 41 OR A.処理モード = 42)" _
               & " ORDER BY A.処理日付, A.処理モード"

        '--------------------------
        '実績データ検索実行 
        '--------------------------
        GridDT = CDbPost.SelectDbByCmdTable(strSQL)

        ' Returns False after the message; the search handler ignores the result and moves on to
        ' the next day.
        If GridDT Is Nothing Then
            MsgBox("実績検索実行でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Return False
        End If

        For kk = 0 To GridDT.Rows.Count - 1
            ' Adjustment rows (41/42) with both 入庫数 and 出庫数 at 0 are skipped before the counter
            ' moves, so they leave no gap in 連番.
            If GridDT.Rows(kk).Item(1) = 41 Or GridDT.Rows(kk).Item(1) = 42 Then
                If GridDT.Rows(kk).Item(5) = 0 And GridDT.Rows(kk).Item(6) = 0 Then
                    Continue For
                End If
            End If

            GridIndexMax += 1

            Select Case GridDT.Rows(kk).Item(1)
                ' Modes 1 and 21 are receipts: 入庫数 is added, and the row shows 発注番号 as 伝票番号 with
                ' the supplier name. For example, balance 100 and 入庫数 30 give 在庫数 130.
                Case 1, 21
                    StartZai += GridDT.Rows(kk).Item(5)

                    strSQL = "INSERT INTO Temp商品出納 " _
                           & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                           & "VALUES(  " & gTerminalNo.ToString & ", " _
                           & GridIndexMax.ToString & ",'','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                           & "," & "'" & SqlStr(GridDT.Rows(kk).Item(2)) & "'" _
                           & "," & "'" & SqlStr(GridDT.Rows(kk).Item(3)) & "'" _
                           & ", " & GridDT.Rows(kk).Item(5) & "," & "'" & SqlStr(GridDT.Rows(kk).Item(8)) & "'" _
                           & ", NULL" & ",''" _
                           & ", " & StartZai.ToString & " )"

                ' Modes 2 and 22 are issues: 出庫数 is subtracted, and the row shows 出荷番号 as 伝票番号
                ' with the destination name.
                Case 2, 22
                    StartZai -= GridDT.Rows(kk).Item(6)

                    strSQL = "INSERT INTO Temp商品出納 " _
                           & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                           & "VALUES(  " & gTerminalNo.ToString & ", " _
                           & GridIndexMax.ToString & ",'','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                           & "," & "'" & SqlStr(GridDT.Rows(kk).Item(2)) & "'" _
                           & "," & "'" & SqlStr(GridDT.Rows(kk).Item(4)) & "'" _
                           & ", NULL" & ",''" _
                           & ", " & GridDT.Rows(kk).Item(6) & "," & "'" & SqlStr(GridDT.Rows(kk).Item(9)) & "'" _
                           & ", " & StartZai.ToString & " )"

                ' Mode 3 adds 返却数 to the balance whatever its sign, and labels both cases 訂正. A
                ' negative value is shown in 入庫数 as it is; a positive one goes into 出庫数 with a "-"
                ' prefix. So 返却数 5 raises the balance by 5 and shows 出庫数 -5, while 返却数 -3 lowers
                ' it by 3 and shows 入庫数 -3.
                Case 3
                    StartZai += GridDT.Rows(kk).Item(7)

                    If GridDT.Rows(kk).Item(7) < 0 Then
                        strSQL = "INSERT INTO Temp商品出納 " _
                               & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                               & "VALUES(  " & gTerminalNo.ToString & ", " _
                               & GridIndexMax.ToString & "," & "'訂正','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                               & "," & "'" & SqlStr(GridDT.Rows(kk).Item(2)) & "'" _
                               & ",''" _
                               & ", " & GridDT.Rows(kk).Item(7) & ",''" _
                               & ", NULL" & ",''" _
                               & ", " & StartZai.ToString & " )"
                    Else
                        strSQL = "INSERT INTO Temp商品出納 " _
                               & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                               & "VALUES(  " & gTerminalNo.ToString & ", " _
                               & GridIndexMax.ToString & "," & "'訂正','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                               & "," & "'" & SqlStr(GridDT.Rows(kk).Item(2)) & "'" _
                               & ",''" _
                               & ", NULL" & ",''" _
                               & ", -" & GridDT.Rows(kk).Item(7) & ",''" _
                               & ", " & StartZai.ToString & " )"
                    End If


                ' Modes 41 and 42 are labelled 差異 and show no lot or slip number; 41 adds 入庫数 and
                ' 42 subtracts 出庫数.
                Case 41
                    StartZai += GridDT.Rows(kk).Item(5)

                    strSQL = "INSERT INTO Temp商品出納 " _
                           & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                           & "VALUES(  " & gTerminalNo.ToString & ", " _
                           & GridIndexMax.ToString & "," & "'差異','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                           & ",''" _
                           & ",''" _
                           & ", " & GridDT.Rows(kk).Item(5) & ",''" _
                           & ", NULL" & ",''" _
                           & ", " & StartZai.ToString & " )"

                Case 42
                    StartZai -= GridDT.Rows(kk).Item(6)

                    strSQL = "INSERT INTO Temp商品出納 " _
                           & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                           & "VALUES(  " & gTerminalNo.ToString & ", " _
                           & GridIndexMax.ToString & "," & "'差異','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                           & ",''" _
                           & ",''" _
                           & ", NULL" & ",''" _
                           & ", " & GridDT.Rows(kk).Item(6) & ",''" _
                           & ", " & StartZai.ToString & " )"
            End Select

            '---------------------------------
            '商品出納一覧データ書き込み処理
            '---------------------------------
            CDbCtrl.QueryDbByCmdExecute(strSQL)
        Next kk

    End Function

    '-------------------------------------------------------------------------------
    '実績データ検索　棚卸データ読み込み
    '-------------------------------------------------------------------------------
    Private Function InvDatGet2(ByVal dd As Integer) As Boolean
        ' Reads only modes 41 and 42 for one day and writes them as 棚卸 rows with lot and slip
        ' numbers, putting 0 rather than NULL in the unused quantity column. Unlike JisDatGet, it
        ' increments GridIndexMax before testing the quantities, so a skipped row leaves a gap in
        ' 連番; display order still follows 連番.
        Dim strSQL As String

        '-------------------------------------------------
        'データベースエンジン取得
        '-------------------------------------------------
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl

        '-------------------------------------------------
        '実績データ検索ＳＱＬ
        '-------------------------------------------------
        strSQL = "SELECT A.処理日付, A.処理モード, A.ロット番号, A.発注番号, A.出荷番号, " _
               & "A.入庫数, A.出庫数, A.返却数, C.仕入先名, D.出荷先名 " _
               & "FROM 実績データ A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " _
               & "LEFT OUTER JOIN 仕入先マスタ C ON (A.仕入先コード = C.仕入先コード) " _
               & "LEFT OUTER JOIN 出荷先マスタ D ON (A.出荷先コード = D.出荷先コード) " _
               & "WHERE A.処理日付 = '" & Me.YyyyMm & "/" & String.Format("{0:00}", dd) & "'" _
               & " AND A.物品コード = '" & SqlStr(HinCode) & "'" _
               & " AND (A.処理モード = 41 OR A.処理モード = 42)" _
               & " ORDER BY A.処理日付, A.処理モード"

        '--------------------------
        '実績データ検索実行 
        '--------------------------
        GridDT = CDbPost.SelectDbByCmdTable(strSQL)

        If GridDT Is Nothing Then
            MsgBox("棚卸検索実行でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Return False
        End If

        For kk = 0 To GridDT.Rows.Count - 1
            GridIndexMax += 1

            ' A row is written when either quantity is non-zero; a row with both at 0 would change
            ' nothing.
            If GridDT.Rows(kk).Item(5) <> 0 Or GridDT.Rows(kk).Item(6) <> 0 Then

                Select Case GridDT.Rows(kk).Item(1)
                    Case 41
                        StartZai += GridDT.Rows(kk).Item(5)

                        strSQL = "INSERT INTO Temp商品出納 " _
                             & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                             & "VALUES(  " & gTerminalNo.ToString & ", " _
                             & GridIndexMax.ToString & "," & "'棚卸','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                             & "," & "'" & SqlStr(GridDT.Rows(kk).Item(2)) & "'" _
                             & "," & "'" & SqlStr(GridDT.Rows(kk).Item(3)) & "'" _
                             & ", " & GridDT.Rows(kk).Item(5) & "," & "'" & SqlStr(GridDT.Rows(kk).Item(8)) & "'" _
                             & ", 0" & ",''" _
                             & ", " & StartZai.ToString & " )"

                    Case 42
                        StartZai -= GridDT.Rows(kk).Item(6)

                        strSQL = "INSERT INTO Temp商品出納 " _
                             & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                             & "VALUES(  " & gTerminalNo.ToString & ", " _
                             & GridIndexMax.ToString & "," & "'棚卸','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                             & "," & "'" & SqlStr(GridDT.Rows(kk).Item(2)) & "'" _
                             & "," & "'" & SqlStr(GridDT.Rows(kk).Item(4)) & "'" _
                             & ", 0" & ",''" _
                             & ", " & GridDT.Rows(kk).Item(6) & "," & "'" & SqlStr(GridDT.Rows(kk).Item(9)) & "'" _
                             & ", " & StartZai.ToString & " )"
                End Select

                '---------------------------------
                '商品出納一覧データ書き込み処理
                '---------------------------------
                CDbCtrl.QueryDbByCmdExecute(strSQL)

            End If

        Next kk
    End Function

    '-------------------------------------------------------------------------------
    '入荷データ検索
    '-------------------------------------------------------------------------------
    Private Function NyuDatGet(ByVal dd As Integer) As Boolean
        ' Adds one day's 入荷データ for HinCode as 予定 rows. 入庫数 (column 3) is added to the running
        ' balance and 出庫数 is written as 0. Columns: 0 date, 1 lot, 2 発注番号, 3 入庫数, 4 supplier name.
        Dim strSQL As String

        '-------------------------------------------------
        'データベースエンジン取得
        '-------------------------------------------------
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl

        '-------------------------------------------------
        '入荷データ検索ＳＱＬ
        '-------------------------------------------------
        strSQL = "SELECT A.入荷日付, A.ロット番号, A.発注番号, A.入庫数, C.仕入先名 " _
               & "FROM 入荷データ A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " _
               & "LEFT OUTER JOIN 仕入先マスタ C ON (A.仕入先コード = C.仕入先コード) " _
               & "WHERE A.入荷日付 = '" & Me.YyyyMm & "/" & String.Format("{0:00}", dd) & "'" _
               & " AND A.物品コード = '" & SqlStr(HinCode) & "'" _
               & " ORDER BY A.入荷日付"

        '--------------------------
        '入荷データ検索実行 
        '--------------------------
        GridDT = CDbPost.SelectDbByCmdTable(strSQL)

        If GridDT Is Nothing Then
            MsgBox("入荷検索実行でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Return False
        End If

        For kk = 0 To GridDT.Rows.Count - 1
            GridIndexMax += 1

            StartZai += GridDT.Rows(kk).Item(3)

            strSQL = "INSERT INTO Temp商品出納 " _
                 & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                 & "VALUES(  " & gTerminalNo.ToString & ", " _
                 & GridIndexMax.ToString & "," & "'予定','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                 & "," & "'" & SqlStr(GridDT.Rows(kk).Item(1)) & "'" _
                 & "," & "'" & SqlStr(GridDT.Rows(kk).Item(2)) & "'" _
                 & ", " & GridDT.Rows(kk).Item(3) & "," & "'" & SqlStr(GridDT.Rows(kk).Item(4)) & "'" _
                 & ", 0" & ",''" _
                 & ", " & StartZai.ToString & " )"

            '---------------------------------
            '商品出納一覧データ書き込み処理
            '---------------------------------
            CDbCtrl.QueryDbByCmdExecute(strSQL)

        Next kk
    End Function

    '-------------------------------------------------------------------------------
    '出荷データ検索
    '-------------------------------------------------------------------------------
    Private Function SyuDatGet(ByVal dd As Integer) As Boolean
        ' Mirror of NyuDatGet for 出荷データ: 出庫数 (column 3) is subtracted, 入庫数 is written as 0, and
        ' the destination name fills 出荷先名.
        Dim strSQL As String

        '-------------------------------------------------
        'データベースエンジン取得
        '-------------------------------------------------
        If CDbPost IsNot Nothing Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl

        '-------------------------------------------------
        '出荷データ検索ＳＱＬ
        '-------------------------------------------------
        strSQL = "SELECT A.出荷日付, A.ロット番号, A.出荷番号, A.出庫数, C.出荷先名 " _
               & "FROM 出荷データ A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) " _
               & "LEFT OUTER JOIN 出荷先マスタ C ON (A.出荷先コード = C.出荷先コード) " _
               & "WHERE A.出荷日付 = '" & Me.YyyyMm & "/" & String.Format("{0:00}", dd) & "'" _
               & " AND A.物品コード = '" & SqlStr(HinCode) & "'" _
               & " ORDER BY A.出荷日付"

        '--------------------------
        '出荷データ検索実行 
        '--------------------------
        GridDT = CDbPost.SelectDbByCmdTable(strSQL)

        If GridDT Is Nothing Then
            MsgBox("出荷検索実行でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Return False
        End If

        For kk = 0 To GridDT.Rows.Count - 1
            GridIndexMax += 1

            StartZai -= GridDT.Rows(kk).Item(3)

            strSQL = "INSERT INTO Temp商品出納 " _
                 & "(端末番号, 連番, 区分, 入出庫日付, ロット番号, 伝票番号, 入庫数, 仕入先名, 出庫数, 出荷先名, 在庫数) " _
                 & "VALUES(  " & gTerminalNo.ToString & ", " _
                 & GridIndexMax.ToString & "," & "'予定','" & SqlStr(GridDT.Rows(kk).Item(0)) & "'" _
                 & "," & "'" & SqlStr(GridDT.Rows(kk).Item(1)) & "'" _
                 & "," & "'" & SqlStr(GridDT.Rows(kk).Item(2)) & "'" _
                 & ", 0" & ",''" _
                 & ", " & GridDT.Rows(kk).Item(3) & "," & "'" & SqlStr(GridDT.Rows(kk).Item(4)) & "'" _
                 & ", " & StartZai.ToString & " )"

            '---------------------------------
            '商品出納一覧データ書き込み処理
            '---------------------------------
            CDbCtrl.QueryDbByCmdExecute(strSQL)

        Next kk
    End Function

    '-------------------------------------------------------------------------------
    '照会年月が在庫確定日より過去か調べる
    '-------------------------------------------------------------------------------
    Private Function ZaiDateChk() As Boolean
        ' Decides whether the chosen month may be searched by reading mode-99 dates across all
        ' items, not just HinCode, and stores the date it read in SaveZaiDate.
        Dim strSQL As String
        Dim ds As Collection = Nothing

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        ' Grouping by 実績日付 yields one row per distinct date. Only ds(1), the first row in the
        ' ORDER BY sequence, is compared below.
        strSQL = "SELECT MAX(実績日付) 実績日付" _
                 & " FROM 実績データ" _
                 & " WHERE 処理モード = 99" _
                 & " GROUP BY 実績日付" _
                 & " ORDER BY 実績日付"

        If ds IsNot Nothing Then
            ds = Nothing
        End If
        ds = CDbCtrl.SelectDbByCmdArray(strSQL)

        If ds.Count <> 0 Then
            ' True when that date is later than the 1st of the month as text. A stored day 15 of
            ' the chosen month refuses that month, while a stored day 01 allows it.
            If ds(1).Item("実績日付") > Me.YyyyMm & "/01" Then
                ZaiDateChk = True
                Exit Function
            End If
            SaveZaiDate = ds(1).Item("実績日付")
        Else
            ' With no mode-99 rows at all, every month is allowed.
            SaveZaiDate = "2000/01/01"
        End If

        ZaiDateChk = False
    End Function

    '-------------------------------------------------------------------------------
    'SQL文字列リテラル用に単一引用符をエスケープ
    '-------------------------------------------------------------------------------
    Private Function SqlStr(ByVal Value As Object) As String
        ' Nothing and DBNull become an empty string, so NULL columns copied from a result row are
        ' written as ''.
        If Value Is Nothing OrElse IsDBNull(Value) Then
            Return ""
        End If
        ' Doubling each single quote keeps the value inside one SQL string literal; for example,
        ' A'B becomes A''B. Callers still add the surrounding quotes themselves.
        Return CStr(Value).Replace("'", "''")
    End Function

#End Region

End Class
