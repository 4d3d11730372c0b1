' Loads shelf-number rows (a code and a name per row) from an Excel workbook or a Shift_JIS CSV
' file into this terminal's work table, then refreshes the display with DataRead. Both routines
' run in the same order: empty the work table, skip the header line, check and truncate each row,
' insert it, then warn once at the end if any row had a problem. Rows with problems are still
' inserted, and their message is stored in the Excel取込 column for the user to review. A database
' failure stops the import and returns False.
Imports System.Data.SQLite
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

    '処理概要 : Excelからのデータ取り込みルーチン
    '        ;
    '引き数   : ファイル名
    '戻り値   : 実行結果(成功/失敗)
    '
    Private Function ExcelImportLoc(ByVal XlsFileName As String) As Boolean

        ' EerMsg holds the problem found in the current row and is reset for each row. EerFlag
        ' stays True once any row has had a problem, and it triggers the closing warning.
        Dim Sql As String
        Dim BangoCD As String
        Dim BangoName As String
        Dim EerMsg As String
        Dim EerFlag As Boolean
        Dim CntIdx As Integer

        ' These are late-bound COM objects, so members such as Workbooks and Cells are resolved at
        ' run time.
        Dim objXls
        Dim objXlsWb
        Dim objXlsSheet

        '-----------------------------------------------------------------------
        '前処理
        '-----------------------------------------------------------------------
        '入力用テーブルクリア
        Sql = "DELETE FROM Temp棚番" & String.Format("{0:D3}", gTerminalNo)

        ' The table name comes from gTerminalNo padded to three digits, so terminal 7 gives
        ' Temp棚番007. A negative result from QueryDbByCmdExecute is treated as failure.
        If CDbCtrl.QueryDbByCmdExecute(Sql) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", vbCritical + vbOKOnly, "異常")
            Return (False)
        End If

        '-----------------------------------------------------------------------
        '実処理
        '-----------------------------------------------------------------------
        EerMsg = ""
        EerFlag = False
        ' CntIdx starts at 1 and is incremented before the first read, so reading begins at
        ' worksheet row 2 and the header in row 1 is skipped.
        CntIdx = 1  '見出し１行目スキップ

        'Excelオブジェクトの作成
        Try
            ' Any failure to create the Excel COM object is reported as Excel not being installed.
            objXls = CreateObject("Excel.Application")

        Catch ex As Exception
            MsgBox("Microsoft Excel インストールされていません。", vbCritical + vbOKOnly, "異常")
            Return (False)
        End Try

        '入力ファイルのオープン
        Try
        ' Any exception from here to the end of the loop quits Excel in the Catch and is rethrown
        ' to the caller.
        objXlsWb = objXls.Workbooks.Open(XlsFileName)

        '１枚目のシートを設定
        objXlsSheet = objXlsWb.Worksheets(1)

        'アラート無効/不可視
        objXls.DisplayAlerts = False
        objXls.Visible = False

        Do

            CntIdx += 1

            ' Only the first worksheet is read. Reading stops at the first row whose column A
            ' shows blank text, so rows after a gap are not read.
            If Trim(objXlsSheet.Cells(CntIdx, 1).Text.ToString) = "" Then
                Exit Do     '全行読込終了
            End If

            ' CntIdx - 1 is the number of data rows so far, so worksheet row 2 shows 000001.
            Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", CntIdx - 1)

            'エラー初期化
            EerMsg = ""

            '行読取り
            '-----------------------------------------
            '項目1 : 棚卸CD
            '-----------------------------------------
            BangoCD = Trim(objXlsSheet.Cells(CntIdx, 1).Value).ToUpper
            '未入力チェック
            If BangoCD = "" Then
                ' When a row has several problems only the last message is kept, because each
                ' check overwrites EerMsg.
                EerMsg = "異常:「棚番CD」未入力"
            End If
            '桁溢れチェック
            If chkLength(BangoCD) > 8 Then
                EerMsg = "異常:「棚番CD」桁溢れ"
                ' A code whose chkLength exceeds 8 is cut by getMidB from position 0 to 8 and
                ' still stored, carrying the overflow message.
                BangoCD = getMidB(BangoCD, 0, 8)
            End If

            '-----------------------------------------
            '項目2 : 棚卸名
            '-----------------------------------------
            BangoName = Trim(objXlsSheet.Cells(CntIdx, 2).Value)
            '桁溢れチェック
            If chkLength(BangoName) > 20 Then
                EerMsg = "異常:「棚番名」桁溢れ"
                ' The name is cut to 20 the same way but, unlike the code, is not uppercased.
                BangoName = getMidB(BangoName, 0, 20)
            End If

            'エラーがあれば、フラグオン
            If EerMsg <> "" Then
                EerFlag = True
            End If

            '入力用テーブル登録
            Sql = "INSERT INTO Temp棚番" & String.Format("{0:D3}", gTerminalNo) & _
                                " (連番, 棚番コード, 棚番名, Excel取込) " & _
                  "VALUES(  " & _
                        CntIdx.ToString & ",'" & _
                        Trim(BangoCD).Replace("'", "''") & "','" & _
                        Trim(BangoName).Replace("'", "''") & "','" & _
                        Trim(EerMsg) & "' " & _
                  ")"
            ' 連番 is the worksheet row number, so the first data row is stored as 2. Quotes in the
            ' code and name are doubled to fit the SQL literal.
            If CDbCtrl.QueryDbByCmdExecute(Sql) < 0 Then

                ' On an insert failure the workbook is closed and Excel quit before returning
                ' False. Rows inserted before the failure remain in the work table.
                MsgBox("入力用テーブル登録でエラーが発生しました。", vbCritical + vbOKOnly, "異常")

                '入力ファイルクローズ
                objXlsWb.Close()

                'Excel破棄
                objXls.Quit()
                objXlsSheet = Nothing
                objXlsWb = Nothing
                objXls = Nothing

                Return (False)
            End If

        Loop Until False
        Catch
            'Excel破棄
            objXls.Quit()
            Throw
        End Try

        '入力ファイルクローズ
        objXlsWb.Close()

        'Excel破棄
        objXls.Quit()
        objXlsSheet = Nothing
        objXlsWb = Nothing
        objXls = Nothing

        '-----------------------------------------------------------------------
        'データ表示
        '-----------------------------------------------------------------------
        DataRead()

        '-----------------------------------------------------------------------
        '終了メッセージ
        '-----------------------------------------------------------------------
        If EerFlag = True Then
            MsgBox("Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf & _
                    "異常内容を確認して下さい。", vbExclamation + vbOKOnly, "警告")
        End If

        ' True means the import reached the end, even when some rows carry error messages.
        Return (True)

    End Function

    '処理概要 : Csvファイルからのデータ取り込みルーチン
    '        ;
    '引き数   : ファイル名
    '戻り値   : 実行結果(成功/失敗)
    '
    Private Function CsvImportLoc(ByVal CsvFileName As String) As Boolean

        Dim Sql As String
        Dim BangoCD As String
        Dim BangoName As String
        Dim EerMsg As String
        Dim EerFlag As Boolean
        Dim CntIdx As Integer


        '-----------------------------------------------------------------------
        '前処理
        '-----------------------------------------------------------------------
        EerMsg = ""
        EerFlag = False
        ' CntIdx counts every record read, header included, so it equals the record's position in
        ' the file.
        CntIdx = 0

        '存在チェック
        If File.Exists(CsvFileName) = False Then

            MsgBox("指定されたファイルが存在しませんでした。" & vbCrLf & vbCrLf & _
                   "もう一度確認して下さい。", vbExclamation + vbOKOnly, "警告")
            Return (False)
        End If
        ' The work table is emptied only after the file is found, so a missing file leaves the
        ' table's earlier contents in place.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp棚番" & String.Format("{0:D3}", gTerminalNo)) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        '-----------------------------------------------------------------------
        '実処理
        '-----------------------------------------------------------------------
        'Csv File読込クラス宣言
        Dim Csv As New TextFieldParser(CsvFileName, System.Text.Encoding.GetEncoding("Shift_Jis"))

        ' TextFieldParser keeps a comma inside a quoted field as part of that field.
        Csv.TextFieldType = FieldType.Delimited
        Csv.SetDelimiters(",")

        While Csv.EndOfData = False

            '１行づつ読み込み
            Dim Line As String() = Csv.ReadFields()

            'Line(0)    棚卸CD
            'Line(1)    棚卸名

            CntIdx += 1

            ' The first record is the header. GoTo Sikip jumps to End While without inserting it.
            If CntIdx = 1 Then
                GoTo Sikip '見出し１行目スキップ
            End If

            ' The title counts every record before the field-count check. Records with fewer than
            ' two fields are then skipped without an error message, which leaves a gap in 連番.
            ' Fields after the second are ignored.
            Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", CntIdx - 1)

            '行読取り
            If Line.Length >= 2 Then

                'エラー初期化
                EerMsg = ""

                '-----------------------------------------
                '項目1 : 棚卸CD
                '-----------------------------------------
                BangoCD = Trim(Line(0).ToString).ToUpper
                '未入力チェック
                If BangoCD = "" Then
                    EerMsg = "異常:「棚番CD」未入力"
                End If
                '桁溢れチェック
                If chkLength(BangoCD) > 8 Then
                    EerMsg = "異常:「棚番CD」桁溢れ"
                    BangoCD = getMidB(BangoCD, 0, 8)
                End If

                '-----------------------------------------
                '項目2 : 棚卸名
                '-----------------------------------------
                BangoName = Trim(Line(1).ToString)
                '桁溢れチェック
                If chkLength(BangoName) > 20 Then
                    EerMsg = "異常:「棚番名」桁溢れ"
                    BangoName = getMidB(BangoName, 0, 20)
                End If

                'エラーがあれば、フラグオン
                If EerMsg <> "" Then
                    EerFlag = True
                End If

                '入力用テーブル登録
                Sql = "INSERT INTO Temp棚番" & String.Format("{0:D3}", gTerminalNo) & _
                                    " (連番, 棚番コード, 棚番名, Excel取込) " & _
                      "VALUES(  " & _
                            CntIdx.ToString & ",'" & _
                            Trim(BangoCD).Replace("'", "''") & "','" & _
                            Trim(BangoName).Replace("'", "''") & "','" & _
                            Trim(EerMsg) & "' " & _
                      ")"

                ' 連番 is the record number, so the first data record is 2, the same numbering the
                ' Excel routine uses.
                If CDbCtrl.QueryDbByCmdExecute(Sql) < 0 Then

                    MsgBox("入力用テーブル登録でエラーが発生しました。", vbCritical + vbOKOnly, "異常")

                    ' The parser is closed before returning False, and rows already inserted
                    ' remain.
                    Csv.Close()
                    Return (False)
                End If

            End If


' This label is the target of the header skip, just before End While reads the next record.
Sikip:
        End While

        'CSVファイルのクローズ
        Csv.Close()

        '-----------------------------------------------------------------------
        'データ表示
        '-----------------------------------------------------------------------
        DataRead()

        '-----------------------------------------------------------------------
        '終了メッセージ
        '-----------------------------------------------------------------------
        If EerFlag = True Then

            MsgBox("Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf & _
                   "異常内容を確認して下さい。", vbExclamation + vbOKOnly, "警告")
        End If

        ' The DataRead refresh and the warning have already run, so the caller only learns whether
        ' the import ran to the end.
        Return (True)

    End Function
End Class
