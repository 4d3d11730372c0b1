' Loads an item list from the first worksheet of an Excel workbook into this terminal's Temp物品
' work table, with one checked row stored for each spreadsheet row. The function first empties
' that table, then starts Excel through COM and reads a shelf-code setting. It then walks the
' sheet from row 2 downward, normalising 16 columns and checking shelf and supplier codes against
' their masters. Each row is inserted together with its last error message. Excel is quit on every
' exit path after it starts, and DataRead runs only after all rows are written, followed by a
' warning if any row carried an error.
Partial Public Class FrmPro97
    Inherits Form

    ''--------------------------------------------------------------------------------
    '''     <summary>
    '''         Ｅｘｃｅｌファイル取り込み処理
    '''     </summary>
    '''     <param name="XlsFileName">
    '''         Ｅｘｃｅｌファイル名（フルパス）
    '''     </param>
    '''--------------------------------------------------------------------------------
    Private Function ExcelImportHin(ByVal XlsFileName As String) As Boolean
        ' Reused for each lookup: every query replaces it, and a Count of zero is taken as not
        ' found.
        Dim DtbGrid As Collection = Nothing
        Dim Cmd As String

        ''------------------------------------------------------------
        '' 入力用テーブル削除
        ''------------------------------------------------------------
        Cmd = "DELETE FROM Temp物品" & String.Format("{0:D3}", gTerminalNo)
        ' A negative result is treated as a failed command, and the import stops before Excel is
        ' started.
        If (CDbCtrl.QueryDbByCmdExecute(Cmd) < 0) Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        ''------------------------------------------------------------
        '' Excel読み込み
        ''------------------------------------------------------------
        Dim ErrMsg As String = ""
        ' Stays set once any row records an error. Rows with errors are still inserted, so this
        ' flag only decides the closing warning.
        Dim ErrFlag As Boolean = False
        ' Row 1 is skipped as a header, since the loop increments RowNo before its first read.
        Dim RowNo As Integer = 1
        Dim Column1 As String       '' 物品ＣＤ
        Dim Column2 As String       '' 物品名
        Dim Column3 As String       '' カテゴリ
        Dim Column4 As String       '' 形状寸法
        Dim Column5 As String       '' メーカー
        Dim Column6 As Integer      '' 入数
        Dim Column7 As String       '' 単位
        Dim Column8 As Double       '' 受入単価
        Dim Column9 As Double       '' 払出単価
        Dim Column10 As Integer     '' 最低在庫数
        Dim Column11 As String      '' 棚番ＣＤ
        Dim Column12 As String      '' 仕入先ＣＤ
        Dim Column13 As String      '' 管理区分
        Dim Column14 As String      '' その他１
        Dim Column15 As String      '' その他２
        Dim Column16 As String      '' その他３
        Dim Xls As Object           '' Ｅｘｃｅｌｵﾌﾞｼﾞｪｸﾄ
        Dim Wbk As Object           '' ワークブック
        Dim Wst As Object           '' ワークシート

        Try
            ' Because of late binding through CreateObject, any failure to start Excel is reported
            ' as Excel not being installed.
            Xls = CreateObject("Excel.Application")
        Catch exp As Exception
            MsgBox("Microsoft Excel インストールされていません。", MsgBoxStyle.Critical, "異常")
            Return False
        End Try

        Try
        Wbk = Xls.Workbooks.Open(XlsFileName)
        ' Only the first worksheet is read; any other sheets are ignored.
        Wst = Wbk.Worksheets(1)
        Xls.DisplayAlerts = False
        Xls.Visible = False

        ''------------------------------------------------------------
        '' 棚番ＣＤ必須判別　取得
        ''------------------------------------------------------------
        Dim TanaKbn As Integer = 0
        ' 棚番区分 from the single settings row with システムキー 0 decides whether a shelf code is
        ' mandatory. If that row is absent, TanaKbn stays 0 and blank shelf codes are accepted.
        Cmd = "SELECT 棚番区分 FROM 設定データ WHERE システムキー = 0"
        If (DtbGrid IsNot Nothing) Then
            DtbGrid = Nothing
        End If
        DtbGrid = CDbCtrl.SelectDbByCmdArray(Cmd)
        If DtbGrid.Count <> 0 Then
            ' The collection is 1-based, so item 1 is the first returned row.
            TanaKbn = CInt(DtbGrid(1).Item("棚番区分"))
        End If

        Do
            ' Reading ends at the first row whose displayed text in column 1 is blank, so a gap in
            ' the item-code column cuts off every row below it.
            RowNo += 1

            '' データ有無をチェック
            If (Trim(Wst.Cells(RowNo, 1).Text.ToString) = "") Then Exit Do

            ' Shows progress in the title bar; at RowNo 2 the count reads 000001.
            Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", (RowNo - 1))

            '' 入力値の取り込み
            ErrMsg = ""
            ' ErrMsg holds one message per row, and each later check overwrites an earlier one, so
            ' only the last problem found is stored. Item, shelf and supplier codes are
            ' upper-cased here, so lookups and inserts use the upper-case form.
            Column1 = Trim(Wst.Cells(RowNo, 1).Value).ToUpper
            If (Column1 = "") Then
                ErrMsg = "異常:「物品CD」未入力"
            End If
            ' When chkLength exceeds the limit, the value is cut to that limit with getMidB. It is
            ' still imported, together with an overflow message.
            If chkLength(Column1) > 20 Then
                ErrMsg = "異常:「物品CD」桁溢れ"
                Column1 = getMidB(Column1, 0, 20)
            End If
            Column2 = Trim(Wst.Cells(RowNo, 2).Value)
            If chkLength(Column2) > 30 Then
                ErrMsg = "異常:「物品名」桁溢れ"
                Column2 = getMidB(Column2, 0, 30)
            End If
            Column3 = Trim(Wst.Cells(RowNo, 3).Value)
            If chkLength(Column3) > 30 Then
                ErrMsg = "異常:「カテゴリ」桁溢れ"
                Column3 = getMidB(Column3, 0, 30)
            End If
            Column4 = Trim(Wst.Cells(RowNo, 4).Value)
            If chkLength(Column4) > 30 Then
                ErrMsg = "異常:「形状寸法」桁溢れ"
                Column4 = getMidB(Column4, 0, 30)
            End If
            Column5 = Trim(Wst.Cells(RowNo, 5).Value)
            If chkLength(Column5) > 30 Then
                ErrMsg = "異常:「メーカー」桁溢れ"
                Column5 = getMidB(Column5, 0, 30)
            End If
            ' A blank quantity defaults to 1. A non-numeric one becomes 0, which then fails the 1
            ' to 999999 range check, so the range message with (0) replaces the non-numeric
            ' message.
            If (Trim(Wst.Cells(RowNo, 6).Value) <> "") Then
                Dim ConvBuf As String = Trim(Wst.Cells(RowNo, 6).Value)
                Dim Temp As Integer = 1
                If (Integer.TryParse(ConvBuf, Temp) = False) Then
                    ErrMsg = "異常:「入り数」数値以外"
                    Column6 = 0
                Else
                    Column6 = Trim(Wst.Cells(RowNo, 6).Value)
                End If
            Else
                Column6 = 1
            End If
            If ((Column6 < 1) Or (Column6 > 999999)) Then
                ErrMsg = "異常:「入り数」範囲以外(" + Column6.ToString() + ")"
                Column6 = 0
            End If
            Column7 = Trim(Wst.Cells(RowNo, 7).Value)
            If chkLength(Column7) > 6 Then
                ErrMsg = "異常:「単位」桁溢れ"
                Column7 = getMidB(Column7, 0, 6)
            End If
            ' A blank price defaults to 0. A non-numeric price also becomes 0, which passes the 0
            ' to 99999999.99 range, so its non-numeric message survives.
            If (Trim(Wst.Cells(RowNo, 8).Value) <> "") Then
                Dim ConvBuf As String = Trim(Wst.Cells(RowNo, 8).Value)
                Dim Temp As Double = 1.0
                If (Double.TryParse(ConvBuf, Temp) = False) Then
                    ErrMsg = "異常:「受入単価」数値以外"
                    Column8 = 0.0
                Else
                    Column8 = Trim(Wst.Cells(RowNo, 8).Value)
                End If
            Else
                Column8 = 0.0
            End If
            If ((Column8 < 0.0) Or (Column8 > 99999999.99)) Then
                ErrMsg = "異常:「受入単価」範囲以外(" + Column8.ToString() + ")"
                Column8 = 0.0
            End If
            If (Trim(Wst.Cells(RowNo, 9).Value) <> "") Then
                Dim ConvBuf As String = Trim(Wst.Cells(RowNo, 9).Value)
                Dim Temp As Double = 1.0
                If (Double.TryParse(ConvBuf, Temp) = False) Then
                    ErrMsg = "異常:「払出単価」数値以外"
                    Column9 = 0.0
                Else
                    Column9 = Trim(Wst.Cells(RowNo, 9).Value)
                End If
            Else
                Column9 = 0.0
            End If
            If ((Column9 < 0.0) Or (Column9 > 99999999.99)) Then
                ErrMsg = "異常:「払出単価」範囲以外(" + Column9.ToString() + ")"
                Column9 = 0.0
            End If
            ' Minimum stock defaults to 0 when blank and must lie between 0 and 999999.
            If (Trim(Wst.Cells(RowNo, 10).Value) <> "") Then
                Dim ConvBuf As String = Trim(Wst.Cells(RowNo, 10).Value)
                Dim Temp As Integer = 1
                If (Integer.TryParse(ConvBuf, Temp) = False) Then
                    ErrMsg = "異常:「最低在庫数」数値以外"
                    Column10 = 0
                Else
                    Column10 = Trim(Wst.Cells(RowNo, 10).Value)
                End If
            Else
                Column10 = 0
            End If
            If ((Column10 < 0) Or (Column10 > 999999)) Then
                ErrMsg = "異常:「最低在庫数」範囲以外(" + Column10.ToString() + ")"
                Column10 = 0
            End If
            Column11 = Trim(Wst.Cells(RowNo, 11).Value).ToUpper
            If chkLength(Column11) > 8 Then
                ErrMsg = "異常:「棚番CD」桁溢れ"
                Column11 = getMidB(Column11, 0, 8)
            End If
            Column12 = Trim(Wst.Cells(RowNo, 12).Value).ToUpper
            If chkLength(Column12) > 8 Then
                ErrMsg = "異常:「仕入先CD」桁溢れ"
                Column12 = getMidB(Column12, 0, 8)
            End If
            ' Unlike the other numeric columns, a blank 管理区分 fails TryParse, so an empty cell is
            ' recorded as an error and stored as 0.
            Dim KanriBuf As String = Trim(Wst.Cells(RowNo, 13).Value)
            Dim KanriTemp As Integer = 1
            If (Integer.TryParse(KanriBuf, KanriTemp) = False) Then
                ErrMsg = "異常:「管理区分」数値以外"
                Column13 = 0
            Else
                Column13 = Trim(Wst.Cells(RowNo, 13).Value)
            End If
            ' Only 0, 1 and 2 are accepted; any other number is recorded as an error and reset to
            ' 0.
            If ((Column13 < 0) Or (Column13 > 2)) Then
                ErrMsg = "異常:「管理区分」範囲以外(" + Column13.ToString() + ")"
                Column13 = 0
            End If
            Column14 = Trim(Wst.Cells(RowNo, 14).Value)
            If chkLength(Column14) > 30 Then
                ErrMsg = "異常:「備考１」桁溢れ"
                Column14 = getMidB(Column14, 0, 30)
            End If
            Column15 = Trim(Wst.Cells(RowNo, 15).Value)
            If chkLength(Column15) > 30 Then
                ErrMsg = "異常:「備考２」桁溢れ"
                Column15 = getMidB(Column15, 0, 30)
            End If
            Column16 = Trim(Wst.Cells(RowNo, 16).Value)
            If chkLength(Column16) > 30 Then
                ErrMsg = "異常:「備考３」桁溢れ"
                Column16 = getMidB(Column16, 0, 30)
            End If

            '' シングルコーテーション変換
            If (Column1 <> "") And Not (Column1.IndexOf("'") < 0) Then
                ' In these text fields a single quote is replaced with ･ and flagged, which keeps
                ' the literal SQL built below well formed. 単位 and 仕入先CD are not handled here;
                ' their quotes are doubled where they are concatenated instead.
                ErrMsg = "異常:「物品CD」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                Column1 = Column1.Replace("'", "･")
            End If
            If (Column2 <> "") And Not (Column2.IndexOf("'") < 0) Then
                ErrMsg = "異常:「物品名」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                Column2 = Column2.Replace("'", "･")
            End If
            If (Column3 <> "") And Not (Column3.IndexOf("'") < 0) Then
                ErrMsg = "異常:「カテゴリ」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                Column3 = Column3.Replace("'", "･")
            End If
            If (Column4 <> "") And Not (Column4.IndexOf("'") < 0) Then
                ErrMsg = "異常:「形状寸法」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                Column4 = Column4.Replace("'", "･")
            End If
            If (Column5 <> "") And Not (Column5.IndexOf("'") < 0) Then
                ErrMsg = "異常:「メーカー」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                Column5 = Column5.Replace("'", "･")
            End If
            If (Column11 <> "") And Not (Column11.IndexOf("'") < 0) Then
                ErrMsg = "異常:「棚番CD」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                Column11 = Column11.Replace("'", "･")
            End If
            If (Column14 <> "") And Not (Column14.IndexOf("'") < 0) Then
                ErrMsg = "異常:「備考１」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                Column14 = Column14.Replace("'", "･")
            End If
            If (Column15 <> "") And Not (Column15.IndexOf("'") < 0) Then
                ErrMsg = "異常:「備考２」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                Column15 = Column15.Replace("'", "･")
            End If
            If (Column16 <> "") And Not (Column16.IndexOf("'") < 0) Then
                ErrMsg = "異常:「備考３」ｼﾝｸﾞﾙｺｰﾃｰｼｮﾝ発見"
                Column16 = Column16.Replace("'", "･")
            End If

            '' チェック処理
            If ((Trim(Column11) <> "")) Then
                ' A non-blank shelf code must exist in 棚番マスタ. A blank one is checked only against
                ' the TanaKbn rule below.
                Cmd = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ "
                Cmd = Cmd & "WHERE 棚番コード = '" & Trim(Column11) & "'"
                If (DtbGrid IsNot Nothing) Then
                    DtbGrid = Nothing
                End If
                DtbGrid = CDbCtrl.SelectDbByCmdArray(Cmd)
                If (DtbGrid.Count = 0) Then
                    ErrMsg = "異常:「棚番CD」マスタ未登録"
                End If
            End If
            ' With TanaKbn 1, every row needs a shelf code.
            If ((Trim(Column11) = "")) And (TanaKbn = 1) Then
                ErrMsg = "異常:「棚番CD」入力必須（固定ロケーション）"
            End If
            If ((Trim(Column12) <> "")) Then
                Cmd = "SELECT 仕入先コード, 仕入先名 FROM 仕入先マスタ "
                ' The supplier code is quote-doubled here because it was left out of the ･
                ' replacement above.
                Cmd = Cmd & "WHERE 仕入先コード = '" & Trim(Column12).Replace("'", "''") & "'"
                If (DtbGrid IsNot Nothing) Then
                    DtbGrid = Nothing
                End If
                DtbGrid = CDbCtrl.SelectDbByCmdArray(Cmd)
                If (DtbGrid.Count = 0) Then
                    ErrMsg = "異常:「仕入先CD」マスタ未登録"
                End If
            End If
            If (ErrMsg <> "") Then
                ErrFlag = True
            End If

            '' 入力用テーブルへ書き込み
            Cmd = "INSERT INTO Temp物品" & String.Format("{0:D3}", gTerminalNo) & " (連番, 物品コード, 物品名, 型式, 形状寸法, メーカー, 入数, 単位, 受入単価, 払出単価, 最低在庫数, 棚番コード, 仕入先コード, 管理区分, その他1, その他2, その他3, Excel取込) VALUES(  "
            ' The sheet row number becomes 連番, so the first data row is stored as 2. カテゴリ goes
            ' into the 型式 column, and the row's error message goes into Excel取込.
            Cmd = Cmd & RowNo.ToString & ",'"
            Cmd = Cmd & Trim(Column1) & "','"
            Cmd = Cmd & Trim(Column2) & "','"
            Cmd = Cmd & Trim(Column3) & "','"
            Cmd = Cmd & Trim(Column4) & "','"
            Cmd = Cmd & Trim(Column5) & "', "
            Cmd = Cmd & Column6.ToString & ",'"
            Cmd = Cmd & Trim(Column7).Replace("'", "''") & "', "
            Cmd = Cmd & Column8.ToString & ", "
            Cmd = Cmd & Column9.ToString & ", "
            Cmd = Cmd & Column10.ToString & ",'"
            Cmd = Cmd & Trim(Column11) & "','"
            Cmd = Cmd & Trim(Column12).Replace("'", "''") & "', "
            Cmd = Cmd & Column13.ToString & ",'"
            Cmd = Cmd & Trim(Column14) & "','"
            Cmd = Cmd & Trim(Column15) & "','"
            Cmd = Cmd & Trim(Column16) & "','"
            Cmd = Cmd & Trim(ErrMsg) & "' )"
            ' If an insert fails, the workbook is closed and Excel quit before returning False.
            ' Rows already inserted stay in the work table.
            If (CDbCtrl.QueryDbByCmdExecute(Cmd)) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                '' Excel終了処理
                Wbk.Close()
                Xls.Quit()
                '' オブジェクト開放
                Wst = Nothing
                Wbk = Nothing
                Xls = Nothing
                Return False
            End If
        Loop
        Catch
            '' Excel終了処理
            Xls.DisplayAlerts = False
            ' Any exception inside the read loop quits Excel and is rethrown to the caller
            ' unchanged.
            Xls.Quit()
            Throw
        End Try

        '' Excel終了処理
        Wbk.Close()
        ' On normal completion the workbook is closed and Excel quit before the work table is read
        ' back.
        Xls.Quit()
        '' オブジェクト開放
        Wst = Nothing
        Wbk = Nothing
        Xls = Nothing

        ''------------------------------------------------------------
        '' Dataread
        ''------------------------------------------------------------
        DataRead()

        ''------------------------------------------------------------
        '' エラー情報メッセージ
        ''------------------------------------------------------------
        If (ErrFlag) Then MsgBox("Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf &
            "異常内容を確認して下さい。", MsgBoxStyle.Exclamation, "警告")

        ' True means the import ran to the end, even when rows carried errors. False is returned
        ' only when the delete, the Excel start or an insert fails.
        Return True
    End Function

End Class
