' Loads an item master file, read as Shift_JIS and comma-separated, into a staging table named for
' this terminal. Each row gets a validation message rather than being rejected. CsvImportHin
' checks that the file exists and empties the staging table. It then skips the header record and,
' for each later record, trims the fields, upper-cases the codes, truncates long text and resets
' numbers that are not valid or out of range. It replaces single quotes, checks the shelf and
' supplier codes against their masters, and inserts the row. After the last record it calls
' DataRead and shows a warning if any row had an error.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False if the file is missing, the staging table cannot be cleared, or any insert
    ''' fails. A failed insert stops the import with the earlier rows already written. Otherwise it
    ''' returns True even when rows had errors; those show only in the final warning and in each
    ''' row's stored message.
    ''' </summary>
    Private Function CsvImportHin(ByVal CsvFileName As String) As Boolean

        '------------------------------------------------------------------------------------------------------------------------
        ' 機能    :物品マスタデータCsv取り込み処理
        '
        ' 返り値  :True  =   実行成功、False =   実行失敗
        '------------------------------------------------------------------------------------------------------------------------
        Dim Rs As Collection = Nothing
        ' Holds the SQL text for the shelf lookup and then for the supplier lookup.
        Dim SelectString As String
        ' Holds the message for the current row and is reset for each row. Every failing check
        ' overwrites it, so only the last failure in field order is kept. For example, a row with
        ' an empty code and a name that is too long stores only the name overflow message.
        Dim Errw As String = ""
        ' Set once any row has a message and never cleared, so one bad row is enough to raise the
        ' final warning.
        Dim Err_flag As Boolean = False
        ' Counts every parsed record, including the header. The first data row is therefore stored
        ' with 連番 2, and the caption shows ItemCount - 1.
        Dim ItemCount As Integer = 0

        Dim Csv_HinCode As String                      '物品コード
        Dim Csv_HinName As String                      '物品名
        Dim Csv_Category As String                      'カテゴリ
        Dim Csv_Kata As String                      '型式
        Dim Csv_Keijyou As String                   '形状寸法
        Dim Csv_IriSuu As Integer                    '入数
        Dim Csv_Tani As String                      '単位
        Dim Csv_UkeireTanka As Double               '受入単価
        Dim Csv_ShimukeTanka As Double              '払出単価
        Dim Csv_SaiteiZaiko As Integer               '最低在庫数
        Dim Csv_TanaCode As String                      '棚番コード
        Dim Csv_SiireCode As String                  '仕入先コード
        Dim Csv_KanriType As String                 '管理区分
        Dim Csv_Bikou1 As String                    '備考１
        Dim Csv_Bikou2 As String                    '備考２
        Dim Csv_Bikou3 As String                    '備考３

        Dim sqlStr As String

        '   ファイルが存在しないときはその旨を返して抜ける
        If File.Exists(CsvFileName) = False Then
            MsgBox("指定されたファイルが存在しませんでした。" & vbCrLf & vbCrLf & "もう一度確認して下さい。", MsgBoxStyle.Exclamation, "警告")
            Return False
        End If
        ' The table suffix is gTerminalNo padded to three digits, so terminal 5 uses Temp物品005. A
        ' negative result means failure. The table is cleared before parsing, so earlier staging
        ' rows are gone even if the import fails later.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Temp物品" & String.Format("{0:D3}", gTerminalNo)) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        'Create a TextFieldParser Object
        Using MyReader As New TextFieldParser(CsvFileName, System.Text.Encoding.GetEncoding("Shift_Jis"))

        ' 区切り文字形式をDelimitedに指定
        MyReader.TextFieldType = FieldType.Delimited
        '区切り文字をコンマに指定
        MyReader.SetDelimiters(",")

        'Read CSV File Line By Line
        While Not MyReader.EndOfData
            '読込文字列は「,」で Split Out
            Dim currentRow As String() = MyReader.ReadFields()

            ' Counted before the header test, so the header record takes count 1 and is never
            ' inserted.
            ItemCount += 1
            If ItemCount = 1 Then
                ' タイトル行は、ImportしないのでContinue
            Else
                ' Shows progress in the form caption as a six-digit count of data rows, so the
                ' third record displays 000002.
                Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", ItemCount - 1)

                ' A record with fewer than 16 fields is skipped without a message or an insert,
                ' but it still uses up a 連番 value. Fields after the sixteenth are ignored.
                If currentRow.Length >= 16 Then

                    Errw = ""
                    ' Codes are upper-cased. An empty code only records a message; the row is
                    ' still inserted.
                    Csv_HinCode = Trim(currentRow(0).ToString).ToUpper         '物品コード
                    If Csv_HinCode = "" Then
                        Errw = "異常:「物品CD」未入力"
                    End If
                    ' Text over its limit, as measured by chkLength, is cut to that limit with
                    ' getMidB from position 0. The row keeps the shortened value and records an
                    ' overflow message.
                    If chkLength(Csv_HinCode) > 20 Then
                        Errw = "異常:「物品CD」桁溢れ"
                        Csv_HinCode = getMidB(Csv_HinCode, 0, 20)
                    End If

                    Csv_HinName = Trim(currentRow(1).ToString)         '物品名
                    If chkLength(Csv_HinName) > 30 Then
                        Errw = "異常:「物品名」桁溢れ"
                        Csv_HinName = getMidB(Csv_HinName, 0, 30)
                    End If
                    Csv_Category = Trim(currentRow(2).ToString)               'カテゴリ
                    If chkLength(Csv_Category) > 30 Then
                        Errw = "異常:「カテゴリ」桁溢れ"
                        Csv_Category = getMidB(Csv_Category, 0, 30)
                    End If
                    Csv_Kata = Trim(currentRow(3).ToString)               '型式
                    If chkLength(Csv_Kata) > 30 Then
                        Errw = "異常:「形状寸法」桁溢れ"
                        Csv_Kata = getMidB(Csv_Kata, 0, 30)
                    End If
                    Csv_Keijyou = Trim(currentRow(4).ToString)               '形状寸法
                    If chkLength(Csv_Keijyou) > 30 Then
                        Errw = "異常:「メーカー」桁溢れ"
                        Csv_Keijyou = getMidB(Csv_Keijyou, 0, 30)
                    End If
                    If Trim(currentRow(5).ToString) <> "" Then
                        ' TryParse is used only as a check and its parsed value is thrown away;
                        ' CInt converts the text again. If the text is not a number the count
                        ' becomes 0, which then fails the range check below. That range message,
                        ' ending in "(0)", replaces the one set here.
                        If Integer.TryParse(Trim(currentRow(5).ToString), 1) = False Then
                            Errw = "異常:「入り数」数値以外"
                            Csv_IriSuu = 0
                        Else
                            Csv_IriSuu = CInt(Trim(currentRow(5).ToString))                         '入数
                        End If
                    Else
                        ' A blank quantity defaults to 1, so no message is recorded for it.
                        Csv_IriSuu = 1                         '入数
                    End If
                    ' The accepted quantity range is 1 to 999999, and anything outside it is
                    ' stored as 0.
                    If Csv_IriSuu < 1 Or Csv_IriSuu > 999999 Then
                        Errw = "異常:「入り数」範囲以外(" & Csv_IriSuu.ToString & ")"
                        Csv_IriSuu = 0
                    End If
                    Csv_Tani = Trim(currentRow(6).ToString)                 '単位
                    If chkLength(Csv_Tani) > 6 Then
                        Errw = "異常:「単位」桁溢れ"
                        Csv_Tani = getMidB(Csv_Tani, 0, 6)
                    End If
                    ' A blank receiving price becomes 0. A price that is not a number also becomes
                    ' 0, and because 0 passes the 0 to 99999999.99 range check, the not-a-number
                    ' message is kept.
                    If Trim(currentRow(7).ToString) <> "" Then
                        If Double.TryParse(Trim(currentRow(7).ToString), 1) = False Then
                            Errw = "異常:「受入単価」数値以外"
                            Csv_UkeireTanka = 0
                        Else
                            Csv_UkeireTanka = CDbl(Trim(currentRow(7).ToString))                   '受入単価
                        End If
                    Else
                        Csv_UkeireTanka = 0
                    End If
                    If Csv_UkeireTanka < 0 Or Csv_UkeireTanka > 99999999.99 Then
                        Errw = "異常:「受入単価」範囲以外(" & Csv_UkeireTanka.ToString & ")"
                        Csv_UkeireTanka = 0
                    End If
                    ' The issue price follows the same rules as the receiving price: blank or not
                    ' a number becomes 0, and the range is 0 to 99999999.99.
                    If Trim(currentRow(8).ToString) <> "" Then
                        If Double.TryParse(Trim(currentRow(8).ToString), 1) = False Then
                            Errw = "異常:「払出単価」数値以外"
                            Csv_ShimukeTanka = 0
                        Else
                            Csv_ShimukeTanka = CDbl(Trim(currentRow(8).ToString))                  '払出単価
                        End If
                    Else
                        Csv_ShimukeTanka = 0
                    End If
                    If Csv_ShimukeTanka < 0 Or Csv_ShimukeTanka > 99999999.99 Then
                        Errw = "異常:「払出単価」範囲以外(" & Csv_ShimukeTanka.ToString & ")"
                        Csv_ShimukeTanka = 0
                    End If
                    ' A blank minimum stock becomes 0. Because 0 is inside the range, text that is
                    ' not a number keeps its own message.
                    If Trim(currentRow(9).ToString) <> "" Then
                        If Integer.TryParse(Trim(currentRow(9).ToString), 1) = False Then
                            Errw = "異常:「最低在庫数」数値以外"
                            Csv_SaiteiZaiko = 0
                        Else
                            Csv_SaiteiZaiko = CInt(Trim(currentRow(9).ToString))                   '最低在庫数
                        End If
                    Else
                        Csv_SaiteiZaiko = 0
                    End If
                    If Csv_SaiteiZaiko < 0 Or Csv_SaiteiZaiko > 999999 Then
                        Errw = "異常:「最低在庫数」範囲以外(" & Csv_SaiteiZaiko.ToString & ")"
                        Csv_SaiteiZaiko = 0
                    End If
                    Csv_TanaCode = Trim(currentRow(10).ToString).ToUpper           '棚番コード
                    If chkLength(Csv_TanaCode) > 8 Then
                        Errw = "異常:「棚番CD」桁溢れ"
                        Csv_TanaCode = getMidB(Csv_TanaCode, 0, 8)
                    End If
                    Csv_SiireCode = Trim(currentRow(11).ToString).ToUpper       '仕入先コード
                    If chkLength(Csv_SiireCode) > 8 Then
                        Errw = "異常:「仕入先CD」桁溢れ"
                        Csv_SiireCode = getMidB(Csv_SiireCode, 0, 8)
                    End If

                    ' Unlike the other numeric fields, a blank management type fails TryParse and
                    ' is recorded as an error, with the value set to "0".
                    If Integer.TryParse(Trim(currentRow(12).ToString), 1) = False Then
                        Errw = "異常:「管理区分」数値以外"
                        Csv_KanriType = CStr(0)
                    Else
                        Csv_KanriType = Trim(currentRow(12).ToString)                 '管理区分
                    End If
                    ' Csv_KanriType is a String. Option Strict Off lets it be compared with these
                    ' numbers, so only values 0 to 2 are accepted.
                    If Csv_KanriType < 0 Or Csv_KanriType > 2 Then
                        Errw = "異常:「管理区分」範囲以外(" & Csv_KanriType.ToString & ")"
                        Csv_KanriType = CStr(0)
                    End If
                    Csv_Bikou1 = Trim(currentRow(13).ToString)              '備考１
                    If chkLength(Csv_Bikou1) > 30 Then
                        Errw = "異常:「備考１」桁溢れ"
                        Csv_Bikou1 = getMidB(Csv_Bikou1, 0, 30)
                    End If
                    Csv_Bikou2 = Trim(currentRow(14).ToString)               '備考２
                    If chkLength(Csv_Bikou2) > 30 Then
                        Errw = "異常:「備考２」桁溢れ"
                        Csv_Bikou2 = getMidB(Csv_Bikou2, 0, 30)
                    End If
                    Csv_Bikou3 = Trim(currentRow(15).ToString)               '備考３
                    If chkLength(Csv_Bikou3) > 30 Then
                        Errw = "異常:「備考３」桁溢れ"
                        Csv_Bikou3 = getMidB(Csv_Bikou3, 0, 30)
                    End If

                    ' Single quotes in these nine fields are replaced with "･", and each
                    ' replacement records a message. The unit and supplier code are not checked
                    ' here; their quotes are doubled when the SQL is built.
                    If Csv_HinCode <> "" And Csv_HinCode.IndexOf("'") >= 0 Then
                        Errw = "異常:「物品CD」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                        Csv_HinCode = Csv_HinCode.Replace("'", "･")
                    End If
                    If Csv_HinName <> "" And Csv_HinName.IndexOf("'") >= 0 Then
                        Errw = "異常:「物品名」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                        Csv_HinName = Csv_HinName.Replace("'", "･")
                    End If
                    If Csv_Category <> "" And Csv_Category.IndexOf("'") >= 0 Then
                        Errw = "異常:「カテゴリ」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                        Csv_Category = Csv_Category.Replace("'", "･")
                    End If
                    If Csv_Kata <> "" And Csv_Kata.IndexOf("'") >= 0 Then
                        Errw = "異常:「形状寸法」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                        Csv_Kata = Csv_Kata.Replace("'", "･")
                    End If
                    If Csv_Keijyou <> "" And Csv_Keijyou.IndexOf("'") >= 0 Then
                        Errw = "異常:「メーカー」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                        Csv_Keijyou = Csv_Keijyou.Replace("'", "･")
                    End If
                    If Csv_TanaCode <> "" And Csv_TanaCode.IndexOf("'") >= 0 Then
                        Errw = "異常:「棚番CD」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                        Csv_TanaCode = Csv_TanaCode.Replace("'", "･")
                    End If
                    If Csv_Bikou1 <> "" And Csv_Bikou1.IndexOf("'") >= 0 Then
                        Errw = "異常:「備考１」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                        Csv_Bikou1 = Csv_Bikou1.Replace("'", "･")
                    End If
                    If Csv_Bikou2 <> "" And Csv_Bikou2.IndexOf("'") >= 0 Then
                        Errw = "異常:「備考２」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                        Csv_Bikou2 = Csv_Bikou2.Replace("'", "･")
                    End If
                    If Csv_Bikou3 <> "" And Csv_Bikou3.IndexOf("'") >= 0 Then
                        Errw = "異常:「備考３」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                        Csv_Bikou3 = Csv_Bikou3.Replace("'", "･")
                    End If

                    ' 棚番コード有りか？
                    If Trim(Csv_TanaCode) <> "" Then
                        '   棚番マスタに存在するかチェック 
                        ' 棚取得SQL選択コマンド作成
                        SelectString = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE 棚番コード = '" & Trim(Csv_TanaCode) & "'"
                        ' Rs is cleared before each lookup so that a count of zero reflects this
                        ' query only.
                        If Rs IsNot Nothing Then
                            Rs = Nothing
                        End If
                        '棚を取得する。
                        Rs = CDbCtrl.SelectDbByCmdArray(SelectString)
                        ' No matching row means the shelf code is not registered. The row is still
                        ' inserted, carrying the message.
                        If Rs.Count = 0 Then
                            Errw = "異常:「棚番CD」マスタ未登録"
                        End If
                    End If

                    ' 仕入先コード有りか？
                    If Trim(Csv_SiireCode) <> "" Then
                        '   仕入先マスタに存在するかチェック 
                        ' 仕入先取得SQL選択コマンド作成
                        SelectString = "SELECT 仕入先コード, 仕入先名 FROM 仕入先マスタ WHERE 仕入先コード = '" & Trim(Csv_SiireCode).Replace("'", "''") & "'"
                        If Rs IsNot Nothing Then
                            Rs = Nothing
                        End If
                        '仕入先を取得する。
                        Rs = CDbCtrl.SelectDbByCmdArray(SelectString)
                        ' No matching supplier row records a message; as with the shelf code, the
                        ' row is still inserted.
                        If Rs.Count = 0 Then
                            Errw = "異常:「仕入先CD」マスタ未登録"
                        End If
                    End If

                    ' Only a non-empty message sets the flag, so clean rows never trigger the
                    ' final warning.
                    If Errw <> "" Then
                        Err_flag = True
                    End If

                    ' 入力用テーブルへ登録
                    sqlStr = "INSERT INTO Temp物品" & String.Format("{0:D3}", gTerminalNo) _
   & " (連番, 物品コード, 物品名, 型式, 形状寸法, メーカー, 入数, 単位, 受入単価, 払出単価, 最低在庫数, 棚番コード, 仕入先コード, 管理区分, その他1, その他2, その他3, Excel取込)" _
   & " VALUES(  " & ItemCount.ToString _
   & ",'" & Trim(Csv_HinCode) _
   & "','" & Trim(Csv_HinName) _
   & "','" & Trim(Csv_Category) _
   & "','" & Trim(Csv_Kata) _
   & "','" & Trim(Csv_Keijyou) _
   & "', " & Csv_IriSuu.ToString _
   & ",'" & Trim(Csv_Tani).Replace("'", "''") _
   & "', " & Csv_UkeireTanka.ToString _
   & ", " & Csv_ShimukeTanka.ToString _
   & ", " & Csv_SaiteiZaiko.ToString _
   & ",'" & Trim(Csv_TanaCode) _
   & "','" & Trim(Csv_SiireCode).Replace("'", "''") _
   & "', " & Csv_KanriType.ToString _
   & ",'" & Trim(Csv_Bikou1) _
   & "','" & Trim(Csv_Bikou2) _
   & "','" & Trim(Csv_Bikou3) _
   & "','" & Trim(Errw) & "' )"
                    ' The statement above stores ItemCount as 連番 and the row's message in the last
                    ' column, so an empty value there marks a row without problems. Numbers are
                    ' written with ToString, so their text follows the current culture.
                    If (CDbCtrl.QueryDbByCmdExecute(sqlStr) < 0) Then
                        MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Return False
                    End If
                End If
            End If
        End While


        ' Closes the parser explicitly; the Using block then disposes it.
        MyReader.Close()
        End Using
        ' Called only after every row is inserted. It is not reached on any early return above.
        DataRead()
        ' A single warning covers the whole file; the details are in each row's stored message.
        If Err_flag = True Then
            MsgBox("Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf & "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")
        End If

        ' Returns True even when rows were flagged, because the staged rows, messages included,
        ' stay in place for review.
        Return True
    End Function

End Class
