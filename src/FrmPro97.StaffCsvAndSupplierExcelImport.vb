' Imports staff records from a Shift_JIS comma-separated file and supplier records from the first
' sheet of an Excel workbook into work tables whose names end in the terminal number padded to
' three digits. Both methods first empty their work table and skip the first row as a heading.
' They check and shorten each field, then insert every checked row along with the last error text
' found for it. After the rows are in, each calls DataRead and shows one warning if any row had an
' error. The Excel import drives Excel through late-bound automation and closes the workbook and
' quits Excel on its success, insert-failure and exception paths.
Option Explicit On

Imports System.Math
Imports System.IO
Imports System.Text
Imports System.Data.SQLite

Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

#Region "宣言"
#End Region
#Region "ＣＳＶ取込SYA"
    ''-----------------------------------------
    ''　機能：Csvファイルから担当者を取り込む(SYA)
    ''　引数：CsvFileName = Csvファイル名称
    ''　戻値：True - 成功、False - 失敗
    ''-----------------------------------------
    Private Function CsvImportSya(ByVal CsvFileName As String) As Boolean

        ' Temp担当者NNN is cleared first, then rows are added. A row with faulty fields is
        ' still inserted, and its error text goes into Excel取込. Only a missing file or a database
        ' failure returns False.
        Dim SqlStr As String
        ' Holds the error for the current row only; each failed check overwrites it, so a row that
        ' breaks several rules keeps just the message of the last check that failed.
        Dim wErrMsg As String
        ' Becomes True once any row carries an error and is never reset, so the closing warning
        ' appears once for the whole file, not once per bad row.
        Dim wOnOff As Boolean
        ' Counts every line read, heading included, and is written as 連番, so the first data line
        ' is stored with 連番 2.
        Dim wCount As Integer

        wOnOff = False
        wCount = 0

        ''ファイルが存在しない場合は終了する
        If System.IO.File.Exists(CsvFileName) = False Then
            MsgBox("指定されたファイルが存在しませんでした。" & vbCrLf & vbCrLf & _
                   "もう一度確認して下さい。", MsgBoxStyle.Exclamation, "警告")
            Return (False)
        End If
        ' The table name comes from gTerminalNo formatted with D3, so terminal 7 clears
        ' Temp担当者007. The delete runs before the parser opens, so a later failure leaves the table
        ' empty or partly filled.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp担当者" & String.Format("{0:D3}", gTerminalNo)) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        ''ＣＳＶファイルインポート
        Dim CsvParser As New Microsoft.VisualBasic.FileIO.TextFieldParser _
                (CsvFileName, System.Text.Encoding.GetEncoding("Shift_Jis"))
        ' With the Delimited type, TextFieldParser splits each line on the delimiter and, by
        ' default, treats a quoted field containing a comma as one field.
        CsvParser.TextFieldType = FileIO.FieldType.Delimited

        ''区切り文字はコンマ
        CsvParser.SetDelimiters(",")
        While CsvParser.EndOfData = False

            ''１行読み込み
            Dim CurrentRow As String() = CsvParser.ReadFields()

            wCount = wCount + 1
            ' The first line is taken as a heading and skipped, but wCount has already counted it.
            If wCount <> 1 Then
                ' The counter shown excludes the heading, so the third line read shows 000002.
                Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", CInt(wCount - 1))

                ''--０項目目：担当者ＣＤ
                ''--１項目目：部署
                ''--２項目目：担当者名
                ''--３項目目：パスワード
                ''--４項目目：入荷
                ''--５項目目：出荷
                ''--６項目目：入庫
                ''--７項目目：出庫
                ''--８項目目：移動
                ''--９項目目：棚卸
                ''--10項目目：管理帳票
                ''--11項目目：マスタ管理
                ''--12項目目：設定

                If CurrentRow.Length >= 13 Then
                    ' Lines with fewer than 13 fields were passed over by the length test above
                    ' without any message, yet they still advanced wCount, leaving a gap in 連番.
                    ' The error text is reset here so one row's error does not carry into the
                    ' next.
                    wErrMsg = ""
                    Dim wTanCd As String, wBusho As String, wTanName As String, wPass As String
                    Dim wNyuka As Integer
                    Dim wShuka As Integer
                    Dim wNyuko As Integer
                    Dim wShuko As Integer
                    Dim wIdou As Integer
                    Dim wTanaoroshi As Integer
                    Dim wKanri As Integer
                    Dim wMaster As Integer
                    Dim wSettei As Integer

                    ''--０項目目：担当者ＣＤ
                    wTanCd = Trim(CurrentRow(0).ToString).ToUpper
                    ' The code was trimmed and upper-cased before any check, so " ab1 " is checked
                    ' and stored as AB1.
                    If wTanCd = "" Then
                        wErrMsg = "異常:「担当者CD」未入力"
                    End If
                    ' chkLength measures the field against the limit and getMidB shortens it, so
                    ' an overlong value is still stored, cut down, and the row is marked with the
                    ' overflow message.
                    If chkLength(wTanCd) > 5 Then
                        wErrMsg = "異常:「担当者CD」桁溢れ"
                        wTanCd = getMidB(wTanCd, 0, 5)
                    End If
                    ' This test sees the trimmed, upper-cased and possibly shortened code; a 99999
                    ' row is still inserted, only flagged with this message.
                    If wTanCd = "99999" Then
                        wErrMsg = "異常:「システム管理者」はインポート不可"
                    End If

                    ''--１項目目：部署
                    wBusho = Trim(CurrentRow(1).ToString)
                    If chkLength(wBusho) > 40 Then
                        wErrMsg = "異常:「部署」桁溢れ"
                        wBusho = getMidB(wBusho, 0, 40)
                    End If

                    ''--２項目目：担当者名
                    wTanName = Trim(CurrentRow(2).ToString)
                    If chkLength(wTanName) > 20 Then
                        wErrMsg = "異常:「担当者名」桁溢れ"
                        wTanName = getMidB(wTanName, 0, 20)
                    End If

                    ''--３項目目：パスワード
                    wPass = Trim(CurrentRow(3).ToString)
                    If chkLength(wPass) > 10 Then
                        wErrMsg = "異常:「パスワード」桁溢れ"
                        wPass = getMidB(wPass, 0, 10)
                    End If
                    ' A blank password is an error only when gLoginOnOff is 1; otherwise it is
                    ' stored blank without a message.
                    If gLoginOnOff = 1 Then
                        If wPass = "" Then
                            wErrMsg = "異常:「パスワード」未入力"
                        End If
                    End If

                    ''--４項目目：入荷
                    Dim wNyukaBuf As String = Trim(CurrentRow(4).ToString)
                    Dim wNyukaInt As Integer = 1
                    ' Each of the nine permission fields follows this pattern. A non-integer
                    ' becomes 0 with a 数値以外 message, which the range test then leaves in place
                    ' because 0 is in range. An integer outside 0..1 becomes 0 and the message
                    ' quotes it, so 2 gives 「入荷」範囲以外(2).
                    If Integer.TryParse(wNyukaBuf, wNyukaInt) = False Then
                        wErrMsg = "異常:「入荷」数値以外"
                        wNyuka = 0
                    Else
                        ' CInt reads the same trimmed text that TryParse has just accepted as an
                        ' integer, so it cannot fail here.
                        wNyuka = CInt(Trim(CurrentRow(4).ToString))
                    End If
                    If wNyuka < 0 Or wNyuka > 1 Then
                        wErrMsg = "異常:「入荷」範囲以外" & "(" & wNyuka.ToString & ")"
                        wNyuka = 0
                    End If

                    ''--５項目目：出荷
                    Dim wShukaBuf As String = Trim(CurrentRow(5).ToString)
                    Dim wShukaInt As Integer = 1
                    ' Same rule as 入荷: the stored 有効2 value is always 0 or 1.
                    If Integer.TryParse(wShukaBuf, wShukaInt) = False Then
                        wErrMsg = "異常:「出荷」数値以外"
                        wShuka = 0
                    Else
                        wShuka = CInt(Trim(CurrentRow(5).ToString))
                    End If
                    If wShuka < 0 Or wShuka > 1 Then
                        wErrMsg = "異常:「出荷」範囲以外" & "(" & wShuka.ToString & ")"
                        wShuka = 0
                    End If

                    ''--６項目目：入庫
                    Dim wNyukoBuf As String = Trim(CurrentRow(6).ToString)
                    Dim wNyukoInt As Integer = 1
                    If Integer.TryParse(wNyukoBuf, wNyukoInt) = False Then
                        wErrMsg = "異常:「入庫」数値以外"
                        wNyuko = 0
                    Else
                        wNyuko = CInt(Trim(CurrentRow(6).ToString))
                    End If
                    If wNyuko < 0 Or wNyuko > 1 Then
                        wErrMsg = "異常:「入庫」範囲以外" & "(" & wNyuko.ToString & ")"
                        wNyuko = 0
                    End If

                    ''--７項目目：出庫
                    Dim wShukoBuf As String = Trim(CurrentRow(7).ToString)
                    Dim wShukoInt As Integer = 1
                    If Integer.TryParse(wShukoBuf, wShukoInt) = False Then
                        wErrMsg = "異常:「出庫」数値以外"
                        wShuko = 0
                    Else
                        wShuko = CInt(Trim(CurrentRow(7).ToString))
                    End If
                    If wShuko < 0 Or wShuko > 1 Then
                        wErrMsg = "異常:「出庫」範囲以外" & "(" & wShuko.ToString & ")"
                        wShuko = 0
                    End If

                    ''--８項目目：移動
                    Dim wIdouBuf As String = Trim(CurrentRow(8).ToString)
                    Dim wIdouInt As Integer = 1
                    If Integer.TryParse(wIdouBuf, wIdouInt) = False Then
                        wErrMsg = "異常:「移動」数値以外"
                        wIdou = 0
                    Else
                        wIdou = CInt(Trim(CurrentRow(8).ToString))
                    End If
                    If wIdou < 0 Or wIdou > 1 Then
                        wErrMsg = "異常:「移動」範囲以外" & "(" & wIdou.ToString & ")"
                        wIdou = 0
                    End If

                    ''--９項目目：棚卸
                    Dim wTanaoroshiBuf As String = Trim(CurrentRow(9).ToString)
                    Dim wTanaoroshiInt As Integer = 1
                    If Integer.TryParse(wTanaoroshiBuf, wTanaoroshiInt) = False Then
                        wErrMsg = "異常:「棚卸」数値以外"
                        wTanaoroshi = 0
                    Else
                        wTanaoroshi = CInt(Trim(CurrentRow(9).ToString))
                    End If
                    If wTanaoroshi < 0 Or wTanaoroshi > 1 Then
                        wErrMsg = "異常:「棚卸」範囲以外" & "(" & wTanaoroshi.ToString & ")"
                        wTanaoroshi = 0
                    End If

                    ''--１０項目目：管理帳票
                    Dim wKanriBuf As String = Trim(CurrentRow(10).ToString)
                    Dim wKanriInt As Integer = 1
                    ' Same rule again; because checks run in field order, an error here replaces
                    ' any message set by the earlier permission fields.
                    If Integer.TryParse(wKanriBuf, wKanriInt) = False Then
                        wErrMsg = "異常:「管理帳票」数値以外"
                        wKanri = 0
                    Else
                        wKanri = CInt(Trim(CurrentRow(10).ToString))
                    End If
                    If wKanri < 0 Or wKanri > 1 Then
                        wErrMsg = "異常:「管理帳票」範囲以外" & "(" & wKanri.ToString & ")"
                        wKanri = 0
                    End If

                    ''--１１項目目：マスタ管理
                    Dim wMasterBuf As String = Trim(CurrentRow(11).ToString)
                    Dim wMasterInt As Integer = 1
                    If Integer.TryParse(wMasterBuf, wMasterInt) = False Then
                        wErrMsg = "異常:「マスタ管理」数値以外"
                        wMaster = 0
                    Else
                        wMaster = CInt(Trim(CurrentRow(11).ToString))
                    End If
                    If wMaster < 0 Or wMaster > 1 Then
                        wErrMsg = "異常:「マスタ管理」範囲以外" & "(" & wMaster.ToString & ")"
                        wMaster = 0
                    End If

                    ''--１２項目目：設定
                    Dim wSetteiBuf As String = Trim(CurrentRow(12).ToString)
                    Dim wSetteiInt As Integer = 1
                    If Integer.TryParse(wSetteiBuf, wSetteiInt) = False Then
                        wErrMsg = "異常:「設定」数値以外"
                        wSettei = 0
                    Else
                        wSettei = CInt(Trim(CurrentRow(12).ToString))
                    End If
                    If wSettei < 0 Or wSettei > 1 Then
                        ' Being the last check in the row, a 設定 error replaces any message left by
                        ' the fields before it.
                        wErrMsg = "異常:「設定」範囲以外" & "(" & wSettei.ToString & ")"
                        wSettei = 0
                    End If

                    ' Only rows with a message set the file-level flag; the row itself is inserted
                    ' either way.
                    If wErrMsg <> "" Then
                        wOnOff = True
                    End If

                    ''取り込み用テーブル(Temp担当者)に追加する
                    SqlStr = "INSERT INTO Temp担当者" & String.Format("{0:D3}", gTerminalNo) & _
                                                        " (連番, 担当者コード, 部署, 担当者名, 担当者パスワード," & _
                                                        " 有効1, 有効2, 有効3, 有効4, 有効5," & _
                                                        " 有効6, 有効7, 有効8, 有効9, Excel取込)" & _
                                                    " VALUES(  " & _
                                                    wCount.ToString & ",'" & _
                                                    Replace(Trim(wTanCd), "'", "''") & "','" & _
                                                    Replace(Trim(wBusho), "'", "''") & "','" & _
                                                    Replace(Trim(wTanName), "'", "''") & "','" & _
                                                    Replace(Trim(wPass), "'", "''") & "', " & _
                                                    wNyuka.ToString & ", " & _
                                                    wShuka.ToString & ", " & _
                                                    wNyuko.ToString & ", " & _
                                                    wShuko.ToString & ", " & _
                                                    wIdou.ToString & ", " & _
                                                    wTanaoroshi.ToString & ", " & _
                                                    wKanri.ToString & ", " & _
                                                    wMaster.ToString & ", " & _
                                                    wSettei.ToString & ",'" & _
                                                    Trim(wErrMsg) & "' " & _
                                                  ")"

                    ' The statement is built by concatenation: text values have single quotes
                    ' doubled, so O'Neil is sent as O''Neil. The nine permission values are
                    ' already limited to 0 or 1. A negative return from QueryDbByCmdExecute counts
                    ' as failure; the parser is closed before returning False, and rows already
                    ' inserted stay in the table.
                    If CDbCtrl.QueryDbByCmdExecute(SqlStr) < 0 Then
                        MsgBox("入力用テーブル登録でエラーが発生しました。", vbCritical + vbOKOnly, "異常")
                        CsvParser.Close()
                        Return (False)
                    End If
                End If
            End If
        End While

        ' Closing here releases the file before the list is refreshed.
        CsvParser.Close()

        ''一覧表示する
        DataRead()

        ''エラーがある場合
        If wOnOff = True Then
            MsgBox("Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf &
                   "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If

        ' True is returned even when rows carried errors; the warning above is the only sign of
        ' them.
        Return (True)

    End Function

    ''-----------------------------------------
    ''　機能：Excelファイルから仕入先を取り込む(SII)
    ''　引数：XlsFileName = Xlsファイル名称
    ''　戻値：True - 成功、False - 失敗
    ''-----------------------------------------
    Private Function ExcelImportSii(ByVal XlsFileName As String) As Boolean

        Dim SqlStr As String
        Dim wErrMsg As String
        Dim wOnOff As Boolean

        ''取り込み用テーブル(Temp仕入先)をクリアする
        SqlStr = "DELETE FROM Temp仕入先" & String.Format("{0:D3}", gTerminalNo)
        ' The table is cleared before Excel is started, so if Excel cannot be started Temp仕入先NNN
        ' is still left empty.
        If CDbCtrl.QueryDbByCmdExecute(SqlStr) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", vbCritical + vbOKOnly, "異常")
            Return (False)
        End If

        wErrMsg = ""
        wOnOff = False

        ''Excelがインストールされていない場合は、ＣＲＥＡＴＥＯＢＪＥＣＴで異常終了する。
        ''その異常をトラップすることで、このプロシージャーを抜けます。
        Dim objExcel As Object
        Try
            ' Late binding through CreateObject needs no Excel reference at build time; any
            ' failure to create the object is reported as Excel not being installed.
            objExcel = CreateObject("Excel.Application")
        Catch excpt As System.Exception
            MsgBox("Microsoft Excel インストールされていません。", vbCritical + vbOKOnly, "異常")
            Return (False)
        End Try

        ''EXCEL処理
        Dim objBooks As Object
        Dim objBook As Object
        Dim objSheet As Object

        ''Excelファイルを開く
        Try
        objBooks = objExcel.Workbooks
        objBook = objBooks.Open(XlsFileName)
        ' Only the first worksheet of the workbook is read.
        objSheet = objBook.Worksheets(1)
        ' Alerts and visibility are set after Open, so they do not cover prompts raised while the
        ' workbook is opening.
        objExcel.DisplayAlerts = False
        objExcel.Visible = False

        ' Starts at 1 and is incremented before use, so reading begins at row 2 and row 1 is
        ' treated as a heading.
        Dim wRow As Integer = 1

        ''最終行まで確認し、取り込み用テーブル(Temp仕入先)に追加する
        Do
            wRow = wRow + 1

            ''仕入先コードのデータがなくなったら終了
            If Trim(objSheet.Cells(wRow, 1).Text.ToString) = "" Then
                ' The first row whose column A shows blank text ends the import by jumping to
                ' PROC_END, outside the Try block; rows below that gap are never read.
                GoTo PROC_END
            End If
            ' wRow - 1 is the number of data rows reached so far, so row 2 shows 000001.
            Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", CInt(wRow - 1))
            wErrMsg = ""

            ''項目毎にチェックする
            ''--０項目目：仕入先ＣＤ
            ''--１項目目：仕入先名
            ''--２項目目：部署
            ''--３項目目：担当者
            ''--４項目目：郵便番号
            ''--５項目目：住所１
            ''--６項目目：住所２
            ''--７項目目：ＴＥＬ
            ''--８項目目：ＦＡＸ
            ''--９項目目：備考
            Dim wSiiSireCd As String, wSiiSireName As String, wSiiSyozoku As String, _
                wSiiTanName As String, wSiiPost As String, wSiiAdrs1 As String, _
                wSiiAdrs2 As String, wSiiTel As String, wSiiFax As String, wSiiBiko As String
            ' Fields are read from .Value, not from the displayed .Text used by the end test. A
            ' number formatted as 0001 therefore shows as 0001 but is stored as 1.
            wSiiSireCd = Trim(CStr(objSheet.Cells(wRow, 1).Value)).ToUpper
            ' As in the staff import, each failing check overwrites wErrMsg, so the row keeps only
            ' the last message.
            If wSiiSireCd = "" Then wErrMsg = "異常:「仕入先CD」未入力"
            ' Limits are 8 for code and postal code, 40 for supplier name, department and both
            ' addresses, 20 for contact, 15 for TEL and FAX and 500 for notes. Overlong values are
            ' cut with getMidB and still stored.
            If chkLength(wSiiSireCd) > 8 Then
                wErrMsg = "異常:「仕入先CD」桁溢れ"
                wSiiSireCd = getMidB(wSiiSireCd, 0, 8)
            End If

            wSiiSireName = Trim(CStr(objSheet.Cells(wRow, 2).Value))
            If chkLength(wSiiSireName) > 40 Then
                wErrMsg = "異常:「仕入先名」桁溢れ"
                wSiiSireName = getMidB(wSiiSireName, 0, 40)
            End If

            wSiiSyozoku = Trim(CStr(objSheet.Cells(wRow, 3).Value))
            If chkLength(wSiiSyozoku) > 40 Then
                wErrMsg = "異常:「部署」桁溢れ"
                wSiiSyozoku = getMidB(wSiiSyozoku, 0, 40)
            End If

            wSiiTanName = Trim(CStr(objSheet.Cells(wRow, 4).Value))
            If chkLength(wSiiTanName) > 20 Then
                wErrMsg = "異常:「担当者」桁溢れ"
                wSiiTanName = getMidB(wSiiTanName, 0, 20)
            End If

            wSiiPost = Trim(CStr(objSheet.Cells(wRow, 5).Value))
            If chkLength(wSiiPost) > 8 Then
                wErrMsg = "異常:「郵便番号」桁溢れ"
                wSiiPost = getMidB(wSiiPost, 0, 8)
            End If

            wSiiAdrs1 = Trim(CStr(objSheet.Cells(wRow, 6).Value))
            If chkLength(wSiiAdrs1) > 40 Then
                wErrMsg = "異常:「住所１」桁溢れ"
                wSiiAdrs1 = getMidB(wSiiAdrs1, 0, 40)
            End If

            wSiiAdrs2 = Trim(CStr(objSheet.Cells(wRow, 7).Value))
            If chkLength(wSiiAdrs2) > 40 Then
                wErrMsg = "異常:「住所２」桁溢れ"
                wSiiAdrs2 = getMidB(wSiiAdrs2, 0, 40)
            End If

            wSiiTel = Trim(CStr(objSheet.Cells(wRow, 8).Value))
            If chkLength(wSiiTel) > 15 Then
                wErrMsg = "異常:「ＴＥＬ」桁溢れ"
                wSiiTel = getMidB(wSiiTel, 0, 15)
            End If

            wSiiFax = Trim(CStr(objSheet.Cells(wRow, 9).Value))
            If chkLength(wSiiFax) > 15 Then
                wErrMsg = "異常:「ＦＡＸ」桁溢れ"
                wSiiFax = getMidB(wSiiFax, 0, 15)
            End If

            wSiiBiko = Trim(CStr(objSheet.Cells(wRow, 10).Value))
            ' Notes are checked last, so a notes overflow replaces any earlier message in the row.
            If chkLength(wSiiBiko) > 500 Then
                wErrMsg = "異常:「備考」桁溢れ"
                wSiiBiko = getMidB(wSiiBiko, 0, 500)
            End If

            ' The flag only drives the closing warning; the row is inserted whether or not it had
            ' an error.
            If wErrMsg <> "" Then
                wOnOff = True
            End If

            ''取り込み用テーブル(Temp仕入先)に追加する
            SqlStr = "INSERT INTO Temp仕入先" & String.Format("{0:D3}", gTerminalNo) & _
                                                " (連番, 仕入先コード, 仕入先名, 部署, 担当者," & _
                                                    " 郵便番号, 住所1, 住所2, TEL番号, FAX番号," & _
                                                    " 備考, Excel取込)" & _
                                            " VALUES(  " & _
                                            wRow.ToString & ",'" & _
                                            Replace(Trim(wSiiSireCd), "'", "''") & "','" & _
                                            Replace(Trim(wSiiSireName), "'", "''") & "','" & _
                                            Replace(Trim(wSiiSyozoku), "'", "''") & "','" & _
                                            Replace(Trim(wSiiTanName), "'", "''") & "','" & _
                                            Replace(Trim(wSiiPost), "'", "''") & "','" & _
                                            Replace(Trim(wSiiAdrs1), "'", "''") & "','" & _
                                            Replace(Trim(wSiiAdrs2), "'", "''") & "','" & _
                                            Replace(Trim(wSiiTel), "'", "''") & "','" & _
                                            Replace(Trim(wSiiFax), "'", "''") & "','" & _
                                            Replace(Trim(wSiiBiko), "'", "''") & "','" & _
                                            Trim(wErrMsg) & "' " & _
                                          ")"

        Loop Until CDbCtrl.QueryDbByCmdExecute(SqlStr) < 0
        Catch
            ' Any exception raised while opening the workbook or reading cells lands here. The
            ' workbook is closed if it was opened, the hidden Excel instance is told to quit, and
            ' the same exception is rethrown to the caller.
            If objBook IsNot Nothing Then objBook.Close()
            objExcel.Quit()
            Throw
        End Try
        ' Reached only when the INSERT run as the Loop Until test returns a negative value; a
        ' successful insert makes the test false and the loop moves on to the next row.
        MsgBox("入力用テーブル登録でエラーが発生しました。", vbCritical + vbOKOnly, "異常")
        objBook.Close()
        objExcel.Quit()
        objSheet = Nothing
        objBook = Nothing
        objExcel = Nothing
        ' Rows inserted before the failure stay in the table, and DataRead is not called on this
        ' path.
        Return (False)

PROC_END:
        ' The normal end, reached by GoTo when column A runs blank. The workbook is closed and
        ' Excel quit before the references are cleared and the list is refreshed.
        objBook.Close()
        objExcel.Quit()
        objSheet = Nothing
        objBook = Nothing
        objExcel = Nothing

        ''一覧表示する
        DataRead()

        ''エラーがある場合
        If wOnOff = True Then
            MsgBox("Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf &
                   "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If

        ' True even when rows carried errors; the warning above is the only sign of them.
        Return (True)

    End Function

#End Region

End Class
