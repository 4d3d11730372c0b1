' Runs a serial-line exchange with a handheld terminal. It either receives the terminal's records
' into an Excel workbook or CSV file, or sends master tables read from the database to the
' terminal. The caller sets ComMode, ProcMode, the output file names and PutRecCnt, shows the
' form, and reads Status after it closes. Load sets up SerialPort1, and Shown then drives the
' exchange through fixed phases: GetPhase1, GetPhase2 and GetPhase3 for receiving, or PutPhase1,
' PutPhase2, PutHtData and PutPhase3 for sending. Every phase reads the port synchronously,
' calling Application.DoEvents so the window stays responsive, and answers frames with ACK or NAK
' after checking a one-byte XOR value from BccCalc.
Imports System.IO.Ports

Public Class FrmProHt

    ' オブジェクト
    Private CDbCtrl As ClassDbCtrl = Nothing     ' ＤＢアクセスクラス

    ' 変数
    Private SendDT As DataTable          ' ＨＴへ送るデータテーブル
    ''' <summary>
    ''' Set True only as the last step of Shown. Every failure path closes the form with it still
    ''' False, so the caller reads it once the form has closed.
    ''' </summary>
    Public Status As Boolean = False     ' 処理結果
    ''' <summary>
    ''' 1 selects the receive flow in Shown and 2 the send flow. Any other value opens the port,
    ''' then closes the form with Status set True without exchanging any data.
    ''' </summary>
    Public ComMode As Integer            ' ＨＴとの通信モード
    ''' <summary>
    ''' Receive mode handles 1 to 5 and send mode 0 to 5. The value picks the expected file name,
    ''' the frame lengths, the SQL and the record layout in Shown, GetPhase3 and PutHtData.
    ''' </summary>
    Public ProcMode As Integer           ' ＨＴ機能モード
    ''' <summary>
    ''' Used only when gBhtCsv is 0; the workbook is saved under this path once receiving ends,
    ''' including after an error in phase 3.
    ''' </summary>
    Public BhtXlsFile As String          ' 取り込むXLS名
    ''' <summary>
    ''' Used when gBhtCsv is not 0; any existing file at this path is deleted before writing starts.
    ''' </summary>
    Public BhtCsvFile As String          ' 取り込むCSV名
    ''' <summary>
    ''' Sent by PutPhase2 as the five-digit record count in the header frame. PutHtData sends every
    ''' row its own query returns, and nothing in this class ties the two numbers together.
    ''' </summary>
    Public PutRecCnt As Integer          ' データ送信のレコード数

    ' Excel制御用変数
    Private xlApp As Object
    ''' <summary>
    ''' Late-bound Excel objects, created in Shown only when gBhtCsv is 0. GetPhase3 writes cells
    ''' through xlSheet, so they must exist before it runs in that mode.
    ''' </summary>
    Private xlBook As Object
    Private xlSheet As Object

    ' Excelファイル種類用定数
    Const xlExcel8 = 56

    ' CSV書き込み用変数 
    Private CsvWriter As System.IO.StreamWriter

    ''' <summary>
    ''' Creates the database helper and sets the fixed port options. Opening the port waits until
    ''' Shown, which applies most of these settings again first.
    ''' </summary>
    Private Sub FrmProHt_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' 印刷設定MDIデータベースクラスの設定
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()

        ' 通信関連初期設定
        SerialPort1.PortName = "COM" & gBhtPort            ' ポート名の設定
        SerialPort1.DiscardNull = False                   ' null バイトの破棄
        SerialPort1.RtsEnable = False                     ' RTS（送信リクエスト信号）を無効にする
        SerialPort1.DtrEnable = True                      ' 端末がアクティブである
        ' Fifteen seconds applies to every ReadChar in the receive flow. Silence raises a
        ' TimeoutException, which each phase's outer Catch turns into a message and a False
        ' result. PutPhase1 lowers this to three seconds for the send flow.
        SerialPort1.ReadTimeout = 15000                   ' 読み込みのタイムアウト時間

    End Sub

    ''' <summary>
    ''' Runs the whole exchange once the form is on screen, so the window is visible while the
    ''' blocking phases wait on the port. Each failure shows a message where needed, then closes the
    ''' form and exits, leaving Status False.
    ''' </summary>
    Private Sub FrmProHt_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' These are the expected character counts of the file-name frame in GetPhase2 and of each
        ' data frame in GetPhase3. Both are set per ProcMode below.
        Dim Phase2RecCnt As Integer                     ' フェーズ２で使用するレコード数
        Dim Phase3RecCnt As Integer                     ' フェーズ３で使用するレコード数
        ' When receiving, GetPhase2 compares this with the name the terminal sends. When sending,
        ' PutPhase2 writes it into the header frame.
        Dim Phase3FileName As String = ""               ' システムが期待するファイル名

        ' ＨＴが動作するシリアルの初期設定
        Try
            ' Closing first lets Shown reopen a port that is already open, so Open below does not
            ' fail for that reason.
            If SerialPort1.IsOpen = True Then
                SerialPort1.Close()
            End If
            SerialPort1.DiscardNull = False              ' null バイトの破棄
            SerialPort1.RtsEnable = False                ' RTS（送信リクエスト信号）を無効にする
            SerialPort1.DtrEnable = True                 ' DTR（データ端末レディー）を有効にする

            ' Open fails if the port is missing or in use; the Catch then ends the form before any
            ' phase runs.
            SerialPort1.Open()

            ' 内部バッファをクリア
            SerialPort1.DiscardInBuffer()
            ' Emptying both buffers drops stray bytes from an earlier session, so GetPhase1 starts
            ' from the terminal's next character.
            SerialPort1.DiscardOutBuffer()

        Catch ex As Exception
            MsgBox("通信ポートの初期化でエラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "異常")
            Me.Close()
            Exit Sub
        End Try

        ' １：受信
        If ComMode = 1 Then

            ' 各フェーズで処理するファイル名・レコード数等のセット
            Select Case ProcMode
                ' A ProcMode outside 1 to 5 leaves the name empty and both counts 0. GetPhase2
                ' then reads nothing, Substring on the empty text throws, and it returns False.
                Case 1          ' 入庫データ受信
                    Phase3FileName = "DAT_NYU.ZAI"
                    Phase2RecCnt = 38
                    Phase3RecCnt = 125
                Case 2          ' 出庫データ受信
                    Phase3FileName = "DAT_SYU.ZAI"
                    Phase2RecCnt = 38
                    Phase3RecCnt = 125
                Case 3          ' 返品データ受信
                    Phase3FileName = "DAT_HEN.ZAI"
                    Phase2RecCnt = 36
                    Phase3RecCnt = 75
                Case 4          ' 棚卸データ受信
                    Phase3FileName = "DAT_INV.ZAI"
                    Phase2RecCnt = 32
                    Phase3RecCnt = 57
                Case 5          ' 在庫移動データ受信
                    Phase3FileName = "DAT_MOV.ZAI"
                    Phase2RecCnt = 34
                    Phase3RecCnt = 65
            End Select

            ' フェーズ１
            ' ＨＴからの問い合わせに応答する
            If Not GetPhase1() Then
                ' GetPhase1 has already shown its own message, so the form just closes.
                Me.Close()
                Exit Sub
            End If

            ' フェーズ２
            ' ファイル名と期待するレコード長が合っているか？
            If Not GetPhase2(Phase3FileName, Phase2RecCnt) Then
                ' GetPhase2 returns False either when the terminal sends EOT or when an exception
                ' occurs; both are reported here as a mode mismatch.
                MsgBox("送信されるＨＴからの処理モードが一致しません。", MsgBoxStyle.Critical, "異常")
                Me.Close()
                Exit Sub
            End If

            ' データの受信先をセット（Excel／CSV）
            If gBhtCsv = 0 Then
                ' Excelのインスタンスを作成
                Try
                    ' CreateObject fails when Excel is not registered. The form then closes before
                    ' any data frame is read, although GetPhase2 has already acknowledged the
                    ' header.
                    xlApp = CreateObject("Excel.Application")
                Catch eg As Exception
                    MsgBox("Microsoft Excel インストールされていません。", + MsgBoxStyle.Critical, "異常")
                    Me.Close()
                    Exit Sub
                End Try

                ' Worksheet オブジェクトを取得
                xlBook = xlApp.Workbooks.Add
                ' A new workbook is created, and only its first sheet receives rows.
                xlSheet = xlBook.Worksheets(1)

                ' Excelのメッセージ非表示
                xlApp.DisplayAlerts = False
                ' With DisplayAlerts off, Excel shows no overwrite prompt when SaveAs targets a
                ' file that already exists.
                xlApp.Visible = False
            Else
                ' 既存ファイルを消す
                If System.IO.File.Exists(BhtCsvFile) = True Then
                    ' Deleting first means the writer below starts an empty file. Its heading line
                    ' is followed by one CSV line for each accepted record.
                    System.IO.File.Delete(BhtCsvFile)
                End If

                ' ライタ作成
                CsvWriter = New System.IO.StreamWriter(BhtCsvFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

                ' 見出し行
                CsvWriter.WriteLine("--- DensoWave BHT ---")
            End If

            ' フェーズ３
            ' ＨＴから送られた分だけXLS／CSVに書き込む
            If Not GetPhase3(Phase3RecCnt) Then

                ' XLS／CSVファイルを保存する
                If gBhtCsv = 0 Then
                    ' GetPhase3 returns False only after an exception. Rows written up to then are
                    ' still saved before the form closes, and Status stays False.
                    Try
                        xlSheet.SaveAs(BhtXlsFile)                 ' 名前を付けて保存
                    Catch eh As Exception
                        MsgBox("Excelが使用中です。" & vbCrLf & eh.Message, + MsgBoxStyle.Critical, "異常")
                    Finally
                        ' Excelを閉じる
                        xlApp.Quit()
                    End Try
                    ' Dropping the references after Quit lets the COM objects be released.
                    xlSheet = Nothing
                    xlBook = Nothing
                    xlApp = Nothing
                Else
                    '  CSVライトを閉じる
                    CsvWriter.Close()
                End If

                Me.Close()
                Exit Sub
            End If

            ' 正常終了の場合
            If gBhtCsv = 0 Then

                ' XLS／CSVファイルを保存する
                Try
                    ' Val reads the leading number of Excel's version text, so "14.0" gives 14.
                    ' Versions 9 to 11 save in their default format. Version 12, version 14 and
                    ' any other value save with the xlExcel8 constant as FileFormat.
                    Select Case Val(xlApp.Version)
                        Case 9
                            xlBook.SaveAs(Filename:=BhtXlsFile)                             ' 名前を付けて保存
                        Case 10
                            xlBook.SaveAs(Filename:=BhtXlsFile)                             ' 名前を付けて保存
                        Case 11
                            xlBook.SaveAs(Filename:=BhtXlsFile)                             ' 名前を付けて保存
                        Case 12
                            xlBook.SaveAs(Filename:=BhtXlsFile, FileFormat:=xlExcel8)      ' 名前を付けて保存
                        Case 14
                            xlBook.SaveAs(Filename:=BhtXlsFile, FileFormat:=xlExcel8)      ' 名前を付けて保存
                        Case Else
                            xlBook.SaveAs(Filename:=BhtXlsFile, FileFormat:=xlExcel8)      ' 名前を付けて保存
                    End Select

                Catch eh As Exception
                    ' A save failure shows a message. Excel is still quit in Finally, and the
                    ' form closes with Status left False.
                    MsgBox("Excelが使用中です。" & vbCrLf & eh.Message, + MsgBoxStyle.Critical, "異常")
                    Me.Close()
                    Exit Sub
                Finally

                    ' Excelを閉じる
                    xlApp.Quit()
                End Try
                ' Cleared only after Quit has run in Finally. The error path above exits before
                ' reaching these lines.
                xlSheet = Nothing
                xlBook = Nothing
                xlApp = Nothing
            Else
                '  CSVライトを閉じる
                CsvWriter.Close()
            End If

            ' ２：送信
        ElseIf ComMode = 2 Then

            ' Fixed field-information text for each master, appended after the record count in
            ' PutPhase2's header frame.
            Dim Phase3TermId As String = ""                 ' システムが期待する端末番号とユーザI/D

            ' 各フェーズで処理するファイル名・レコード数等のセット
            Select Case ProcMode
                ' A ProcMode outside 0 to 5 leaves both strings empty, and PutHtData then chooses
                ' no SQL for it.
                Case 0          ' 物品マスタ送信
                    Phase3FileName = "HIN_MST.ZAI"
                    Phase3TermId = "0720300108101008"
                Case 1          ' 棚番マスタ送信
                    Phase3FileName = "LOC_MST.ZAI"
                    Phase3TermId = "020820"
                Case 2          ' 仕入先マスタ送信
                    Phase3FileName = "SII_MST.ZAI"
                    Phase3TermId = "020840"
                Case 3          ' 出荷先マスタ送信
                    Phase3FileName = "TOK_MST.ZAI"
                    Phase3TermId = "020840"
                Case 4          ' 担当者マスタ送信
                    Phase3FileName = "SYA_MST.ZAI"
                    Phase3TermId = "06052001010101"
                Case 5          ' 設定マスタ送信
                    Phase3FileName = "DAT_SYS.ZAI"
                    Phase3TermId = "110101010101010101010101"
            End Select

            ' フェーズ１
            ' ＨＴからの問い合わせに応答する
            If PutPhase1() = False Then
                Me.Close()
                Exit Sub
            End If

            ' フェーズ２
            ' ファイル名とフィールド情報
            If PutPhase2(Phase3FileName, Phase3TermId) = False Then
                MsgBox("受信するＨＴからの処理モードが一致しません。", MsgBoxStyle.Critical, "異常")
                Me.Close()
                Exit Sub
            End If

            ' フェーズ３
            ' ＨＴへデータを送る(レコード単位)
            If PutHtData() = False Then
                ' PutHtData waits for an ACK after each record. A NAK, an EOT, an exception or a
                ' query that returned Nothing ends the send here.
                Me.Close()
                Exit Sub
            End If

            ' ＨＴへ送信終了を伝える
            SerialPort1.Write(Chr(&H4))

            ' フェーズ４
            ' ＨＴからの最終受信を受ける
            If PutPhase3() = False Then
                ' PutPhase3 waits here for the terminal's reply to the EOT just written. Only an
                ' ACK lets Status become True.
                Me.Close()
                Exit Sub
            End If

        End If

        ' 正常終了なので成功フラグを立てておく
        Status = True
        ' Reached after either flow succeeds, and also when ComMode is neither 1 nor 2.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Releases the references and closes the port. Every exit path in Shown ends with Me.Close, so
    ''' this handler runs for all of them.
    ''' </summary>
    Private Sub FrmProHt_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If SendDT IsNot Nothing Then
            SendDT = Nothing
        End If
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If

        ' 通信を閉じる
        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
    End Sub


    ''' <summary>
    ''' Left empty because all reads happen synchronously inside the phase functions. Reading here
    ''' would take bytes that those loops are waiting for.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

    End Sub

    ''' <summary>
    ''' Maps the SerialError kind to a message; any kind not listed keeps the text ErrorReceived.
    ''' SerialPort raises this event on a worker thread, so the phase that is currently reading is
    ''' not stopped.
    ''' </summary>
    Private Sub SerialPort1_ErrorReceived(sender As Object, e As SerialErrorReceivedEventArgs) Handles SerialPort1.ErrorReceived
        Dim sMsg As String = "ErrorReceived"

        Select Case e.EventType
            Case SerialError.Frame
                sMsg = "The hardware detected a framing error."
            Case SerialError.Overrun
                sMsg = "A character-buffer overrun has occurred. The next character is lost."
            Case SerialError.RXOver
                sMsg = "An input buffer overflow has occurred. There is either no room in the input buffer, or a character was received after the end-of-file (EOF) character."
            Case SerialError.RXParity
                sMsg = "The hardware detected a parity error."
            Case SerialError.TXFull
                sMsg = "The application tried to transmit a character, but the output buffer was full."
        End Select

        MsgBox(sMsg, MsgBoxStyle.Critical, "異常")
    End Sub

    ''' <summary>
    ''' Left empty; pin changes play no part in the exchange.
    ''' </summary>
    Private Sub SerialPort1_PinChanged(sender As Object, e As SerialPinChangedEventArgs) Handles SerialPort1.PinChanged

    End Sub

    ' チェックデジットの算出
    Private Function BccCalc(GetText As String) As Byte
        ' XORs every character code into one byte; for "AB" the result is &H41 Xor &H42 = &H03.
        ' The send side computes it over the trimmed frame text after the start byte, ending in
        ' ETX. The receive side computes it over the trimmed text between the start byte and the
        ' last character, so both sides must cover the same span.
        Dim bTemp As Byte = 0           ' 戻り値として使用するBCC変数
        Dim hexText As String           ' 算出用の１バイト変換文字
        Dim idx As Integer               ' For Next用カウンタ

        Try
            ' An empty text skips the loop and gives 0.
            For idx = 0 To Len(GetText) - 1
                ' 全角は２バイトになるため１バイト目と２バイト目に分け、ASCIIコード変換する
                If Asc(GetText.Chars(idx)) < 0 Then
                    ' Asc is negative for a double-byte character in the ANSI code page. Its hex
                    ' text is cut with getMidB into two two-digit pieces, and each piece is XORed
                    ' as a separate byte.
                    hexText = Hex(Asc(GetText.Chars(idx)))
                    bTemp = bTemp Xor CInt("&H" & getMidB(hexText, 4, 2))
                    bTemp = bTemp Xor CInt("&H" & getMidB(hexText, 6, 2))
                Else
                    bTemp = bTemp Xor Asc(GetText.Chars(idx))
                End If
            Next
        Catch ex As Exception
            ' On an error the message is shown, and the value built so far is still returned.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "異常")
        End Try

        Return (bTemp)
    End Function

    ' EXCELに書き込むための文字列編集
    ' ・EXCELセルへは、先頭が『0』のデータは入力できないため編集する
    ' ・２項目が混在（漢字＋カナ）でも対処する
    Private Function XlsString(GetText As String) As String

        ' Blank text becomes empty. Any other text is trimmed and given a leading apostrophe,
        ' which Excel takes as a text prefix, so a code such as 00123 stays 00123 instead of
        ' becoming the number 123.
        If Trim(GetText) = "" Then
            XlsString = ""
        Else
            ' VB's Trim removes only spaces, so a lone carriage return gets past the blank check;
            ' it is caught here and written as an empty cell.
            If (Len(Trim(GetText)) = 1 And Asc(GetText.Chars(0)) = 13) Then
                XlsString = ""
            Else
                XlsString = "'" & Trim(GetText)
            End If
        End If

    End Function

    ' フェーズ１(HT受信：受信準備)
    ' 目的：HTからの問合せに返答
    ' STX／ENQ-> HC(問合せ)
    ' STX／ACK<- PC(OK応答)
    Private Function GetPhase1() As Boolean
        ' Waits one character at a time until the terminal's ENQ arrives, then answers ACK.
        ' Characters other than ENQ and EOT are skipped. EOT ends the phase with a message, and
        ' with the 15-second ReadTimeout, silence ends it through the Catch.
        Dim sTemp As String
        Dim tTemp As String

        Try
            Do
                sTemp = ""
                tTemp = ""
                ' The inner loop stops after exactly one character, so each pass of the outer loop
                ' tests a single byte.
                Do While Len(sTemp) <> 1
                    Application.DoEvents()

                    tTemp = Chr(SerialPort1.ReadChar)
                    sTemp = sTemp & tTemp
                Loop
                If sTemp = Chr(&H5) Then             ' ENQ受信
                    SerialPort1.Write(Chr(&H6))      ' ACK返信
                    Exit Do
                ElseIf sTemp = Chr(&H4) Then
                    MsgBox("ＨＴと同期できません。", MsgBoxStyle.Critical, "異常")
                    Return False
                End If
            Loop
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "異常")
            Return False
        End Try

        Return True
    End Function

    ' フェーズ２(HT受信：ファイル名とフィールドの受信)
    ' [HC->PC] 処理するファイル名と次の応答としたいフィールド情報
    ' STX／BOFファイル名レコードBCC->HC 　15桁
    ' STX／ACK<- PC(OK応答)
    Private Function GetPhase2(FileName As String, Length As Integer) As Boolean
        ' Reads one fixed-length header frame and checks both the file name and the BCC. A wrong
        ' name or a wrong BCC gets NAK and the frame is read again; only a frame that passes both
        ' checks gets the ACK sent after the loop.
        Dim sTemp As String
        Dim tTemp As String
        Dim tmpChkSum As Byte

        Try
            Do
                sTemp = ""
                tTemp = ""
                ' Length counts every character of the frame, start byte and BCC included; for
                ' example, 38 in receive mode 1.
                Do While Len(sTemp) <> Length
                    Application.DoEvents()

                    tTemp = Chr(SerialPort1.ReadChar)
                    sTemp = sTemp & tTemp

                    '' 2018/02/25 EXCEL処理中TIME OUT対応
                    If sTemp = Chr(&H5) Then
                        ' A lone ENQ is a poll from the terminal. It gets ACK, and the buffer is
                        ' cleared so the poll is not taken as frame data.
                        SerialPort1.Write(Chr(&H6))      ' ACK返信
                        sTemp = ""
                    End If
                    If sTemp = Chr(&H4) Then
                        ' EOT ends the exchange, and Shown reports it as a mode mismatch.
                        Return False
                    End If
                Loop

                ' Index 0 holds the start byte and the next 12 characters hold the space-padded
                ' name, so trimming gives, for example, DAT_NYU.ZAI.
                If Trim(sTemp.Substring(1, 12)) <> FileName Then
                    SerialPort1.Write(Chr(&H15))      ' NAK返信
                Else
                    ' BCC ASCII -> Decimal Byte
                    tmpChkSum = BccCalc(Trim(sTemp.Substring(1, Len(sTemp) - 2)))

                    ' The BCC covers indices 1 to Len-2 after trimming, and the last character
                    ' carries it. With Length 38, indices 1 to 36 are checked against index 37.
                    If sTemp.Substring(Len(sTemp) - 1, 1) = Chr(tmpChkSum) Then
                        Exit Do
                    Else
                        SerialPort1.Write(Chr(&H15))      ' NAK返信
                    End If
                End If
            Loop
            ' Reached only after a frame has passed both the name check and the BCC check.
            SerialPort1.Write(Chr(&H6))

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "異常")
            Return False
        End Try

        Return True
    End Function

    ' フェーズ３(HT受信：データの受信)
    ' [HC->PC] ＨＴのデータをＰＣ側に保存する(レコード単位)
    ' BODデータレコードBCC->HC 　　<- PC(OK応答)
    '   (最初のフェーズの情報長で期待するレコード数)
    ' ・最後にHT側が0x04（EOT)を送信する
    ' 戻り値：True－EOTを受信 False－エラー発生
    Private Function GetPhase3(Length As Integer) As Boolean
        ' Reads data frames until the terminal sends EOT and writes each accepted frame as one row
        ' or CSV line. It returns True only on EOT and False on any exception. Bytes are taken in
        ' chunks every 50 ms and decoded as Shift-JIS, and frame size is compared using chkLength.
        Dim sTemp, tTemp As String
        Dim DataStr As String
        Dim LineCount As Integer

        ' LineCount is raised before each write, so the first accepted frame lands in row 2 and
        ' row 1 stays empty in the workbook.
        LineCount = 1
        Try
            Do
                sTemp = ""
                tTemp = ""
                ' データを読み込む
                While chkLength(sTemp) <> Length
                    Application.DoEvents()
                    ' The 50 ms pause lets more bytes collect between reads, so a frame arrives in
                    ' fewer chunks.
                    Threading.Thread.Sleep(50)

                    If SerialPort1.BytesToRead > 0 Then
                        'Read Content from the Serial Port Buffer (16kb)
                        Dim byteBuffer(SerialPort1.BytesToRead - 1) As Byte
                        ' Read takes only bytes already buffered, so this path never waits on
                        ' ReadTimeout. Silence from the terminal keeps the loop polling and raises
                        ' no timeout.
                        SerialPort1.Read(byteBuffer, 0, byteBuffer.GetLength(0))
                        tTemp = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetString(byteBuffer)
                        sTemp = sTemp & tTemp
                        ' A chunk that carries the record past Length ends the read. Polls read in
                        ' behind the record are dropped below; any other longer read gets NAK.
                        If chkLength(sTemp) > Length Then
                            Exit While
                        End If
                    End If

                    '' 2018/02/25 EXCEL処理中TIME OUT対応
                    If sTemp = Chr(&H5) Then
                        ' Only a chunk that is exactly one ENQ is treated as a poll here. An ENQ
                        ' that arrives together with record bytes is stripped after the loop
                        ' instead.
                        SerialPort1.Write(Chr(&H6))      ' ACK返信
                        sTemp = ""
                    End If
                    If sTemp = Chr(&H4) Then
                        ' EOT is acknowledged before returning True, and this is the only point
                        ' where the function returns True.
                        SerialPort1.Write(Chr(&H6))
                        Return True
                    End If

                End While

                ' ２回目の変更 
                ' An ENQ that came in behind the record is a poll, answered by the record's ACK.
                Do While chkLength(sTemp) > Length AndAlso sTemp.Substring(Len(sTemp) - 1, 1) = Chr(&H5)
                    sTemp = sTemp.Substring(0, Len(sTemp) - 1)
                Loop
                ' The BCC check uses the same span as GetPhase2: indices 1 to Len-2, trimmed,
                ' compared with the last character. A bad BCC, or any length other than Length,
                ' gets NAK, and GoTo ContLoop skips the write, so the resent frame is read as a
                ' fresh one.
                If chkLength(sTemp) = Length Then
                    ' チェックサムNG
                    If sTemp.Substring(Len(sTemp) - 1, 1) <> Chr(BccCalc(Trim(sTemp.Substring(1, Len(sTemp) - 2)))) Then
                        SerialPort1.Write(Chr(&H15))      ' NAK返信
                        GoTo ContLoop
                    End If
                Else
                    SerialPort1.Write(Chr(&H15))      ' NAK返信
                    GoTo ContLoop
                End If

                ' ACK goes out before the row is written. DataStr then drops the start byte and
                ' the last two characters (the one before the BCC, and the BCC itself), so the
                ' offsets below count from the first character after the start byte.
                SerialPort1.Write(Chr(&H6))

                ' 読み込んだデータを取得
                DataStr = sTemp.Substring(1, Len(sTemp) - 3)

                ' Excel／CSV書込み処理
                LineCount = LineCount + 1

                ' In every mode, offsets 5 to 9 hold the staff code. Column A gets today's date in
                ' modes 1, 2, 3 and 5. The six-character spans are written without XlsString, so
                ' Excel may read them as numbers.
                If gBhtCsv = 0 Then
                    Select Case ProcMode
                        Case 1          ' 入庫データ受信
                            xlSheet.Cells(LineCount, 1).Value = Format(Today, "yyyy/MM/dd")                     ' Ａ列
                            xlSheet.Cells(LineCount, 2).Value = ""                                              ' Ｂ列
                            xlSheet.Cells(LineCount, 3).Value = XlsString(Trim(DataStr.Substring(10, 8)))       ' Ｃ列
                            xlSheet.Cells(LineCount, 4).Value = XlsString(Trim(DataStr.Substring(18, 20)))      ' Ｄ列
                            xlSheet.Cells(LineCount, 5).Value = XlsString(Trim(DataStr.Substring(38, 10)))      ' Ｅ列
                            xlSheet.Cells(LineCount, 6).Value = Trim(DataStr.Substring(66, 6))                  ' Ｆ列
                            ' A blank ten-character span at offset 56 is written as 0, in both the
                            ' Excel and the CSV output.
                            If Trim(DataStr.Substring(56, 10)) = "" Then
                                xlSheet.Cells(LineCount, 7).Value = "0"                                         ' Ｇ列入庫区分もしくは出庫区分
                            Else
                                xlSheet.Cells(LineCount, 7).Value = Trim(DataStr.Substring(56, 10))             ' Ｇ列入庫区分もしくは出庫区分
                            End If
                            xlSheet.Cells(LineCount, 8).Value = XlsString(Trim(DataStr.Substring(48, 8)))       ' Ｈ列入庫理由もしくは出庫理由
                            xlSheet.Cells(LineCount, 9).Value = XlsString(Trim(DataStr.Substring(5, 5)))        ' Ｉ列担当者コード
                            ' The 50-long remarks span starting at 72 is taken with getMidB, as in
                            ' BccCalc, rather than with Substring.
                            xlSheet.Cells(LineCount, 10).Value = XlsString(Trim(getMidB(DataStr, 72, 50)))      ' Ｊ列備考
                        Case 2          ' 出庫データ受信
                            xlSheet.Cells(LineCount, 1).Value = Format(Today, "yyyy/MM/dd")                     ' Ａ列
                            xlSheet.Cells(LineCount, 2).Value = ""                                              ' Ｂ列
                            xlSheet.Cells(LineCount, 3).Value = XlsString(Trim(DataStr.Substring(10, 8)))       ' Ｃ列
                            xlSheet.Cells(LineCount, 4).Value = XlsString(Trim(DataStr.Substring(18, 20)))      ' Ｄ列
                            xlSheet.Cells(LineCount, 5).Value = XlsString(Trim(DataStr.Substring(38, 10)))      ' Ｅ列
                            xlSheet.Cells(LineCount, 6).Value = Trim(DataStr.Substring(66, 6))                  ' Ｆ列
                            If Trim(DataStr.Substring(56, 10)) = "" Then
                                xlSheet.Cells(LineCount, 7).Value = "0"                                             ' Ｇ列入庫区分もしくは出庫区分
                            Else
                                xlSheet.Cells(LineCount, 7).Value = Trim(DataStr.Substring(56, 10))                 ' Ｇ列入庫区分もしくは出庫区分
                            End If
                            xlSheet.Cells(LineCount, 8).Value = XlsString(Trim(DataStr.Substring(48, 8)))       ' Ｈ列入庫理由もしくは出庫理由
                            xlSheet.Cells(LineCount, 9).Value = XlsString(Trim(DataStr.Substring(5, 5)))        ' Ｉ列担当者コード
                            xlSheet.Cells(LineCount, 10).Value = XlsString(Trim(getMidB(DataStr, 72, 50)))      ' Ｊ列備考
                        Case 3          ' 返品データ受信
                            xlSheet.Cells(LineCount, 1).Value = Format(Today, "yyyy/MM/dd")                     ' Ａ列
                            xlSheet.Cells(LineCount, 2).Value = XlsString(Trim(DataStr.Substring(10, 8)))       ' Ｂ列
                            xlSheet.Cells(LineCount, 3).Value = XlsString(Trim(DataStr.Substring(18, 20)))      ' Ｃ列
                            xlSheet.Cells(LineCount, 4).Value = XlsString(Trim(DataStr.Substring(38, 10)))      ' Ｄ列
                            xlSheet.Cells(LineCount, 5).Value = Trim(DataStr.Substring(66, 6))                  ' Ｅ列
                            If Trim(DataStr.Substring(56, 10)) = "" Then
                                xlSheet.Cells(LineCount, 6).Value = "0"                                             ' Ｆ列入庫区分もしくは出庫区分
                            Else
                                xlSheet.Cells(LineCount, 6).Value = Trim(DataStr.Substring(56, 10))                 ' Ｆ列入庫区分もしくは出庫区分
                            End If
                            xlSheet.Cells(LineCount, 7).Value = XlsString(Trim(DataStr.Substring(48, 8)))       ' Ｇ列入庫理由もしくは出庫理由
                            xlSheet.Cells(LineCount, 8).Value = XlsString(Trim(DataStr.Substring(5, 5)))        ' Ｈ列担当者コード 
                        ' Column C is skipped in the workbook for this mode; the CSV branch writes
                        ' a fixed placeholder text there instead.
                        Case 4          ' 棚卸データ受信
                            xlSheet.Cells(LineCount, 1).Value = XlsString(Trim(DataStr.Substring(10, 8)))       ' Ａ列
                            xlSheet.Cells(LineCount, 2).Value = XlsString(Trim(DataStr.Substring(18, 20)))      ' Ｂ列
                            xlSheet.Cells(LineCount, 4).Value = XlsString(Trim(DataStr.Substring(38, 10)))      ' Ｄ列
                            xlSheet.Cells(LineCount, 5).Value = Trim(DataStr.Substring(48, 6))                  ' Ｅ列
                            xlSheet.Cells(LineCount, 6).Value = XlsString(Trim(DataStr.Substring(5, 5)))        ' Ｆ列担当者コード
                        Case 5          ' 在庫移動データ受信
                            xlSheet.Cells(LineCount, 1).Value = Format(Today, "yyyy/MM/dd")                     ' Ａ列
                            xlSheet.Cells(LineCount, 2).Value = XlsString(Trim(DataStr.Substring(10, 8)))       ' Ｂ列
                            xlSheet.Cells(LineCount, 3).Value = XlsString(Trim(DataStr.Substring(18, 8)))       ' Ｃ列
                            xlSheet.Cells(LineCount, 4).Value = XlsString(Trim(DataStr.Substring(26, 20)))      ' Ｄ列
                            xlSheet.Cells(LineCount, 5).Value = XlsString(Trim(DataStr.Substring(46, 10)))      ' Ｅ列
                            xlSheet.Cells(LineCount, 6).Value = Trim(DataStr.Substring(56, 6))                  ' Ｆ列
                            xlSheet.Cells(LineCount, 7).Value = XlsString(Trim(DataStr.Substring(5, 5)))        ' Ｇ列担当者コード
                    End Select
                Else
                    ' Text fields are wrapped in double quotes; the six-character span and the
                    ' blank-or-0 field are written bare.
                    Dim CsvLine As String = ""

                    Select Case ProcMode
                        Case 1          ' 入庫データ受信
                            CsvLine = CsvLine & """" & Format(Today, "yyyy/MM/dd") & """"        ' Ａ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & ""                                               ' Ｂ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(10, 8)) & """"     ' Ｃ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(18, 20)) & """"    ' Ｄ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(38, 10)) & """"    ' Ｅ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & Trim(DataStr.Substring(66, 6))                   ' Ｆ列
                            CsvLine = CsvLine & ","
                            If Trim(DataStr.Substring(56, 10)) = "" Then
                                CsvLine = CsvLine & "0"                                          ' Ｇ列入庫区分もしくは出庫区分
                            Else
                                CsvLine = CsvLine & Trim(DataStr.Substring(56, 10))              ' Ｇ列入庫区分もしくは出庫区分
                            End If
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(48, 8)) & """"     ' Ｈ列入庫理由もしくは出庫理由
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(5, 5)) & """"      ' Ｉ列担当者コード
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(getMidB(DataStr, 72, 50)) & """"     ' Ｊ列備考
                        Case 2          ' 出庫データ受信
                            CsvLine = CsvLine & """" & Format(Today, "yyyy/MM/dd") & """"     ' Ａ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & ""                                               ' Ｂ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(10, 8)) & """"     ' Ｃ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(18, 20)) & """"    ' Ｄ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(38, 10)) & """"    ' Ｅ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & Trim(DataStr.Substring(66, 6))                   ' Ｆ列
                            CsvLine = CsvLine & ","
                            If Trim(DataStr.Substring(56, 10)) = "" Then
                                CsvLine = CsvLine & "0"                                              ' Ｇ列入庫区分もしくは出庫区分
                            Else
                                CsvLine = CsvLine & Trim(DataStr.Substring(56, 10))                  ' Ｇ列入庫区分もしくは出庫区分
                            End If
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(48, 8)) & """"     ' Ｈ列入庫理由もしくは出庫理由
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(5, 5)) & """"      ' Ｉ列担当者コード
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(getMidB(DataStr, 72, 50)) & """"     ' Ｊ列備考
                        Case 3          ' 返品データ受信
                            CsvLine = CsvLine & """" & Format(Today, "yyyy/MM/dd") & """"     ' Ａ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(10, 8)) & """"     ' Ｂ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(18, 20)) & """"    ' Ｃ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(38, 10)) & """"    ' Ｄ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & Trim(DataStr.Substring(66, 6))                   ' Ｅ列
                            CsvLine = CsvLine & ","
                            If Trim(DataStr.Substring(56, 10)) = "" Then
                                CsvLine = CsvLine & "0"                                              ' Ｆ列入庫区分もしくは出庫区分
                            Else
                                CsvLine = CsvLine & Trim(DataStr.Substring(56, 10))                  ' Ｆ列入庫区分もしくは出庫区分
                            End If
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(48, 8)) & """"     ' Ｇ列入庫理由もしくは出庫理由
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(5, 5)) & """"      ' Ｈ列担当者コード
                            CsvLine = CsvLine & ","
                        Case 4          ' 棚卸データ受信
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(10, 8)) & """"     ' Ａ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(18, 20)) & """"    ' Ｂ列
                            CsvLine = CsvLine & ","
                            ' Fixed placeholder text for column C, which the workbook leaves empty
                            ' in this mode.
                            CsvLine = CsvLine & "- 物品名 -"
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(38, 10)) & """"    ' Ｄ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & Trim(DataStr.Substring(48, 6))                   ' Ｅ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(5, 5)) & """"      ' Ｆ列担当者コード
                        Case 5          ' 在庫移動データ受信
                            CsvLine = CsvLine & """" & Format(Today, "yyyy/MM/dd") & """"     ' Ａ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(10, 8)) & """"     ' Ｂ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(18, 8)) & """"     ' Ｃ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(26, 20)) & """"    ' Ｄ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(46, 10)) & """"    ' Ｅ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & Trim(DataStr.Substring(56, 6))                   ' Ｆ列
                            CsvLine = CsvLine & ","
                            CsvLine = CsvLine & """" & Trim(DataStr.Substring(5, 5)) & """"      ' Ｇ列担当者コード 
                    End Select

                    'CSVファイルの書込み
                    CsvWriter.WriteLine(CsvLine)
                End If

' Target of the NAK paths. The loop restarts with an empty buffer and LineCount unchanged, so a
' rejected frame uses no row.
ContLoop:

            Loop
        Catch ex As Exception
            ' Any exception ends phase 3 with False, whether from a Substring offset, an Excel
            ' cell write or the CSV writer. Shown still saves whatever was written.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "異常")
            Return False
        End Try

    End Function

    ' フェーズ１(HT送信：受信準備)
    ' 目的：HTへのデータ送信開始を通知
    ' STX／ENQー> PC(問合せ)
    ' STX／ACKーHC(OK応答)
    Private Function PutPhase1() As Boolean
        Dim sTemp As String
        Dim tTemp As String
        Dim idx As Integer

        ' idx counts timeouts starting at 1, so the fifth timeout raises it to 6 and ends the
        ' phase; by then six ENQs have gone out in all.
        idx = 1

        ' Three seconds per wait. The value is not reset afterwards, so it also governs the reads
        ' in PutPhase2, PutHtData and PutPhase3.
        SerialPort1.ReadTimeout = 3000

        Try
            Do
                ' ENQ is sent again on every pass of the outer loop, so any reply other than ACK
                ' or EOT brings a fresh ENQ.
                SerialPort1.Write(Chr(&H5))      ' ENQ

                sTemp = ""
                tTemp = ""

                Do While Len(sTemp) <> 1
                    Application.DoEvents()

                    Try
                        tTemp = Chr(SerialPort1.ReadChar)
                        sTemp = sTemp & tTemp
                    Catch ex As TimeoutException
                        ' A timeout resends ENQ without leaving the inner loop, so the next
                        ' ReadChar waits for the reply to this resend.
                        SerialPort1.Write(Chr(&H5))      ' ENQ
                        idx = idx + 1
                        If idx > 5 Then
                            MsgBox(ex.Message, MsgBoxStyle.Critical, "異常")
                            Return False
                        End If
                    Catch ex2 As Exception
                        MsgBox(ex2.Message, MsgBoxStyle.Critical, "異常")
                        Return False
                    End Try
                Loop

                If sTemp = Chr(&H6) Then             ' ACK受信
                    Exit Do
                ElseIf sTemp = Chr(&H4) Then
                    MsgBox("ＨＴと同期できません。", MsgBoxStyle.Critical, "異常")
                    Return False
                End If
            Loop
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "異常")
            Return False
        End Try

        Return True
    End Function

    ' フェーズ２(HT送信：ファイル名とフィールド情報)
    ' [PC->HT]処理するファイル名と次の応答としたいフィールド情報
    ' STX／BOFファイル名レコード数フィールド情報BCCー> HC(15桁)
    ' STX／ACKーHC(OK応答)
    Private Function PutPhase2(FileName As String, FieldSet As String) As Boolean
        ' Builds the header frame once and sends it until the terminal answers. ACK succeeds, NAK
        ' or EOT fails, and any other character resends the same frame.
        Dim sTemp As String
        Dim tTemp As String
        Dim uTemp As String
        Dim tmpChkSum As Byte

        ' 処理するファイル名・件数・希望するフィールドからの連なり
        sTemp = ""
        ' The name is left-aligned in 12 characters, matching the 12-character span GetPhase2
        ' reads on the receive side. LOC_MST.ZAI has 11 characters, so it gets one trailing space.
        sTemp = sTemp & String.Format("{0, -12}", FileName)
        ' The count is zero-padded to five digits, so 42 becomes 00042. A count above 99999 keeps
        ' all its digits, which shifts the field information after it.
        sTemp = sTemp & Format(Integer.Parse(PutRecCnt), "00000")
        sTemp = sTemp & FieldSet
        sTemp = sTemp & Chr(&H3)
        ' The BCC is computed before the start byte is added, over the text that ends in ETX.
        tmpChkSum = BccCalc(Trim(sTemp))
        ' For ProcMode 1 with 42 rows, the frame is &H1, "LOC_MST.ZAI ", "00042", "020820", &H3
        ' and the BCC character: 26 characters in all.
        sTemp = Chr(&H1) & sTemp & Chr(tmpChkSum)

        Try
            Do
                SerialPort1.Write(sTemp)     ' STX/BODファイル名フィールド情報BCC

                tTemp = ""
                uTemp = ""

                Do While Len(tTemp) <> 1
                    Application.DoEvents()
                    uTemp = Chr(SerialPort1.ReadChar)
                    tTemp = tTemp & uTemp
                Loop

                If tTemp = Chr(&H6) Then             ' ACK受信
                    Exit Do
                ElseIf tTemp = Chr(&H15) Then        ' NAK受信
                    Return False
                ElseIf tTemp = Chr(&H4) Then
                    Return False
                End If
            Loop

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "異常")
            Return False
        End Try

        Return True
    End Function

    ' フェーズ４(HT送信：終了の確認)
    ' [HC->PC] ＨＴからの応答を受信する
    '  <- HC(OK応答)
    Private Function PutPhase3() As Boolean
        ' Waits for a one-character reply. ACK returns True, and NAK or EOT returns False. Any
        ' other character is shown as hex in an information box before waiting again. This
        ' function serves as the per-record acknowledgement in PutHtData and as the final reply
        ' after EOT in Shown.
        Dim sTemp As String
        Dim tTemp As String

        Try
            Do
                sTemp = ""
                tTemp = ""
                Do While Len(sTemp) <> 1
                    Application.DoEvents()
                    tTemp = Chr(SerialPort1.ReadChar)
                    sTemp = sTemp & tTemp
                Loop

                If sTemp = Chr(&H6) Then             ' ACK受信
                    Exit Do
                ElseIf sTemp = Chr(&H15) Then        ' NAK受信
                    Return False
                ElseIf sTemp = Chr(&H4) Then
                    Return False
                Else
                    MsgBox(Hex(Asc(sTemp)), MsgBoxStyle.Information, "確認")
                End If
            Loop
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "異常")
            Return False
        End Try

        Return True
    End Function

    ' フェーズ３（HT送信：データキャプチャ）
    Private Function PutHtData() As Boolean
        ' Runs the query for ProcMode, formats each row as a fixed-width frame, sends it as
        ' Shift-JIS bytes, and waits for PutPhase3's ACK after every frame. Returns False if the
        ' query gives Nothing or any reply is not ACK.
        Dim sjEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Dim sTemp As String
        Dim tmpChkSum As Byte
        Dim ByteStr() As Byte = Nothing
        Dim SqlStr As String
        Dim idx As Integer, subi As Integer


        ' 既存ＳｅｎｄＤＴの卸し
        If SendDT IsNot Nothing Then
            SendDT = Nothing
        End If

        ' 設定マスタデータベースクラスの設定
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' A fresh helper is created for each send, replacing the one made in Load.
        CDbCtrl = New ClassDbCtrl()

        ' 各フェーズで処理するファイル名・レコード数等のセット
        Select Case ProcMode
            Case 0          ' 物品マスタ送信
                SqlStr = "SELECT 物品コード, 物品名, 管理区分, 仕入先コード, 受入単価, 払出単価, 棚番コード FROM 物品マスタ ORDER BY 物品コード"
            Case 1          ' 棚番マスタ送信
                SqlStr = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ ORDER BY 棚番コード"
            Case 2          ' 仕入先マスタ送信
                SqlStr = "SELECT 仕入先コード, 仕入先名 FROM 仕入先マスタ ORDER BY 仕入先コード"
            Case 3          ' 出荷先マスタ送信
                SqlStr = "SELECT 出荷先コード, 出荷先名 FROM 出荷先マスタ ORDER BY 出荷先コード"
            Case 4          ' 担当者マスタ送信
                SqlStr = "SELECT 担当者コード, 担当者名, 有効3, 有効4, 有効5, 有効6 FROM 担当者マスタ ORDER BY 担当者コード"
            Case 5          ' 設定マスタ送信
                SqlStr = "SELECT システムキー, ロット入力扱い, 担当者入力扱い, 仕入先入力扱い, 受入単価入力扱い, 出荷先入力扱い, 払出単価入力扱い, 入庫理由入力扱い, 出庫理由入力扱い, 棚番区分, ロット区分 FROM 設定データ"
            Case Else
                SqlStr = ""
        End Select
        ' A Nothing result stops the send before any record frame goes out, and this function
        ' shows no message for it.
        SendDT = CDbCtrl.SelectDbByCmdTable(SqlStr)
        If SendDT Is Nothing Then
            Return False
        End If

        For idx = 0 To SendDT.Rows.Count - 1

            ' 各フェーズで処理するファイル名・レコード数等のセット
            sTemp = ""
            ' Every frame starts with a five-digit sequence number counting from 00001,
            ' independent of the database keys.
            sTemp = sTemp & Format(Integer.Parse(idx + 1), "00000")
            Select Case ProcMode
                Case 0          ' 物品マスタ送信
                    ' spaceSet receives each value together with a width. The widths 20, 30, 1, 8,
                    ' 10, 10 and 8 make up the record layout for this master.
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(0), 20)
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(1), 30)
                    ' {0, -1} left-aligns in at least one character but does not cut a longer
                    ' value, so the layout depends on one-character values here.
                    sTemp = sTemp & String.Format("{0, -1}", SendDT.Rows(idx).Item(2))            ' 管理区分
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(3), 8)
                    ' A zero price is sent as ten spaces rather than 0; any other price is
                    ' left-aligned in ten characters.
                    If (SendDT.Rows(idx).Item(4) = 0) Then
                        sTemp = sTemp & "          "
                    Else
                        sTemp = sTemp & String.Format("{0, -10}", SendDT.Rows(idx).Item(4))           ' 受入れ単価
                    End If
                    If (SendDT.Rows(idx).Item(5) = 0) Then
                        sTemp = sTemp & "          "
                    Else
                        sTemp = sTemp & String.Format("{0, -10}", SendDT.Rows(idx).Item(5))           ' 払い出し単価
                    End If
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(6), 8)

                Case 1          ' 棚番マスタ送信
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(0), 8)
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(1), 20)
                Case 2          ' 仕入先マスタ送信
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(0), 8)
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(1), 40)
                Case 3          ' 出荷先マスタ送信
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(0), 8)
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(1), 40)
                Case 4          ' 担当者マスタ送信
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(0), 5)
                    sTemp = sTemp & spaceSet(SendDT.Rows(idx).Item(1), 20)
                    sTemp = sTemp & String.Format("{0, -1}", SendDT.Rows(idx).Item(2))
                    sTemp = sTemp & String.Format("{0, -1}", SendDT.Rows(idx).Item(3))
                    sTemp = sTemp & String.Format("{0, -1}", SendDT.Rows(idx).Item(4))
                    sTemp = sTemp & String.Format("{0, -1}", SendDT.Rows(idx).Item(5))

                Case 5          ' 設定マスタ送信
                    sTemp = sTemp & String.Format("{0, -1}", SendDT.Rows(idx).Item(0))             ' システムキー
                    ' Ten flag columns follow the key. A stored 0 is sent as 1 and any other value
                    ' as 0.
                    For subi = 1 To 10
                        If (SendDT.Rows(idx).Item(subi) = 0) Then
                            ' (0) -> (1)
                            sTemp = sTemp & "1"
                        Else
                            ' (1) / (2)
                            sTemp = sTemp & "0"
                        End If
                    Next
                Case Else
                    SqlStr = ""
            End Select

            ' ETX closes the text, and the BCC is then computed over it before STX is added, as in
            ' PutPhase2.
            sTemp = sTemp & Chr(&H3)
            tmpChkSum = BccCalc(Trim(sTemp))
            sTemp = Chr(&H2) & sTemp
            ' Chr(0) reserves one byte at the end. After Shift-JIS encoding, that byte is
            ' overwritten with the raw BCC byte, so the checksum goes out as that exact byte and
            ' is not converted as a character.
            sTemp = sTemp & Chr(0)                               ' レコード終端コード(0x00)
            ByteStr = sjEncoding.GetBytes(sTemp)                 ' Unicode -> ShiftJIS

            ByteStr(ByteStr.GetLength(0) - 1) = tmpChkSum
            SerialPort1.Write(ByteStr, 0, ByteStr.GetLength(0))

            ' ＨＴからの返事を受信
            If PutPhase3() = False Then
                ' A failed reply closes the form here; Shown then calls Close again and exits.
                Me.Close()
                Return False
            End If
        Next
        ' Reached once every row has received ACK. An empty table sends no record frames and still
        ' returns True.
        Return True

    End Function

End Class
