' Loads staff records from the first worksheet of an Excel workbook into a temporary staff table
' for this terminal, checking each cell on the way. It first empties the table, then opens Excel
' through COM automation, reads rows until column 1 is blank and inserts one row per sheet line.
' Each row's last validation message is stored in the Excel取込 column instead of rejecting the row.
' After Excel is closed, DataRead is called and a warning is shown if any row was flagged.
Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

#Region "Excel取込サブルーチン"
    'Excel取込サブルーチン
    Private Function ExcelImportSya(ByVal XlsFileName As String) As Boolean
        Dim CmdString As String
        Dim strInsert As String
        ' Once any row has an error this stays True; it only decides the closing warning and never
        ' stops the import.
        Dim EFlg As Boolean = False
        Dim EMsg As String = ""

        Dim Max As Integer = 0
        Dim SyaCd As String
        Dim SyaName As String
        Dim SyaPass As String

        Dim Yuko1 As Integer
        Dim Yuko2 As Integer
        Dim Yuko3 As Integer
        Dim Yuko4 As Integer
        Dim Yuko5 As Integer
        Dim Yuko6 As Integer
        Dim Yuko7 As Integer
        Dim Yuko8 As Integer
        Dim Yuko9 As Integer

        '入力用テーブル初期化
        CmdString = "DELETE FROM Temp担当者" & String.Format("{0:D3}", gTerminalNo)
        '入力用テーブルを削除
        If CDbCtrl.QueryDbByCmdExecute(CmdString) < 0 Then
            ' Returns before Excel is started, so there is nothing to release here.
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Title:="異常")
            Return False
        End If

        '変数初期化
        strInsert = ""
        EFlg = False
        EMsg = ""
        ' Max is both the sheet row and the 連番 value; starting at 1 means the first pass reads row
        ' 2 and row 1 is never imported.
        Max = 1

        Dim xlsApp
        Dim xlsBook
        Dim xlsSheet

        'Excel操作オブジェクト生成
        Try
            ' Late-bound COM creation; any failure here is reported as Excel not being installed.
            xlsApp = CreateObject("Excel.Application")
        Catch ex As Exception
            MsgBox("Microsoft Excel インストールされていません。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Title:="異常")
            Return False
        End Try

        'Excel取込
        Try
        ' Only the first worksheet is read, whatever the workbook holds.
        xlsBook = xlsApp.Workbooks.Open(XlsFileName)
        xlsSheet = xlsBook.Worksheets(1)

        'Excel表示有無
        xlsApp.DisplayAlerts = False
        xlsApp.Visible = False

        ' Reading stops at the first row whose column 1 text is blank after trimming, so rows
        ' after a gap are ignored.
        Do
            '行数カウントアップ
            Max += 1
            '１列目が空白なら抜ける
            If Trim(xlsSheet.Cells(Max, 1).Text.ToString) = "" Then
                Exit Do
            End If
            ' Shows rows read so far, e.g. sheet row 4 displays 000003.
            Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", Max - 1)
            ' Reset per row; later checks overwrite earlier ones, so only the last failing check's
            ' message is stored.
            EMsg = ""

            '１列目（担当者CD)
            SyaCd = Trim(xlsSheet.Cells(Max, 1).Value).ToUpper
            If SyaCd = "" Then EMsg = "異常:「担当者CD」未入力"
            ' An over-long code is cut to 5 with getMidB but still inserted, flagged by the
            ' message.
            If chkLength(SyaCd) > 5 Then
                EMsg = "異常:「担当者CD」桁溢れ"
                SyaCd = getMidB(SyaCd, 0, 5)
            End If
            ' A code of 99999 is still inserted, only flagged.
            If SyaCd = "99999" Then EMsg = "異常:「システム管理者」はインポート不可"

            '２列目（部署)
            SyaName = Trim(xlsSheet.Cells(Max, 2).Value)
            If chkLength(SyaName) > 40 Then EMsg = "異常:「部署」桁溢れ" : SyaName = getMidB(SyaName, 0, 40)

            '３列目（担当者名)
            Dim SyaName2 As String
            SyaName2 = Trim(xlsSheet.Cells(Max, 3).Value)
            If chkLength(SyaName2) > 20 Then EMsg = "異常:「担当者名」桁溢れ" : SyaName2 = getMidB(SyaName2, 0, 20)

            '４列目（パスワード)
            SyaPass = Trim(xlsSheet.Cells(Max, 4).Value)
            If chkLength(SyaPass) > 10 Then EMsg = "異常:「パスワード」桁溢れ" : SyaPass = getMidB(SyaPass, 0, 10)
            ' A blank password is an error only when gLoginOnOff is 1.
            If gLoginOnOff = 1 Then
                If SyaPass = "" Then EMsg = "異常:「パスワード」未入力"
            End If

            '５列目（入荷)
            Dim Tyoubo1 As String
            Dim Num1 As Integer = 1
            Tyoubo1 = Trim(xlsSheet.Cells(Max, 5).Value)
            ' A cell that does not parse as an integer, including a blank one, stores 0 and is
            ' flagged; otherwise the cell is converted again with CInt.
            If Integer.TryParse(Tyoubo1, Num1) = False Then EMsg = "異常:「入荷」数値以外" : Yuko1 = 0 Else Yuko1 = CInt(Trim(xlsSheet.Cells(Max, 5).Value))
            ' Only 0 or 1 are kept; e.g. 2 gives the message 範囲以外(2) and is stored as 0.
            If Yuko1 < 0 Or Yuko1 > 1 Then EMsg = "異常:「入荷」範囲以外(" & Yuko1.ToString & ")" : Yuko1 = 0

            '６列目（出荷)
            Dim Tyoubo2 As String
            Num1 = 1
            Tyoubo2 = Trim(xlsSheet.Cells(Max, 6).Value)
            If Integer.TryParse(Tyoubo2, Num1) = False Then EMsg = "異常:「出荷」数値以外" : Yuko2 = 0 Else Yuko2 = CInt(Trim(xlsSheet.Cells(Max, 6).Value))
            If Yuko2 < 0 Or Yuko2 > 1 Then EMsg = "異常:「出荷」範囲以外(" & Yuko2.ToString & ")" : Yuko2 = 0

            '７列目（入庫)
            Dim Tyoubo3 As String
            Num1 = 1
            Tyoubo3 = Trim(xlsSheet.Cells(Max, 7).Value)
            If Integer.TryParse(Tyoubo3, Num1) = False Then EMsg = "異常:「入庫」数値以外" : Yuko3 = 0 Else Yuko3 = CInt(Trim(xlsSheet.Cells(Max, 7).Value))
            If Yuko3 < 0 Or Yuko3 > 1 Then EMsg = "異常:「入庫」範囲以外(" & Yuko3.ToString & ")" : Yuko3 = 0

            '８列目（出庫)
            Dim Tyoubo4 As String
            Num1 = 1
            Tyoubo4 = Trim(xlsSheet.Cells(Max, 8).Value)
            If Integer.TryParse(Tyoubo4, Num1) = False Then EMsg = "異常:「出庫」数値以外" : Yuko4 = 0 Else Yuko4 = CInt(Trim(xlsSheet.Cells(Max, 8).Value))
            If Yuko4 < 0 Or Yuko4 > 1 Then EMsg = "異常:「出庫」範囲以外(" & Yuko4.ToString & ")" : Yuko4 = 0

            '９列目（移動)
            Dim Tyoubo5 As String
            Num1 = 1
            Tyoubo5 = Trim(xlsSheet.Cells(Max, 9).Value)
            If Integer.TryParse(Tyoubo5, Num1) = False Then EMsg = "異常:「移動」数値以外" : Yuko5 = 0 Else Yuko5 = CInt(Trim(xlsSheet.Cells(Max, 9).Value))
            If Yuko5 < 0 Or Yuko5 > 1 Then EMsg = "異常:「移動」範囲以外(" & Yuko5.ToString & ")" : Yuko5 = 0

            '１０列目（棚卸)
            Dim Tyoubo6 As String
            Num1 = 1
            Tyoubo6 = Trim(xlsSheet.Cells(Max, 10).Value)
            If Integer.TryParse(Tyoubo6, Num1) = False Then EMsg = "異常:「棚卸」数値以外" : Yuko6 = 0 Else Yuko6 = CInt(Trim(xlsSheet.Cells(Max, 10).Value))
            If Yuko6 < 0 Or Yuko6 > 1 Then EMsg = "異常:「棚卸」範囲以外(" & Yuko6.ToString & ")" : Yuko6 = 0

            '１１列目（管理帳票)
            Dim Tyoubo7 As String
            Num1 = 1
            Tyoubo7 = Trim(xlsSheet.Cells(Max, 11).Value)
            If Integer.TryParse(Tyoubo7, Num1) = False Then EMsg = "異常:「管理帳票」数値以外" : Yuko7 = 0 Else Yuko7 = CInt(Trim(xlsSheet.Cells(Max, 11).Value))
            If Yuko7 < 0 Or Yuko7 > 1 Then EMsg = "異常:「管理帳票」範囲以外(" & Yuko7.ToString & ")" : Yuko7 = 0

            '１２列目（マスタ管理)
            Dim Tyoubo8 As String
            Num1 = 1
            Tyoubo8 = Trim(xlsSheet.Cells(Max, 12).Value)
            If Integer.TryParse(Tyoubo8, Num1) = False Then EMsg = "異常:「マスタ管理」数値以外" : Yuko8 = 0 Else Yuko8 = CInt(Trim(xlsSheet.Cells(Max, 12).Value))
            If Yuko8 < 0 Or Yuko8 > 1 Then EMsg = "異常:「マスタ管理」範囲以外(" & Yuko8.ToString & ")" : Yuko8 = 0

            '１３列目（設定)
            Dim Tyoubo9 As String
            Num1 = 1
            Tyoubo9 = Trim(xlsSheet.Cells(Max, 13).Value)
            If Integer.TryParse(Tyoubo9, Num1) = False Then EMsg = "異常:「設定」数値以外" : Yuko9 = 0 Else Yuko9 = CInt(Trim(xlsSheet.Cells(Max, 13).Value))
            If Yuko9 < 0 Or Yuko9 > 1 Then EMsg = "異常:「設定」範囲以外(" & Yuko9.ToString & ")" : Yuko9 = 0

            ' Checked after all thirteen columns so the flag reflects the row's final state.
            If EMsg <> "" Then
                EFlg = True
            End If

            '入力データを入力用テーブルにセットする
            '配列文字列（SQLの文字列繋ぎ)
            strInsert = "INSERT INTO Temp担当者" & String.Format("{0:D3}", gTerminalNo) & " " &
                    "(連番, 担当者コード, 部署, 担当者名, 担当者パスワード, 有効1, 有効2, 有効3, 有効4, 有効5, 有効6, 有効7, 有効8, 有効9, " &
                    "Excel取込) " &
                    "VALUES(  " & Max.ToString & "," &
                    "'" & Replace(Trim(SyaCd), "'", "''") & "'," '             担当者コード
            ' Text values are trimmed and have single quotes doubled before being placed in
            ' quotes; the nine permission values go in unquoted as integers.
            strInsert = strInsert &
                    "'" & Replace(Trim(SyaName), "'", "''") & "'," '           部署
            strInsert = strInsert &
                    "'" & Replace(Trim(SyaName2), "'", "''") & "'," '          担当者名
            strInsert = strInsert &
                    "'" & Replace(Trim(SyaPass), "'", "''") & "', " '           パスワード
            strInsert = strInsert &
                    Yuko1.ToString & ", " '             有効1(入荷)
            strInsert = strInsert &
                    Yuko2.ToString & ", " '             有効2(出荷)
            strInsert = strInsert &
                    Yuko3.ToString & ", " '             有効3(入庫)
            strInsert = strInsert &
                    Yuko4.ToString & ", " '             有効4(出庫)
            strInsert = strInsert &
                    Yuko5.ToString & ", " '             有効5(移動)
            strInsert = strInsert &
                    Yuko6.ToString & ", " '             有効6(棚卸)
            strInsert = strInsert &
                    Yuko7.ToString & ", " '             有効7(管理帳票)
            strInsert = strInsert &
                    Yuko8.ToString & ", " '             有効8(マスタ管理)
            ' EMsg is inserted without quote doubling; its messages are fixed texts plus a number.
            strInsert = strInsert &
                    Yuko9.ToString & ",'" & Trim(EMsg) & "' )" '         有効9(設定), Excel取込
            '担当者テーブル（Temp担当者）にINSERTの実行
            If CDbCtrl.QueryDbByCmdExecute(strInsert) < 0 Then
                ' Rows already inserted stay in the temp table; Excel is closed and quit before
                ' returning False so no hidden instance is left.
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Title:="異常")
                xlsBook.Close()
                xlsApp.Quit()
                xlsSheet = Nothing
                xlsBook = Nothing
                xlsApp = Nothing
                Return False
            End If
        Loop
        Catch
            ' Any error inside the import, such as the workbook failing to open, closes what was
            ' opened, quits Excel and rethrows; xlsBook is still Nothing if Open failed.
            If xlsBook IsNot Nothing Then xlsBook.Close()
            xlsApp.Quit()
            xlsSheet = Nothing
            xlsBook = Nothing
            xlsApp = Nothing
            Throw
        End Try
        ' Normal exit path: the workbook and Excel are released before DataRead runs.
        xlsBook.Close()
        xlsApp.Quit()
        xlsSheet = Nothing
        xlsBook = Nothing
        xlsApp = Nothing
        'DB取り込み
        DataRead()
        ' The warning is informational; the import is still reported as successful.
        If EFlg = True Then
            MsgBox("Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf &
                               "異常内容を確認して下さい。",
                               MsgBoxStyle.Exclamation, "警告")
        End If
        ' True means rows were written, even if some carry error messages.
        Return True
    End Function
#End Region

End Class
