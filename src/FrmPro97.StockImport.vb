' Loads stock rows from an Excel workbook or a Shift_JIS CSV file into this terminal's work table,
' Temp在庫 followed by the terminal number. Each row is checked against length limits, numeric
' ranges and the 棚番, 物品 and 仕入先 masters. Both import functions first empty the table, then insert
' every data row, valid or not, and store the row's last validation message in the Excel取込 column.
' 連番 comes from the row counter, so it follows import order. After the loop each function calls
' DataRead to refresh the screen and warns once if any row carried a message.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

    '↓2020/11/26 Excel,Csv取込み処理 在庫専用を追加（取込順、連番の自動で振っていく仕様に変更、連番重複などを考慮しないため）
    Private Function ExcelImportZai(ByVal XlsFileName As String) As Boolean

#Disable Warning BC42016
        '在庫用テーブル生成
        Dim ResultList As Collection = Nothing
        ' Clears this terminal's work table before anything is read. gTerminalNo is zero-padded to
        ' three digits, so terminal 5 targets Temp在庫005. This runs before Excel is started, so the
        ' table is already empty if Excel cannot be created.
        Dim sCmd As String = "DELETE FROM Temp在庫" & String.Format("{0:D3}", gTerminalNo)
        If CDbCtrl.QueryDbByCmdExecute(sCmd) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        Dim sErrMsg As String = ""
        Dim ErrFlg As Boolean = False
        ' Row pointer into the sheet. It starts at header row 1 and is incremented before each
        ' read, so the first data row read is row 2; the same value is written as 連番.
        Dim cnt As Integer = 1
        Dim Zai(2) As String
        Dim lTanka As Double
        Dim iZaiCnt As Integer
        Dim xlsObj As Object
        Dim XlsFile As Object = Nothing
        Dim xlsSheet As Object
        Try
            ' Late-bound Excel automation. Any failure to create the instance is reported as Excel
            ' not being installed and ends the import with False.
            xlsObj = CreateObject("Excel.Application")
        Catch ex As Exception
            MsgBox("Microsoft Excel インストールされていません。", MsgBoxStyle.Critical, "異常")
            Return False
        End Try

        Try
        ' Only the first worksheet is read. There is no Catch, so if Open throws, the exception
        ' leaves the function after Finally quits Excel.
        XlsFile = xlsObj.Workbooks.Open(XlsFileName)
        xlsSheet = XlsFile.Worksheets(1)

        'chck項目を回す
        xlsObj.DisplayAlerts = False
        xlsObj.Visible = False 'Excel自体を非表示に設定
        ' Runs until the first row whose column A shows blank text, so rows after a blank row are
        ' never read.
        Do While True
            cnt += 1
            ' The end test uses the cell's displayed Text, while the fields below read Value.
            If Strings.Trim(xlsSheet.Cells(cnt, 1).Text.ToString) = "" Then Exit Do
            ' Shows the number of data rows reached so far, cnt - 1; for example, sheet row 2
            ' shows 000001.
            Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", (cnt - 1))

            ' Each check below overwrites sErrMsg rather than appending, so only the last failing
            ' check of a row is kept. A row with a blank 棚番CD and a non-numeric 在庫数 is stored with
            ' the 在庫数 message.
            sErrMsg = ""

            Zai(0) = Strings.Trim(xlsSheet.Cells(cnt, 1).Value).ToUpper
            If Zai(0) = "" Then
                sErrMsg = "異常:「棚番CD」未入力"
            End If
            ' When chkLength reports more than 8, the code is cut to 8 with getMidB and the row is
            ' flagged. The shortened value is still used for the master lookup and the insert.
            If chkLength(Zai(0)) > 8 Then
                sErrMsg = "異常:「棚番CD」桁溢れ"
                Zai(0) = getMidB(Zai(0), 0, 8)
            End If
            Zai(1) = Strings.Trim(xlsSheet.Cells(cnt, 2).Value).ToUpper
            If Zai(1) = "" Then
                sErrMsg = "異常:「物品CD」未入力"
            End If
            If chkLength(Zai(1)) > 20 Then
                sErrMsg = "異常:「物品CD」桁溢れ"
                Zai(1) = getMidB(Zai(1), 0, 20)
            End If
            ' LotNo. may be blank at this point; whether it is required is decided later by the 物品
            ' master's 管理区分.
            Zai(2) = Strings.Trim(xlsSheet.Cells(cnt, 3).Value).ToUpper
            If chkLength(Zai(2)) > 10 Then
                sErrMsg = "異常:「LotNo.」桁溢れ"
                Zai(2) = getMidB(Zai(2), 0, 10)
            End If
            ' 仕入先CD is optional. It is length-checked here and looked up in the master only when
            ' it is not blank.
            Dim sSiresakiCD As String = Strings.Trim(xlsSheet.Cells(cnt, 4).Value).ToUpper
            If chkLength(sSiresakiCD) > 8 Then
                sErrMsg = "異常:「仕入先CD」桁溢れ"
                sSiresakiCD = getMidB(sSiresakiCD, 0, 8)
            End If

            '１－１．仕入れ単価チェック
            If Strings.Trim(xlsSheet.Cells(cnt, 5).Value) <> "" Then
                Dim S1 As String = Strings.Trim(xlsSheet.Cells(cnt, 5).Value)
                Dim Lck As Double = 1
                ' A blank price is stored as 0 with no message, and a non-numeric one is flagged
                ' and stored as 0. On success, the cell text is converted again by assignment
                ' instead of using the parsed result.
                If Double.TryParse(S1, Lck) = False Then
                    sErrMsg = "異常:「在庫単価」数値以外"
                    lTanka = 0
                Else
                    lTanka = Strings.Trim(xlsSheet.Cells(cnt, 5).Value)
                End If
            Else
                lTanka = 0
            End If
            ' The valid range is 0 to 99999999.99. An out-of-range value is reported with its
            ' number and replaced by 0; for example, -5 gives a message ending in (-5) and stores
            ' 0.
            If lTanka < 0 Or lTanka > 99999999.99 Then
                sErrMsg = "異常:「在庫単価」範囲以外(" & lTanka.ToString & ")"
                lTanka = 0
            End If

            '２－１．在庫数チェック
            Dim S As String = Strings.Trim(xlsSheet.Cells(cnt, 6).Value)

            Dim Lck2 As Integer = 1
            ' Unlike the price, a blank 在庫数 fails Integer.TryParse, so an empty cell is flagged as
            ' non-numeric and stored as 0. Decimals such as 1.5 also fail.
            If Integer.TryParse(S, Lck2) = False Then
                sErrMsg = "異常:「在庫数」数値以外"
                iZaiCnt = 0
            Else
                iZaiCnt = Strings.Trim(xlsSheet.Cells(cnt, 6).Value)
            End If
            ' Negative quantities are accepted; anything outside -999999 to 999999 is reported and
            ' set to 0.
            If iZaiCnt < -999999 Or iZaiCnt > 999999 Then
                sErrMsg = "異常:「在庫数」範囲以外(" & iZaiCnt.ToString & ")"
                iZaiCnt = 0
            End If

            '○既存レコードチェック
            '棚番マスタ存在チェック
            If Strings.Trim(Zai(0)) <> "" Then
                ' Single quotes are doubled so the code can sit inside the SQL string literal.
                sCmd = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE 棚番コード = '" & Replace(Strings.Trim(Zai(0)), "'", "''") & "'"
                If Not ResultList Is Nothing Then
                    ResultList = Nothing
                End If
                ' ResultList is reused by all three lookups, and each lookup replaces it. An empty
                ' result means the code is not registered in that master.
                ResultList = CDbCtrl.SelectDbByCmdArray(sCmd)
                If ResultList.Count = 0 Then
                    sErrMsg = "異常:「棚番CD」マスタ未登録"
                End If
            End If
            '物品マスタ存在チェック
            If Strings.Trim(Zai(1)) <> "" Then
                sCmd = "SELECT 物品コード, 物品名, 管理区分 FROM 物品マスタ WHERE 物品コード = '" & Replace(Strings.Trim(Zai(1)), "'", "''") & "'"
                If Not ResultList Is Nothing Then
                    ResultList = Nothing
                End If
                ResultList = CDbCtrl.SelectDbByCmdArray(sCmd)
                If ResultList.Count = 0 Then
                    sErrMsg = "異常:「物品CD」マスタ未登録"
                Else
                    ' Collection is 1-based, so ResultList(1) is the first matching row. 管理区分 0
                    ' forbids a LotNo., and any other value requires one.
                    If ResultList(1).Item("管理区分") = 0 Then
                        If Zai(2) <> "" Then
                            sErrMsg = "異常:「LotNo.」入力不要"
                        End If
                    Else
                        If Zai(2) = "" Then
                            sErrMsg = "異常:「LotNo.」未入力"
                        End If
                    End If
                    ' 管理区分 2 also limits 在庫数 to 0 or 1. Any other quantity, for example 3, is
                    ' flagged and stored as 0.
                    If ResultList(1).Item("管理区分") = 2 Then
                        If iZaiCnt < 0 Or iZaiCnt > 1 Then
                            sErrMsg = "異常:「在庫数」範囲以外（単品管理）"
                            iZaiCnt = 0
                        End If
                    End If
                End If
            End If
            '仕入先マスタ存在チェック
            If Strings.Trim(sSiresakiCD) <> "" Then
                sCmd = "SELECT 仕入先コード, 仕入先名 FROM 仕入先マスタ WHERE 仕入先コード = '" & Replace(Strings.Trim(sSiresakiCD), "'", "''") & "'"
                If Not ResultList Is Nothing Then
                    ResultList = Nothing
                End If
                ResultList = CDbCtrl.SelectDbByCmdArray(sCmd)
                If ResultList.Count = 0 Then
                    sErrMsg = "異常:「仕入先CD」マスタ未登録"
                End If
            End If

            ' ErrFlg only records that some row failed, for the single warning at the end; the row
            ' itself is still inserted.
            If sErrMsg <> "" Then
                ErrFlg = True
            End If

            ' Every row is inserted whether or not it failed. 連番 is the sheet row number, and the
            ' last error message, or an empty string, goes in the Excel取込 column.
            sCmd = "INSERT INTO Temp在庫" & String.Format("{0:D3}", gTerminalNo) & " " &
                                 "(連番, 棚番コード, 物品コード, ロット番号, 仕入先コード, 受入単価, 在庫数, Excel取込)" &
                                 " VALUES(  " & cnt.ToString & "," &
                                            "'" & Replace(Strings.Trim(Zai(0)), "'", "''") & "'," &
                                            "'" & Replace(Strings.Trim(Zai(1)), "'", "''") & "'," &
                                            "'" & Replace(Strings.Trim(Zai(2)), "'", "''") & "'," &
                                            "'" & Replace(Strings.Trim(sSiresakiCD), "'", "''") & "', " &
                                                  lTanka.ToString & ", " &
                                                  iZaiCnt.ToString & "," &
                                            "'" & Strings.Trim(sErrMsg) & "' )"
            ' On a failed insert, Excel is closed and the references are cleared before returning,
            ' so Finally finds Nothing and does not close it again. Rows already inserted stay in
            ' the table.
            If CDbCtrl.QueryDbByCmdExecute(sCmd) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                XlsFile.Close()
                xlsObj.Quit()
                xlsSheet = Nothing
                XlsFile = Nothing
                xlsObj = Nothing
                Return False
            End If
        Loop

        ' On normal exit, Excel is shut down and the references are set to Nothing, which leaves
        ' nothing for Finally to do.
        XlsFile.Close()
        xlsObj.Quit()
        xlsSheet = Nothing
        XlsFile = Nothing
        xlsObj = Nothing
        Finally
            ' Live objects reach this point only when an exception escaped Open or the loop; the
            ' workbook is closed and the hidden Excel instance is shut down.
            If XlsFile IsNot Nothing Then XlsFile.Close()
            If xlsObj IsNot Nothing Then xlsObj.Quit()
        End Try

        '画面表示
        Call DataRead()

        ' Rows with problems do not make the import fail; the user is warned once and the function
        ' still returns True.
        If ErrFlg = True Then
            MsgBox("Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If
#Enable Warning BC42016
        Return True
    End Function
    '↑2020/11/26 Excel, Csv取込 在庫専用を追加（取込順、連番の自動で振っていく仕様に変更、連番重複などを考慮しないため）

    '↓2020/11/26 在庫 Csv取込 物品単価、在庫数上下限チェック追加
    Private Function CsvImportZai(ByVal CsvFileName As String) As Boolean
#Disable Warning BC42016
        Dim ResultList As Collection = Nothing
        Dim sCmd As String
        Dim sErrMsg As String = ""
        Dim ErrFlg As Boolean = False
        Dim cnt As Integer = 0
        Dim Zai(2) As String
        Dim lTanka As Double
        Dim iZaiCnt As Integer

        'ファイル存在確認
        Dim result As Boolean = IO.File.Exists(CsvFileName)
        ' The file is checked before the work table is emptied, so a missing file leaves the
        ' previous table contents in place.
        If result = False Then
            MsgBox("指定されたファイルが存在しませんでした。" & vbCrLf & vbCrLf & "もう一度確認して下さい。", MsgBoxStyle.Exclamation, "警告")
            Return False
        End If
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp在庫" & String.Format("{0:D3}", gTerminalNo)) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If
        ' Fields are read as Shift_JIS text and split on commas.
        Dim TextFieldParser1 As New TextFieldParser(CsvFileName, System.Text.Encoding.GetEncoding("Shift_Jis"))
        TextFieldParser1.TextFieldType = FieldType.Delimited
        TextFieldParser1.SetDelimiters(",")
        While Not TextFieldParser1.EndOfData
            'textfieldparserで1行ずつ処理できるようにする
            Dim LineData As String() = TextFieldParser1.ReadFields()
            cnt += 1
            ' The first record is treated as a header and skipped. cnt still counts it, so the
            ' first data record gets 連番 2, matching the Excel numbering.
            If cnt = 1 Then Continue While
            Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", (cnt - 1))
            ' Records with fewer than six fields are skipped without a message or an insert. cnt
            ' has already advanced, so 連番 jumps over them, and the title count was updated before
            ' this test.
            If LineData.Length < 6 Then Continue While
            sErrMsg = ""

            Zai(0) = Strings.Trim(LineData(0).ToString).ToUpper
            If Zai(0) = "" Then
                sErrMsg = "異常:「棚番CD」未入力"
            End If
            If chkLength(Zai(0)) > 8 Then
                sErrMsg = "異常:「棚番CD」桁溢れ"
                Zai(0) = getMidB(Zai(0), 0, 8)
            End If
            Zai(1) = Strings.Trim(LineData(1).ToString).ToUpper
            If Zai(1) = "" Then
                sErrMsg = "異常:「物品CD」未入力"
            End If
            If chkLength(Zai(1)) > 20 Then
                sErrMsg = "異常:「物品CD」桁溢れ"
                Zai(1) = getMidB(Zai(1), 0, 20)
            End If
            Zai(2) = Strings.Trim(LineData(2).ToString).ToUpper
            If chkLength(Zai(2)) > 10 Then
                sErrMsg = "異常:「LotNo.」桁溢れ"
                Zai(2) = getMidB(Zai(2), 0, 10)
            End If
            Dim sSiresakiCD As String = Strings.Trim(LineData(3).ToString).ToUpper
            If chkLength(sSiresakiCD) > 8 Then
                sErrMsg = "異常:「仕入先CD」桁溢れ"
                sSiresakiCD = getMidB(sSiresakiCD, 0, 8)
            End If

            '１－１．仕入れ単価チェック
            If Strings.Trim(LineData(4).ToString) <> "" Then
                Dim S As String = Strings.Trim(LineData(4).ToString)
                Dim Lck As Double = 1
                If Double.TryParse(S, Lck) = False Then
                    sErrMsg = "異常:「在庫単価」数値以外"
                    lTanka = 0
                Else
                    ' Same rules as the Excel path: a blank price means 0 with no message, and
                    ' non-numeric or out-of-range values are flagged and stored as 0.
                    lTanka = Strings.Trim(LineData(4).ToString)
                End If
            Else
                lTanka = 0
            End If
            If lTanka < 0 Or lTanka > 99999999.99 Then
                sErrMsg = "異常:「在庫単価」範囲以外(" & lTanka.ToString & ")"
                lTanka = 0
            End If

            '２－１．在庫数チェック
            Dim S1 As String = Strings.Trim(LineData(5).ToString)

            Dim Lck2 As Integer = 1
            ' A blank sixth field is an error here too, because Integer.TryParse rejects an empty
            ' string.
            If Integer.TryParse(S1, Lck2) = False Then
                sErrMsg = "異常:「在庫数」数値以外"
                iZaiCnt = 0
            Else
                iZaiCnt = Strings.Trim(LineData(5).ToString)
            End If
            If iZaiCnt < -999999 Or iZaiCnt > 999999 Then
                sErrMsg = "異常:「在庫数」範囲以外(" & iZaiCnt.ToString & ")"
                iZaiCnt = 0
            End If

            '○既存レコードチェック
            '棚番マスタ存在チェック
            If Strings.Trim(Zai(0)) <> "" Then
                sCmd = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE 棚番コード = '" & Replace(Strings.Trim(Zai(0)), "'", "''") & "'"
                If Not ResultList Is Nothing Then
                    ResultList = Nothing
                End If
                ResultList = CDbCtrl.SelectDbByCmdArray(sCmd)
                If ResultList.Count = 0 Then
                    sErrMsg = "異常:「棚番CD」マスタ未登録"
                End If
            End If
            '物品マスタ存在チェック
            If Strings.Trim(Zai(1)) <> "" Then
                sCmd = "SELECT 物品コード, 物品名, 管理区分 FROM 物品マスタ WHERE 物品コード = '" & Replace(Strings.Trim(Zai(1)), "'", "''") & "'"
                If Not ResultList Is Nothing Then
                    ResultList = Nothing
                End If
                ResultList = CDbCtrl.SelectDbByCmdArray(sCmd)
                If ResultList.Count = 0 Then
                    sErrMsg = "異常:「物品CD」マスタ未登録"
                Else
                    ' Same 管理区分 rules as the Excel import: 0 forbids a LotNo., other values
                    ' require one, and 2 limits 在庫数 to 0 or 1.
                    If ResultList(1).Item("管理区分") = 0 Then
                        If Zai(2) <> "" Then
                            sErrMsg = "異常:「LotNo.」入力不要"
                        End If
                    Else
                        If Zai(2) = "" Then
                            sErrMsg = "異常:「LotNo.」未入力"
                        End If
                    End If
                    If ResultList(1).Item("管理区分") = 2 Then
                        If iZaiCnt < 0 Or iZaiCnt > 1 Then
                            sErrMsg = "異常:「在庫数」範囲以外（単品管理）"
                            iZaiCnt = 0
                        End If
                    End If
                End If
            End If
            '仕入先マスタ存在チェック
            If Strings.Trim(sSiresakiCD) <> "" Then
                sCmd = "SELECT 仕入先コード, 仕入先名 FROM 仕入先マスタ WHERE 仕入先コード = '" & Replace(Strings.Trim(sSiresakiCD), "'", "''") & "'"
                If Not ResultList Is Nothing Then
                    ResultList = Nothing
                End If
                ResultList = CDbCtrl.SelectDbByCmdArray(sCmd)
                If ResultList.Count = 0 Then
                    sErrMsg = "異常:「仕入先CD」マスタ未登録"
                End If
            End If

            If sErrMsg <> "" Then
                ErrFlg = True
            End If

            ' As in the Excel import, every record is inserted with its last message. 連番 is the
            ' record counter, which includes the header.
            sCmd = "INSERT INTO Temp在庫" & String.Format("{0:D3}", gTerminalNo) & " " &
                                 "(連番, 棚番コード, 物品コード, ロット番号, 仕入先コード, 受入単価, 在庫数, Excel取込)" &
                                 " VALUES(  " & cnt.ToString & "," &
                                            "'" & Replace(Strings.Trim(Zai(0)), "'", "''") & "'," &
                                            "'" & Replace(Strings.Trim(Zai(1)), "'", "''") & "'," &
                                            "'" & Replace(Strings.Trim(Zai(2)), "'", "''") & "'," &
                                            "'" & Replace(Strings.Trim(sSiresakiCD), "'", "''") & "', " &
                                                  lTanka.ToString & ", " &
                                                  iZaiCnt.ToString & "," &
                                            "'" & Strings.Trim(sErrMsg) & "' )"

            ' The parser is closed before returning False. Records inserted before the failure
            ' remain in the work table.
            If CDbCtrl.QueryDbByCmdExecute(sCmd) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                TextFieldParser1.Close()
                Return False
            End If
        End While

        ' DataRead runs only after the parser is closed. Rows with messages still lead to True
        ' below, with one warning.
        TextFieldParser1.Close()

        '画面表示
        Call DataRead()

        If ErrFlg = True Then
            MsgBox("Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If
#Enable Warning BC42016
        Return True
    End Function
    '↑2020/11/26 在庫 Csv取込 物品単価、在庫数上下限チェック追加


End Class
