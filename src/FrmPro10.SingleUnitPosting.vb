' Posts one item's receipt and its pending issues from the form. It checks the input fields, reads
' the last lot number, and reads the item's current stock totals. Then it writes one receipt
' history row with its own lot number for each unit received, and adds stock rows for the last
' units of the receipt. Next it sets the item's unit price from those totals. Last, it writes each
' qualifying grid row as per-unit issue rows and deletes that row's temporary record. A failed
' statement returns False at once, and rows already written are not undone here.
Partial Public Class FrmPro10
    Inherits System.Windows.Forms.Form

    '========================================================================================
    '   処理名  : データ更新（Ver.2）
    '   関数名  : DataUpdate2
    '   戻り値  : True      ：成功
    '           : False     ：失敗
    '   処理説明: データ出力実行
    '   備  考  :
    '========================================================================================
    Private Function DataUpdate2() As Boolean
        ' Returns False when the lot lookup, a history or stock insert, the price update or the
        ' temporary-row delete fails; the failing inserts and the delete show a message first.
        ' Returns True only after every qualifying grid row has been posted.
        Dim i As Integer
        Dim j As Integer
        Dim rsAdd As Microsoft.VisualBasic.Collection = Nothing
        Dim strSQL As String
        Dim RecNo As Integer
        Dim ProcDate As String

        Dim LotNoNew As String
        Dim 受入単価 As Double
        Dim HinCode As String
        Dim ZaikoSu As Integer
        Dim ZaikoKin As Double

        Dim 仕入れ先 As String
        Dim TanCode As String
        Dim 棚番 As String
        Dim NyuKei As String
        Dim TanCode2 As String

        Dim RecNo2 As Integer

        Dim 入力数 As Integer
        Dim 払出単価 As Double
        Dim 納品先コード As String
        Dim LotNoNow As String
        Dim SyoriDate As String
        Dim In_Su As Integer
        Dim Nou_Su As Integer

        Dim RetTanka As Double

        If (IsNothing(CDbPost) = False) Then
            CDbPost = Nothing
        End If

        ' A new database control object is made on each call, and it is used for all history and
        ' stock writes below.
        CDbPost = New ClassDbCtrl

        'カウンタ初期化
        i = 0
        RecNo2 = 0

        ' The picker's date is turned into a string by implicit conversion, so its text follows
        ' the current culture; it is stored as the receipt processing date.
        ProcDate = Trim(DateTimePicker1.Value) '日付

        棚番 = Trim(TextBox1.Text) '棚
        HinCode = Trim(TextBox3.Text) '物品コード
        SyoriDate = Trim(TextBox7.Text)
        ' Integer.Parse and Double.Parse throw on blank or non-numeric entries, so the quantity,
        ' price and delivery fields must hold numbers before this runs.
        In_Su = Integer.Parse(Trim(TextBox8.Text)) '入荷数
        受入単価 = Double.Parse(Trim(TextBox9.Text)) '受入単価
        納品先コード = Trim(TextBox5.Text) '納品先コード
        Nou_Su = Integer.Parse(Trim(TextBox10.Text)) '納品数
        TanCode = Trim(TextBox17.Text) '担当者コード
        LotNoNow = CStr(0)

        '最新最終ロット取得(新規作成時用)
        If (LastLotGet(LotNoNow) = False) Then
            Return False
        End If
        ' The starting lot is kept so the issue rows below can number their lots again from the
        ' same start.
        LotNoNew = LotNoNow

        ZaikoSu = 0
        ZaikoKin = 0

        strSQL = ""
        ' The left join with IFNULL gives zero totals when the item has no stock rows; stock value
        ' is each stock quantity times the master's receipt price.
        strSQL = strSQL & "SELECT A.物品コード, IFNULL(SUM(B.在庫数), 0) 在庫合計," _
                        & " IFNULL(SUM(B.在庫数 * A.受入単価), 0) 在庫金額" _
                        & " FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B" _
                        & " ON (A.物品コード = B.物品コード)" _
                        & " WHERE A.物品コード = '" & Replace(Trim(HinCode), "'", "''") & "'" _
                        & " GROUP BY A.物品コード"
        If (IsNothing(rsAdd) = False) Then
            rsAdd = Nothing
        End If
        rsAdd = CDbPost.SelectDbByCmdArray(strSQL)
        If (rsAdd.Count() <> 0) Then
            ZaikoSu = Integer.Parse(rsAdd(1).Item("在庫合計"))
            ZaikoKin = Double.Parse(rsAdd(1).Item("在庫金額"))
        End If

        ' The totals are cleared and read again by the same query. The values from this second
        ' read feed the average price below, and they are taken before this receipt adds any
        ' stock.
        ZaikoSu = 0
        ZaikoKin = 0

        strSQL = ""
        strSQL = strSQL & "SELECT A.物品コード, IFNULL(SUM(B.在庫数), 0) 在庫合計," _
                        & " IFNULL(SUM(B.在庫数 * A.受入単価), 0) 在庫金額" _
                        & " FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B" _
                        & " ON (A.物品コード = B.物品コード)" _
                        & " WHERE A.物品コード = '" & Replace(Trim(HinCode), "'", "''") & "'" _
                        & " GROUP BY A.物品コード"
        If (IsNothing(rsAdd) = False) Then
            rsAdd = Nothing
        End If
        rsAdd = CDbPost.SelectDbByCmdArray(strSQL)
        If (rsAdd.Count() <> 0) Then
            ZaikoSu = Integer.Parse(rsAdd(1).Item("在庫合計"))
            ZaikoKin = Double.Parse(rsAdd(1).Item("在庫金額"))
        End If

        ' Each received unit is posted separately with quantity 1 and its own lot number.
        For i = 1 To In_Su Step 1
            SyoriDate = ""
            SyoriDate = SyoriDate & Format(DateTimePicker1.Value, "yy")
            SyoriDate = SyoriDate & MonthMark(Integer.Parse(Format(DateTimePicker1.Value, "MM")))
            SyoriDate = SyoriDate & Format(DateTimePicker1.Value, "dd")
            ' The lot number is two-digit year, MonthMark's month mark, two-digit day, then the
            ' next sequence in five digits. With LotNoNow at 41, the suffix is 00042.
            SyoriDate = SyoriDate & String.Format("{0:00000}", LotNoNow + 1)

            ' RecNo2 is not reset between the receipt and issue loops, so history order runs on
            ' across both.
            RecNo2 = (RecNo2 + 1)
            '強制入庫
            strSQL = ""
            ' Mode 21 marks a receipt row: the receipt price is stored, the issue price is 0, and
            ' both the receipt count and receipt quantity are 1.
            strSQL = strSQL & "INSERT INTO 実績データ" _
                            & " (実績日付, 実績時刻, 実績日時, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号" _
                            & ", 担当者コード, 仕入先コード, 出荷先コード" _
                            & ", 受入単価, 払出単価, 入庫数, 出庫数, 返却数, 入庫回数, 出庫回数, 返却回数" _
                            & ", 出庫理由, 発注番号, 出荷番号, 備考) VALUES(" _
                            & " '" & Format(System.DateTime.Now, "yyyy/MM/dd") & "'" _
                            & ",'" & Format(System.DateTime.Now, "HH:mm:ss") & "'" _
                            & ",'" & Format(System.DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "'" _
                            & ", " & RecNo2.ToString _
                            & ", " & gTerminalNo.ToString _
                            & ",'" & Trim(ProcDate) & "', 21" _
                            & ",'" & Replace(Trim(HinCode), "'", "''") & "','" & Replace(Trim(棚番), "'", "''") & "','" & Trim(SyoriDate) & "'" _
                            & ",'" & Replace(Trim(TanCode), "'", "''") & "','" & Replace(Trim(納品先コード), "'", "''") & "'" _
                            & ",'', " & 受入単価.ToString _
                            & ", 0, 1, 0, 0, 1, 0, 0" _
                            & ",'','','','' )"
            If (CDbPost.QueryDbByCmdExecute(strSQL) < 0) Then
                MsgBox("実績データ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Return False
            End If

            ' Stock rows are added only for the last Nou_Su units. With In_Su 5 and Nou_Su 2, the
            ' test is 3 < i, so units 4 and 5 get stock rows.
            If (In_Su - Nou_Su < i) Then
                '在庫ファイル追加
                strSQL = ""
                strSQL = strSQL & "INSERT INTO 在庫マスタ" _
                                & " (物品コード, 棚番コード, ロット番号, 仕入先コード, 受入単価, 在庫数" _
                                & ", 登録日付, 入庫日付, 出庫日付, 返却日付) VALUES(" _
                                & " '" & Replace(Trim(HinCode), "'", "''") & "'" _
                                & ",'" & Replace(Trim(棚番), "'", "''") & "'" _
                                & ",'" & Trim(SyoriDate) & "'" _
                                & ",'" & Replace(Trim(納品先コード), "'", "''") & "'" _
                                & ", " & 受入単価.ToString _
                                & ", 1" _
                                & ",'" & Format(System.DateTime.Now, "yyyy/MM/dd") & "'" _
                                & ",'" & Trim(ProcDate) & "'" _
                                & ",'','' )"
                If (CDbPost.QueryDbByCmdExecute(strSQL) < 0) Then
                    MsgBox("在庫マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Return False
                End If
            End If
            LotNoNow = LotNoNow + 1
        Next

        ' The price is recalculated only when a delivery quantity was entered, and the price
        ' field's Tag picks the method.
        If (Nou_Su > 0) Then
            '単価換算
            Select Case TextBox9.Tag
                ' A Tag outside 0 to 2 matches no case, so RetTanka keeps its initial 0.
                Case 0
                    RetTanka = 0.0
                Case 1
                    RetTanka = 受入単価
                Case 2
                    If ((ZaikoSu + Nou_Su) < 1) Then
                        RetTanka = 受入単価
                    Else
                        ' This is a weighted average. With stock 10 worth 1000, plus 2 units at
                        ' 130, the result is 1260 / 12 = 105.
                        ZaikoKin = ZaikoKin + (Nou_Su * 受入単価)
                        RetTanka = ZaikoKin / (ZaikoSu + Nou_Su)
                    End If
            End Select

            '平均単価仮採用
            If (HinUpdate(HinCode, RetTanka) = False) Then
                Return False
            End If

        End If

        ' The issue loop starts from the saved lot, so the n-th unit issued gets the same lot
        ' number as the n-th unit received.
        LotNoNow = LotNoNew

        For j = 0 To (DataGridView1.RowCount - 1) Step 1
            ' Moving the current cell makes CurrentRow point at row j; the cells below are read
            ' through it.
            DataGridView1.CurrentCell = DataGridView1.Rows(j).Cells(1)
            ' A row is posted only when column 7 is blank or getMidB's first four of it read 警告.
            ' Other rows are skipped and keep their temporary record.
            If (DataGridView1.CurrentRow.Cells(7).Value = "" Or getMidB(DataGridView1.CurrentRow.Cells(7).Value, 0, 4) = "警告") Then
                RecNo = CInt(DataGridView1.CurrentRow.Cells(0).Value)
                TanCode2 = CStr(DataGridView1.CurrentRow.Cells(1).Value)
                入力数 = CInt(DataGridView1.CurrentRow.Cells(4).Value)
                払出単価 = CDbl(DataGridView1.CurrentRow.Cells(5).Value)
                NyuKei = CStr(DataGridView1.CurrentRow.Cells(2).Value)
                仕入れ先 = CStr(DataGridView1.CurrentRow.Cells(6).Value)

                ' 入力数 from column 4 sets how many single-unit issue rows are written for this grid
                ' row.
                For i = 1 To 入力数 Step 1

                    SyoriDate = ""
                    SyoriDate = SyoriDate & Format(DateTimePicker1.Value, "yy")
                    SyoriDate = SyoriDate & MonthMark(Integer.Parse(Format(DateTimePicker1.Value, "MM")))
                    SyoriDate = SyoriDate & Format(DateTimePicker1.Value, "dd")
                    SyoriDate = SyoriDate & String.Format("{0:00000}", LotNoNow + 1)

                    RecNo2 = (RecNo2 + 1)
                    '強制出庫
                    strSQL = ""
                    ' Mode 22 marks an issue row: processing date takes column 1's value, the
                    ' ship-to is column 2, the issue reason is column 6, the issue price is
                    ' stored, and the issue quantity and count are 1.
                    strSQL = strSQL & "INSERT INTO 実績データ" _
                                    & " (実績日付, 実績時刻, 実績日時, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号" _
                                    & ", 担当者コード, 仕入先コード, 出荷先コード" _
                                    & ", 受入単価, 払出単価, 入庫数, 出庫数, 返却数, 入庫回数, 出庫回数, 返却回数" _
                                    & ", 出庫理由, 発注番号, 出荷番号, 備考) VALUES(" _
                                    & " '" & Format(System.DateTime.Now, "yyyy/MM/dd") & "'" _
                                    & ",'" & Format(System.DateTime.Now, "HH:mm:ss") & "'" _
                                    & ",'" & Format(System.DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "'" _
                                    & ", " & RecNo2.ToString _
                                    & ", " & gTerminalNo.ToString _
                                    & ",'" & Replace(Trim(TanCode2), "'", "''") & "', 22" _
                                    & ",'" & Replace(Trim(HinCode), "'", "''") & "','" & Replace(Trim(棚番), "'", "''") & "','" & Trim(SyoriDate) & "'" _
                                    & ",'" & Replace(Trim(TanCode), "'", "''") & "'" _
                                    & ",'','" & Replace(Trim(NyuKei), "'", "''") & "'" _
                                    & ", 0, " & 払出単価.ToString _
                                    & ", 0, 1, 0, 0, 1, 0" _
                                    & ",'" & Replace(Trim(仕入れ先), "'", "''") & "','','','' )"
                    If (CDbPost.QueryDbByCmdExecute(strSQL) < 0) Then
                        MsgBox("実績データ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Return False
                    End If
                    LotNoNow = LotNoNow + 1

                Next

                ' The temporary record, keyed by terminal and the row's number, is deleted only
                ' after all of that row's units have been written.
                strSQL = ""
                strSQL = strSQL & "DELETE FROM Temp入出登録 WHERE" _
                                & " 端末番号 = " & gTerminalNo.ToString _
                                & " AND 連番 = " & RecNo.ToString
                ' This delete goes through CDbCtrl, not the CDbPost object used for the inserts
                ' above.
                If (CDbCtrl.QueryDbByCmdExecute(strSQL) < 0) Then
                    MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Return False
                End If
            End If
        Next j

        Return True

    End Function

End Class
