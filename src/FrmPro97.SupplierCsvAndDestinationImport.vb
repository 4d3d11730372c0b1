' Loads supplier (仕入先) and shipping-destination (出荷先) records from a CSV file or an Excel workbook
' into per-terminal staging tables, Temp仕入先NNN or Temp出荷先NNN, where NNN is gTerminalNo padded to
' three digits. Each import first empties its staging table, then takes the rows after the header,
' trims ten columns, upper-cases the code, checks that the code is present and that each field is
' within its limit as measured by chkLength, and inserts the row with the last violation text in
' the Excel取込 column. Flagged rows are inserted like the others, so the staging table holds both.
' Once every row is written, DataRead is called and a warning is shown if any row was flagged.
Imports System.IO
Imports System.Windows


Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

#Region "クラス宣言・変数定義"

    'ADO関連

#End Region


    '********************************************************************************
    'Csv Import処理 仕入先
    '       戻り値 True:成功、 False:失敗
    '********************************************************************************
    Private Function CsvImportSii(ByVal CsvFileName As String) As Boolean
        Dim Ret As Long
        Dim xlsX As Long             'EXCEL 行用カウント
        Dim xlsY As Long             'EXCEL 列用カウント
        Dim SQL As String = ""        'SQL
        Dim wStr As String = ""       'SQL
        Dim wErr As String = ""       'Error Str
        Dim wCode As String = ""      'コード
        Dim wsKey As String = ""      'キー
        Dim wSiireCode As String          'Excel項目 仕入先コード
        Dim wSiiremei As String           'Excel項目 仕入先名
        Dim wBusyo As String              'Excel項目 部署
        Dim wTanto As String              'Excel項目 担当者
        Dim wYubin As String              'Excel項目 郵便番号
        Dim wJyusyo1 As String            'Excel項目 住所１
        Dim wJyusyo2 As String            'Excel項目 住所２
        Dim wTel As String                'Excel項目 TEL番号
        Dim wFax As String                'Excel項目 FAX番号
        Dim wBikou As String              'Excel項目 備考

        Dim present As Double        'プログレスバーカウント用
        Dim total As Double          'プログレスバーカウント用
        Dim buf As String            'プログレスバーカウント用

        Dim wErrData As Boolean = False
        Dim wRecCount As Integer = 0

        ' The path is checked before anything touches the database, so a missing file leaves the
        ' existing staging rows in place.
        If System.IO.File.Exists(CsvFileName) = False Then
            MsgBox("指定されたファイルが存在しませんでした。" & vbCrLf & vbCrLf & "もう一度確認して下さい。", MsgBoxStyle.Exclamation, "警告")
            Return False
        End If
        ' Clears the whole per-terminal staging table before import; with gTerminalNo = 7 the
        ' statement is DELETE FROM Temp仕入先007. A negative result from QueryDbByCmdExecute is
        ' treated as failure here and after each insert.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp仕入先" & String.Format("{0:D3}", gTerminalNo)) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        ' ファイルの読込み
        Dim Csvdata As New Microsoft.VisualBasic.FileIO.TextFieldParser(CsvFileName, System.Text.Encoding.GetEncoding("Shift_Jis")) With {
            .TextFieldType = FileIO.FieldType.Delimited
        }
        ' The file is decoded as Shift_JIS, so a file saved in another encoding will have its
        ' non-ASCII text misread.
        Csvdata.SetDelimiters(",")

        While Not Csvdata.EndOfData

            ' ReadFields returns one array per record, and quoted fields may contain commas.
            Dim strLine As String() = Csvdata.ReadFields

            wRecCount += 1

            ' Record 1 is the header and is skipped, but it is still counted, so the first data
            ' record gets 連番 2.
            If wRecCount = 1 Then
            Else

                ' Shows the number of data records read so far, zero-padded to six digits; on the
                ' third record of the file the title ends in 000002.
                Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", wRecCount - 1)

                ' Records with fewer than ten fields are skipped without any message, but
                ' wRecCount has already gone up, so their 連番 number is left as a gap.
                If strLine.Length >= 10 Then

                    wErr = ""

                    'Excel項目  仕入先コード
                    wSiireCode = Trim(Convert.ToString(strLine(0))).ToUpper
                    ' An empty code is still inserted, carrying the 未入力 message, rather than being
                    ' rejected.
                    If wSiireCode = "" Then
                        wErr = "異常:「仕入先CD」未入力"
                    End If
                    ' Each oversize field is flagged and replaced by getMidB with the column limit
                    ' (8 for the code) before insertion. Each later check overwrites wErr, so only
                    ' the last failing field's message is kept: a 10-character code with a
                    ' 20-character TEL ends up with the ＴＥＬ message.
                    If chkLength(wSiireCode) > 8 Then
                        wErr = "異常:「仕入先CD」桁溢れ"
                        wSiireCode = getMidB(wSiireCode, 0, 8)
                    End If

                    'Excel項目  仕入先名
                    wSiiremei = Trim(Convert.ToString(strLine(1)))
                    If chkLength(wSiiremei) > 40 Then
                        wErr = "異常:「仕入先名」桁溢れ"
                        wSiiremei = getMidB(wSiiremei, 0, 40)
                    End If

                    'Excel項目  部署
                    wBusyo = Trim(Convert.ToString(strLine(2)))
                    If chkLength(wBusyo) > 40 Then
                        wErr = "異常:「部署」桁溢れ"
                        wBusyo = getMidB(wBusyo, 0, 40)
                    End If

                    'Excel項目  担当者
                    wTanto = Trim(Convert.ToString(strLine(3)))
                    If chkLength(wTanto) > 20 Then
                        wErr = "異常:「担当者」桁溢れ"
                        wTanto = getMidB(wTanto, 0, 20)
                    End If

                    'Excel項目  郵便番号
                    wYubin = Trim(Convert.ToString(strLine(4)))
                    If chkLength(wYubin) > 8 Then
                        wErr = "異常:「郵便番号」桁溢れ"
                        wYubin = getMidB(wYubin, 0, 8)
                    End If

                    'Excel項目  住所１
                    wJyusyo1 = Trim(Convert.ToString(strLine(5)))
                    If chkLength(wJyusyo1) > 40 Then
                        wErr = "異常:「住所１」桁溢れ"
                        wJyusyo1 = getMidB(wJyusyo1, 0, 40)
                    End If

                    'Excel項目  住所2
                    wJyusyo2 = Trim(Convert.ToString(strLine(6)))
                    If chkLength(wJyusyo2) > 40 Then
                        wErr = "異常:「住所２」桁溢れ"
                        wJyusyo2 = getMidB(wJyusyo2, 0, 40)
                    End If

                    'Excel項目  TEL番号
                    wTel = Trim(Convert.ToString((strLine(7))))
                    If chkLength(wTel) > 15 Then
                        wErr = "異常:「ＴＥＬ」桁溢れ"
                        wTel = getMidB(wTel, 0, 15)
                    End If

                    'Excel項目  FAX番号
                    wFax = Trim(Convert.ToString(strLine(8)))
                    If chkLength(wFax) > 15 Then
                        wErr = "異常:「ＦＡＸ」桁溢れ"
                        wFax = getMidB(wFax, 0, 15)
                    End If

                    'Excel項目  備考
                    wBikou = Trim(Convert.ToString(strLine(9)))
                    If chkLength(wBikou) > 500 Then
                        wErr = "異常:「備考」桁溢れ"
                        wBikou = getMidB(wBikou, 0, 500)
                    End If

                    ' wErrData records that at least one record was flagged, for the single
                    ' warning shown after the loop.
                    If wErr <> "" Then
                        wErrData = True
                    End If

                    '入力用テーブルへINSERT
                    wStr = "INSERT INTO Temp仕入先" & String.Format("{0:D3}", gTerminalNo) & _
                            " (連番, 仕入先コード, 仕入先名, 部署, 担当者, 郵便番号, 住所1, 住所2, TEL番号, FAX番号, 備考, Excel取込) VALUES(  " & _
                            wRecCount.ToString & ",'" & _
                            Replace(Trim(wSiireCode), "'", "''") & "','" & _
                            Replace(Trim(wSiiremei), "'", "''") & "','" & _
                            Replace(Trim(wBusyo), "'", "''") & "','" & _
                            Replace(Trim(wTanto), "'", "''") & "','" & _
                            Replace(Trim(wYubin), "'", "''") & "','" & _
                            Replace(Trim(wJyusyo1), "'", "''") & "','" & _
                            Replace(Trim(wJyusyo2), "'", "''") & "','" & _
                            Replace(Trim(wTel), "'", "''") & "','" & _
                            Replace(Trim(wFax), "'", "''") & "','" & _
                            Replace(Trim(wBikou), "'", "''") & "','" & _
                            Replace(Trim(wErr), "'", "''") & "' )"
                    ' Every value is trimmed and its single quotes are doubled so it stays inside
                    ' its SQL string literal; AB'C is written as 'AB''C'.
                    Ret = CDbCtrl.QueryDbByCmdExecute(wStr)
                    ' On an insert failure the parser is closed and False is returned. Records
                    ' inserted before the failure stay in the staging table, and DataRead is not
                    ' called.
                    If Ret < 0 Then
                        MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Csvdata.Close()
                        Return False
                    End If
                End If
            End If
        End While
        Csvdata.Close()

        ' DataRead runs only after the parser is closed and every record has been written.
        DataRead()

        If wErrData = True Then
            MsgBox("Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If

        ' True means the file was fully read and inserted, even when some records were flagged.
        Return True
    End Function

    '********************************************************************************
    'Excel Import処理 出荷先
    '       戻り値 True:成功、 False:失敗
    '********************************************************************************
    Private Function ExcelImportTok(ByVal XlsFileName As String) As Boolean
        Dim Ret As Long
        Dim xlsX As Integer          'EXCEL 行用カウント
        Dim xlsY As Long             'EXCEL 列用カウント
        Dim SQL As String = ""        'SQL
        Dim wStr As String = ""       'SQL
        Dim wErr As String = ""       'Error Str
        Dim wCode As String = ""      'コード
        Dim wsKey As String = ""      'キー
        Dim wShukkaCode As String          'Excel項目 出荷先コード
        Dim wShukkamei As String           'Excel項目 出荷先名
        Dim wBusyo As String               'Excel項目 部署
        Dim wTanto As String               'Excel項目 担当者
        Dim wYubin As String               'Excel項目 郵便番号
        Dim wJyusyo1 As String             'Excel項目 住所１
        Dim wJyusyo2 As String             'Excel項目 住所２
        Dim wTel As String                 'Excel項目 TEL番号
        Dim wFax As String                 'Excel項目 FAX番号
        Dim wBikou As String               'Excel項目 備考

        Dim present As Double        'プログレスバーカウント用
        Dim total As Double          'プログレスバーカウント用
        Dim buf As String            'プログレスバーカウント用

        Dim wErrData As Boolean = False

        '故に入力用テーブル内容全件削除
        SQL = "DELETE FROM Temp出荷先" & String.Format("{0:D3}", gTerminalNo)
        ' The Excel import clears Temp出荷先NNN before Excel is started, so a later failure to start
        ' Excel leaves the table empty.
        Ret = CDbCtrl.QueryDbByCmdExecute(SQL)
        If Ret < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If


        Dim xlApp As Object
        Dim xlBook, xlSheet As Object

        Try
            ' Any failure to create the Excel automation object is reported as Excel not being
            ' installed.
            xlApp = CreateObject("Excel.Application")
        Catch ex As Exception
            MsgBox("Microsoft Excel インストールされていません。", MsgBoxStyle.Critical, "異常")
            Return False
        End Try

        Try
        ' Only the first worksheet of the workbook is read.
        xlBook = xlApp.Workbooks.Open(XlsFileName)
        xlSheet = xlBook.Worksheets(1)

        xlApp.DisplayAlerts = False
        xlApp.Visible = False

        ' Row 1 is the header; the loop increments before reading, so the first data row is row 2.
        xlsX = 1

        ' The loop ends only through the GoTo at the first empty code cell or through the
        ' insert-failure Return.
        Do Until False '無限ループ

            xlsX = xlsX + 1

            ' The stop test uses the displayed Text of column 1 after trimming, so reading stops
            ' at the first row whose code cell is blank, and any rows below that blank row are
            ' never imported.
            If Trim(xlSheet.Cells(xlsX, 1).Text.ToString()) = "" Then
                GoTo ExcelImport_End
            Else
                ' The title count is the sheet row minus the header row; sheet row 5 shows 000004.
                Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", xlsX - 1)

                wErr = ""

                'Excel項目  出荷先コード
                wShukkaCode = Trim(CStr(xlSheet.Cells(xlsX, 1).Value)).ToUpper
                If wShukkaCode = "" Then
                    wErr = "異常:「出荷先CD」未入力"
                End If
                ' The same code rule applies here: a blank code is inserted with the 未入力 message,
                ' and an over-8 code is flagged and replaced by getMidB with limit 8.
                If chkLength(wShukkaCode) > 8 Then
                    wErr = "異常:「出荷先CD」桁溢れ"
                    wShukkaCode = getMidB(wShukkaCode, 0, 8)
                End If

                'Excel項目  出荷先名
                wShukkamei = Trim(CStr(xlSheet.Cells(xlsX, 2).Value))
                If chkLength(wShukkamei) > 40 Then
                    wErr = "異常:「出荷先名」桁溢れ"
                    wShukkamei = getMidB(wShukkamei, 0, 40)
                End If

                'Excel項目  部署
                wBusyo = Trim(CStr(xlSheet.Cells(xlsX, 3).Value))
                If chkLength(wBusyo) > 40 Then
                    wErr = "異常:「部署」桁溢れ"
                    wBusyo = getMidB(wBusyo, 0, 40)
                End If

                'Excel項目  担当者
                wTanto = Trim(CStr(xlSheet.Cells(xlsX, 4).Value))
                If chkLength(wTanto) > 20 Then
                    wErr = "異常:「担当者」桁溢れ"
                    wTanto = getMidB(wTanto, 0, 20)
                End If

                'Excel項目  郵便番号
                wYubin = Trim(CStr(xlSheet.Cells(xlsX, 5).Value))
                If chkLength(wYubin) > 8 Then
                    wErr = "異常:「郵便番号」桁溢れ"
                    wYubin = getMidB(wYubin, 0, 8)
                End If

                'Excel項目  住所１
                wJyusyo1 = Trim(CStr(xlSheet.Cells(xlsX, 6).Value))
                If chkLength(wJyusyo1) > 40 Then
                    wErr = "異常:「住所１」桁溢れ"
                    wJyusyo1 = getMidB(wJyusyo1, 0, 40)
                End If

                'Excel項目  住所2
                wJyusyo2 = Trim(CStr(xlSheet.Cells(xlsX, 7).Value))
                If chkLength(wJyusyo2) > 40 Then
                    wErr = "異常:「住所２」桁溢れ"
                    wJyusyo2 = getMidB(wJyusyo2, 0, 40)
                End If

                'Excel項目  TEL番号
                wTel = Trim(CStr(xlSheet.Cells(xlsX, 8).Value))
                If chkLength(wTel) > 15 Then
                    wErr = "異常:「ＴＥＬ」桁溢れ"
                    wTel = getMidB(wTel, 0, 15)
                End If

                'Excel項目  FAX番号
                wFax = Trim(CStr(xlSheet.Cells(xlsX, 9).Value))
                If chkLength(wFax) > 15 Then
                    wErr = "異常:「ＦＡＸ」桁溢れ"
                    wFax = getMidB(wFax, 0, 15)
                End If

                'Excel項目  備考
                wBikou = Trim(CStr(xlSheet.Cells(xlsX, 10).Value))
                If chkLength(wBikou) > 500 Then
                    wErr = "異常:「備考」桁溢れ"
                    wBikou = getMidB(wBikou, 0, 500)
                End If

                If wErr <> "" Then
                    wErrData = True
                End If

                '入力用テーブルへINSERT
                wStr = "INSERT INTO Temp出荷先" & String.Format("{0:D3}", gTerminalNo) & _
                        " (連番, 出荷先コード, 出荷先名, 部署, 担当者, 郵便番号, 住所1, 住所2, TEL番号, FAX番号, 備考, Excel取込) VALUES(  " & _
                        xlsX.ToString & ",'" & _
                        Replace(Trim(wShukkaCode), "'", "''") & "','" & _
                        Replace(Trim(wShukkamei), "'", "''") & "','" & _
                        Replace(Trim(wBusyo), "'", "''") & "','" & _
                        Replace(Trim(wTanto), "'", "''") & "','" & _
                        Replace(Trim(wYubin), "'", "''") & "','" & _
                        Replace(Trim(wJyusyo1), "'", "''") & "','" & _
                        Replace(Trim(wJyusyo2), "'", "''") & "','" & _
                        Replace(Trim(wTel), "'", "''") & "','" & _
                        Replace(Trim(wFax), "'", "''") & "','" & _
                        Replace(Trim(wBikou), "'", "''") & "','" & _
                        Replace(Trim(wErr), "'", "''") & "' )"
                ' 連番 here is the sheet row number, so the first data row is 2, matching the CSV
                ' numbering.
                Ret = CDbCtrl.QueryDbByCmdExecute(wStr)

            End If

            ' On an insert failure the workbook is closed and Excel is quit before returning
            ' False, so no hidden Excel process is left running.
            If Ret < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")

                xlBook.Close()
                xlApp.Quit()
                xlSheet = Nothing
                xlBook = Nothing
                xlApp = Nothing

                Return False
            End If
        Loop
        Catch
            ' On any exception inside the Try, Excel is quit and the references are cleared, then
            ' the exception is rethrown to the caller, so DataRead is not reached.
            xlApp.Quit()
            xlSheet = Nothing
            xlBook = Nothing
            xlApp = Nothing
            Throw
        End Try

' Reached only by the GoTo, after a blank code cell has ended the row loop.
ExcelImport_End:

        ' The workbook is closed and Excel is quit before DataRead, so the file is released once
        ' the staging rows are complete.
        xlBook.Close()
        xlApp.Quit()
        xlSheet = Nothing
        xlBook = Nothing
        xlApp = Nothing

        DataRead()

        If wErrData = True Then
            MsgBox("Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If

        ' As with the CSV imports, flagged rows do not make the result False.
        Return True
    End Function

    '********************************************************************************
    'Csv Import処理 出荷先
    '       戻り値 True:成功、 False:失敗
    '********************************************************************************
    Private Function CsvImportTok(ByVal CsvFileName As String) As Boolean
        Dim Ret As Long
        Dim xlsX As Long             'EXCEL 行用カウント
        Dim xlsY As Long             'EXCEL 列用カウント
        Dim SQL As String = ""        'SQL
        Dim wStr As String = ""       'SQL
        Dim wErr As String = ""       'Error Str
        Dim wCode As String = ""      'コード
        Dim wsKey As String = ""      'キー
        Dim wShukkaCode As String          'Excel項目 出荷先コード
        Dim wShukkamei As String           'Excel項目 出荷先名
        Dim wBusyo As String               'Excel項目 部署
        Dim wTanto As String               'Excel項目 担当者
        Dim wYubin As String               'Excel項目 郵便番号
        Dim wJyusyo1 As String             'Excel項目 住所１
        Dim wJyusyo2 As String             'Excel項目 住所２
        Dim wTel As String                 'Excel項目 TEL番号
        Dim wFax As String                 'Excel項目 FAX番号
        Dim wBikou As String               'Excel項目 備考

        Dim present As Double        'プログレスバーカウント用
        Dim total As Double          'プログレスバーカウント用
        Dim buf As String            'プログレスバーカウント用

        Dim wErrData As Boolean = False
        Dim wRecCount As Integer = 0

        ' Same steps as CsvImportSii, writing to Temp出荷先 with the 出荷先 labels.
        If System.IO.File.Exists(CsvFileName) = False Then
            MsgBox("指定されたファイルが存在しませんでした。" & vbCrLf & vbCrLf & "もう一度確認して下さい。", MsgBoxStyle.Exclamation, "警告")
            Return False
        End If
        ' The target table is Temp出荷先NNN, and the delete must succeed before the file is opened.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp出荷先" & String.Format("{0:D3}", gTerminalNo)) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        ' ファイルの読込み
        Dim Csvdata As New Microsoft.VisualBasic.FileIO.TextFieldParser(CsvFileName, System.Text.Encoding.GetEncoding("Shift_Jis")) With {
            .TextFieldType = FileIO.FieldType.Delimited
        }
        Csvdata.SetDelimiters(",")

        While Not Csvdata.EndOfData

            Dim strLine As String() = Csvdata.ReadFields

            wRecCount += 1

            ' As in the supplier import, the header record is counted but not inserted, so 連番
            ' starts at 2.
            If wRecCount = 1 Then
            Else

                Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", wRecCount - 1)

                ' Short records are skipped silently but still counted.
                If strLine.Length >= 10 Then

                    wErr = ""

                    'Excel項目  出荷先コード
                    wShukkaCode = Trim(Convert.ToString(strLine(0))).ToUpper
                    If wShukkaCode = "" Then
                        wErr = "異常:「出荷先CD」未入力"
                    End If
                    ' A blank code is inserted with the 未入力 message, and an over-8 code is flagged
                    ' and shortened by getMidB with limit 8; later field checks can overwrite that
                    ' message.
                    If chkLength(wShukkaCode) > 8 Then
                        wErr = "異常:「出荷先CD」桁溢れ"
                        wShukkaCode = getMidB(wShukkaCode, 0, 8)
                    End If

                    'Excel項目  出荷先名
                    wShukkamei = Trim(Convert.ToString(strLine(1)))
                    If chkLength(wShukkamei) > 40 Then
                        wErr = "異常:「出荷先名」桁溢れ"
                        wShukkamei = getMidB(wShukkamei, 0, 40)
                    End If

                    'Excel項目  部署
                    wBusyo = Trim(Convert.ToString(strLine(2)))
                    If chkLength(wBusyo) > 40 Then
                        wErr = "異常:「部署」桁溢れ"
                        wBusyo = getMidB(wBusyo, 0, 40)
                    End If

                    'Excel項目  担当者
                    wTanto = Trim(Convert.ToString(strLine(3)))
                    If chkLength(wTanto) > 20 Then
                        wErr = "異常:「担当者」桁溢れ"
                        wTanto = getMidB(wTanto, 0, 20)
                    End If

                    'Excel項目  郵便番号
                    wYubin = Trim(Convert.ToString(strLine(4)))
                    If chkLength(wYubin) > 8 Then
                        wErr = "異常:「郵便番号」桁溢れ"
                        wYubin = getMidB(wYubin, 0, 8)
                    End If

                    'Excel項目  住所１
                    wJyusyo1 = Trim(Convert.ToString(strLine(5)))
                    If chkLength(wJyusyo1) > 40 Then
                        wErr = "異常:「住所１」桁溢れ"
                        wJyusyo1 = getMidB(wJyusyo1, 0, 40)
                    End If

                    'Excel項目  住所2
                    wJyusyo2 = Trim(Convert.ToString(strLine(6)))
                    If chkLength(wJyusyo2) > 40 Then
                        wErr = "異常:「住所２」桁溢れ"
                        wJyusyo2 = getMidB(wJyusyo2, 0, 40)
                    End If

                    'Excel項目  TEL番号
                    wTel = Trim(Convert.ToString(strLine(7)))
                    If chkLength(wTel) > 15 Then
                        wErr = "異常:「ＴＥＬ」桁溢れ"
                        wTel = getMidB(wTel, 0, 15)
                    End If

                    'Excel項目  FAX番号
                    wFax = Trim(Convert.ToString(strLine(8)))
                    If chkLength(wFax) > 15 Then
                        wErr = "異常:「ＦＡＸ」桁溢れ"
                        wFax = getMidB(wFax, 0, 15)
                    End If

                    'Excel項目  備考
                    wBikou = Trim(Convert.ToString(strLine(9)))
                    If chkLength(wBikou) > 500 Then
                        wErr = "異常:「備考」桁溢れ"
                        wBikou = getMidB(wBikou, 0, 500)
                    End If

                    ' wErr is reset at the start of each accepted record, so a flag never carries
                    ' over to the next record.
                    If wErr <> "" Then
                        wErrData = True
                    End If

                    '入力用テーブルへINSERT
                    wStr = "INSERT INTO Temp出荷先" & String.Format("{0:D3}", gTerminalNo) & _
                            " (連番, 出荷先コード, 出荷先名, 部署, 担当者, 郵便番号, 住所1, 住所2, TEL番号, FAX番号, 備考, Excel取込) VALUES(  " & _
                            wRecCount.ToString & ",'" & _
                            Replace(Trim(wShukkaCode), "'", "''") & "','" & _
                            Replace(Trim(wShukkamei), "'", "''") & "','" & _
                            Replace(Trim(wBusyo), "'", "''") & "','" & _
                            Replace(Trim(wTanto), "'", "''") & "','" & _
                            Replace(Trim(wYubin), "'", "''") & "','" & _
                            Replace(Trim(wJyusyo1), "'", "''") & "','" & _
                            Replace(Trim(wJyusyo2), "'", "''") & "','" & _
                            Replace(Trim(wTel), "'", "''") & "','" & _
                            Replace(Trim(wFax), "'", "''") & "','" & _
                            Replace(Trim(wBikou), "'", "''") & "','" & _
                            Replace(Trim(wErr), "'", "''") & "' )"
                    ' The insert uses the same quote doubling and trimming as the other imports.
                    Ret = CDbCtrl.QueryDbByCmdExecute(wStr)
                    ' A failed insert ends the import with False and leaves earlier records in
                    ' Temp出荷先NNN.
                    If Ret < 0 Then
                        MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Csvdata.Close()
                        Return False
                    End If
                End If
            End If
        End While
        ' The parser is closed before DataRead so the file is no longer held open.
        Csvdata.Close()

        DataRead()

        If wErrData = True Then
            MsgBox("Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If

        ' True is returned once all records are processed, whether or not any were flagged.
        Return True
    End Function

End Class
