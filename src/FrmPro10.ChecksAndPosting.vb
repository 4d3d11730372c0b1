' Validates the fields of a goods-receipt entry and posts the receipt together with its outgoing
' moves. TokCheck and ZaiCheck look up the shipping destination and any existing product/lot stock
' row. ZaiSuuDisp derives the quantity to register by subtracting the outgoing quantities staged
' in Temp入出登録 for this terminal. DataUpdate1 does the posting: it may generate a lot number
' through LastLotGet, writes the receipt and stock rows, recomputes the product master through
' HinUpdate, then writes one result row for each postable grid row and deletes that row's staged
' record. The lookup methods replace the shared CDbCtrl with a fresh ClassDbCtrl before querying,
' DataUpdate1 posts through CDbPost, and text taken from the text boxes has its single quotes
' doubled before being spliced into SQL.
Partial Public Class FrmPro10
    Inherits System.Windows.Forms.Form

    ''' <summary>
    '''   出荷先名称設定処理
    ''' </summary>
    '''<param name="Check"> メッセージボックス表示フラグ</param>
    '''<returns> true / false </returns>
    Private Function TokCheck(ByVal Check As Boolean) As Boolean

        ' Looks up the code in TextBox12 and copies its name into TextBox13 and into column 3 of
        ' the grid's current row. That column is rewritten and refreshed on every path, so a blank
        ' or unknown code also clears the name shown in the grid. Returns False only for a
        ' non-blank code with no master row; Check only decides whether the warning is shown and
        ' focus returns to TextBox12.
        Dim RecG1 As Collection          ' レコードグループ
        Dim sCmd1 As String              ' コマンド文字列

        RecG1 = Nothing

        If Trim(TextBox12.Text) <> "" Then

            '出荷先チェック
            If Not (CDbCtrl Is Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl

            'マスタ検索処理
            sCmd1 = "SELECT 出荷先コード, 出荷先名 FROM 出荷先マスタ WHERE 出荷先コード = '" & Replace(Trim(TextBox12.Text), "'", "''") & "'"
            If Not (RecG1 Is Nothing) Then
                RecG1 = Nothing
            End If
            RecG1 = CDbCtrl.SelectDbByCmdArray(sCmd1)

            ' No row means the code is unregistered; the name is cleared before returning so the
            ' grid does not keep the previous code's name.
            If RecG1.Count = 0 Then
                If Check Then
                    MsgBox("出荷先CDはマスタに未登録です。", vbExclamation, "警告")
                    TextBox12.SelectAll()
                    TextBox12.Focus()
                End If
                TextBox13.Text = ""

                ' グリッドの編集中データに表示
                DataGridView1.CurrentRow.Cells(3).Value = TextBox13.Text
                DataGridView1.Refresh()

                Return False
            End If

            '出荷先名称をセット
            TextBox13.Text = RecG1(1).Item("出荷先名")

        Else
            ' A blank code is accepted as no destination and returns True with an empty name.
            TextBox13.Text = ""
        End If

        ' グリッドの編集中データに表示
        DataGridView1.CurrentRow.Cells(3).Value = TextBox13.Text
        DataGridView1.Refresh()

        Return True

    End Function

    ''' <summary>
    '''   在庫存在チェック処理
    ''' </summary>
    '''<param name="Check"> メッセージボックス表示フラグ</param>
    '''<returns> True / False </returns>
    Private Function ZaiCheck(ByVal Check As Boolean) As Boolean

        ' Returns False when 在庫マスタ already holds a row for the product in TextBox3 with the lot in
        ' TextBox7, on any shelf, since a lot may be registered only once. Otherwise it returns
        ' True. Check only controls the warning and the refocus of TextBox7.
        Dim Cmnd As String               ' コマンド文字列
        Dim RecG As Collection           ' レコードグループ

        '既に登録済みでないかチェック
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        'マスタ検索処理
        Cmnd = "SELECT 物品コード, 棚番コード, ロット番号 FROM 在庫マスタ WHERE 物品コード = '" & Replace(Trim(TextBox3.Text), "'", "''") & "' AND ロット番号 = '" & Replace(Trim(TextBox7.Text), "'", "''") & "'"
        If Not (RecG Is Nothing) Then
            RecG = Nothing
        End If
        RecG = CDbCtrl.SelectDbByCmdArray(Cmnd)

        If RecG.Count <> 0 Then
            If Check Then
                MsgBox("在庫登録済みです。（単品管理）", vbExclamation, "警告")
                TextBox7.SelectAll()
                TextBox7.Focus()
            End If
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    '''   在庫数計算表示処理
    ''' </summary>
    Private Sub ZaiSuuDisp()

        ' Sets TextBox10 to the quantity left to put into stock: the received quantity in TextBox8
        ' minus every 出庫数 staged in Temp入出登録 under this terminal number. With no grid table or no
        ' grid rows, TextBox10 is simply a copy of TextBox8.
        Dim Cmnd As String               ' コマンド文字列
        Dim RecG As Collection           ' レコードグループ

        ' A blank receipt is treated as 0 so the subtraction below can parse it.
        If Trim(TextBox8.Text) = "" Then
            TextBox8.Text = "0"
        End If
        If GridDT Is Nothing Then
            TextBox10.Text = Trim(TextBox8.Text)
            Exit Sub
        End If

        If DataGridView1.RowCount = 0 Then
            TextBox10.Text = Trim(TextBox8.Text)
            Exit Sub
        End If

        'レコードセットの生成
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        'レコードセットの取得
        Cmnd = "SELECT IFNULL(SUM(出庫数), 0) 出庫数 FROM Temp入出登録 WHERE 端末番号 = " & gTerminalNo.ToString
        If Not (RecG Is Nothing) Then
            RecG = Nothing
        End If
        RecG = CDbCtrl.SelectDbByCmdArray(Cmnd)

        ' A SUM without GROUP BY returns one row even when nothing is staged, and IFNULL turns the
        ' empty sum into 0, so this branch is only a guard.
        If RecG.Count = 0 Then
            TextBox10.Text = Trim(TextBox8.Text)
            Exit Sub
        End If

        ' Example: 20 received with staged 出庫数 of 5 and 3 gives 12. Str reserves a leading space
        ' for non-negative values, so readers of TextBox10 trim it. The result goes negative when
        ' more is staged than was received.
        TextBox10.Text = Str(Integer.Parse(TextBox8.Text) - Integer.Parse(RecG(1).Item("出庫数")))

    End Sub

    ''' <summary>
    '''   品物マスタ在庫数更新処理
    ''' </summary>
    '''<param name="HinCode"> 品物コード </param>
    '''<param name="UkeTan"> 受入単価 </param>
    '''<returns> true / false </returns>
    Private Function HinUpdate(ByVal HinCode As String, ByVal UkeTan As Double) As Boolean

        ' Rewrites the product master's stock count as the sum of 在庫数 over all of the product's
        ' 在庫マスタ rows, and also its 受入単価 unless TextBox9.Tag is 0. DataUpdate1 calls this after
        ' writing the stock row, so the total already includes the new receipt. Returns False
        ' after a message when the update reports a negative result.
        Dim Cmnd As String              ' コマンド文字列
        Dim RecG As Collection          ' レコードグループ
        Dim Hcnt As Integer             ' 品物在庫数

        '品物マスタから在庫数取得
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        ' Stays 0 when the product has no stock rows, because the GROUP BY query then returns no
        ' row at all.
        Hcnt = 0
        Cmnd = "SELECT 物品コード, IFNULL(SUM(在庫数), 0) 在庫合計 FROM 在庫マスタ WHERE 物品コード = '" & Replace(Trim(HinCode), "'", "''") & "' GROUP BY 物品コード"
        If Not (RecG Is Nothing) Then
            RecG = Nothing
        End If
        RecG = CDbCtrl.SelectDbByCmdArray(Cmnd)

        If RecG.Count <> 0 Then
            Hcnt = Integer.Parse(RecG(1).Item("在庫合計"))
        End If

        '品物マスタ書き込み
        If TextBox9.Tag = 0 Then        ' 単価を変更しない場合
            ' Tag 0 leaves the stored unit price untouched, matching DataUpdate1 passing 0 in that
            ' mode; any other tag writes UkeTan.
            Cmnd = "UPDATE 物品マスタ SET 在庫数 = " & Hcnt.ToString _
                 & ",更新日付 = '" & Format(DateTime.Now, "yyyy/MM/dd") & "'" _
                 & ",更新時刻 = '" & Format(DateTime.Now, "HH:mm:ss") & "'" _
                 & ",更新日時 = '" & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "'" _
                 & " WHERE 物品コード = '" & Replace(Trim(HinCode), "'", "''") & "'"
        Else                            ' 単価を変更する場合
            Cmnd = "UPDATE 物品マスタ SET 受入単価 = " & UkeTan.ToString _
                 & ",在庫数 = " & Hcnt.ToString _
                 & ",更新日付 = '" & Format(DateTime.Now, "yyyy/MM/dd") & "'" _
                 & ",更新時刻 = '" & Format(DateTime.Now, "HH:mm:ss") & "'" _
                 & ",更新日時 = '" & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "'" _
                 & " WHERE 物品コード = '" & Replace(Trim(HinCode), "'", "''") & "'"
        End If
        If CDbCtrl.QueryDbByCmdExecute(Cmnd) < 0 Then
            MsgBox("物品マスタ書込でエラーが発生しました。", vbCritical, "異常")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    '''   最後のロット番号チェック処理
    ''' </summary>
    '''<param name="LastNo"> ロットNo表示用 </param>
    '''<returns> true / false </returns>
    Private Function LastLotGet(ByRef LastNo As Object) As Boolean

        ' Finds the highest serial already used in lot numbers for the product in TextBox3 on the
        ' date in DateTimePicker1, searching 入荷データ, 実績データ and 在庫マスタ, and raises LastNo to it.
        ' LastNo keeps its incoming value when nothing larger is found. Always returns True.
        Dim Cmnd As String              ' コマンド文字列
        Dim RecG As Collection          ' レコードグループ
        Dim sKey As String              ' 該当キー
        Dim sLot As String              ' ロット文字列
        Dim iLen As Integer             ' ロット長さ

        'レコードセットの生成
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        sKey = Replace(Trim(TextBox3.Text), "'", "''")

        sLot = ""
        ' The prefix is the two-digit year, MonthMark of the month and the two-digit day, which is
        ' the same prefix DataUpdate1 builds before appending the serial.
        sLot = sLot & Format(DateTimePicker1.Value, "yy")
        sLot = sLot & MonthMark(Integer.Parse(Format(DateTimePicker1.Value, "MM")))
        sLot = sLot & Format(DateTimePicker1.Value, "dd")

        ' The LIKE prefix match limits MAX to lots of the same date.
        Cmnd = "SELECT 物品コード, MAX(ロット番号) 最大ロット FROM 入荷データ WHERE 物品コード = '" & Trim(sKey) & "' AND ロット番号 LIKE '" & Trim(sLot) & "%' GROUP BY 物品コード"
        If Not (RecG Is Nothing) Then
            RecG = Nothing
        End If
        RecG = CDbCtrl.SelectDbByCmdArray(Cmnd)

        If RecG.Count <> 0 Then
            iLen = chkLength(RecG(1).Item("最大ロット"))
            ' Only lot numbers whose chkLength is 10 count, and the getMidB slice at 5, 5 is
            ' parsed as the serial; a lot of any other length with the same prefix is ignored.
            If iLen = 10 Then
                If LastNo < Integer.Parse(getMidB(RecG(1).Item("最大ロット"), 5, 5)) Then
                    LastNo = Integer.Parse(getMidB(RecG(1).Item("最大ロット"), 5, 5))
                End If
            End If
        End If

        ' Repeats the search in the results table, so a serial already posted there is not reused
        ' even when the receipt table lacks it.
        Cmnd = "SELECT 物品コード, MAX(ロット番号) 最大ロット FROM 実績データ WHERE 物品コード = '" & Trim(sKey) & "' AND ロット番号 LIKE '" & Trim(sLot) & "%' GROUP BY 物品コード"
        If Not (RecG Is Nothing) Then
            RecG = Nothing
        End If
        RecG = CDbCtrl.SelectDbByCmdArray(Cmnd)

        If RecG.Count <> 0 Then
            iLen = chkLength(RecG(1).Item("最大ロット"))
            If iLen = 10 Then
                If LastNo < Integer.Parse(getMidB(RecG(1).Item("最大ロット"), 5, 5)) Then
                    LastNo = Integer.Parse(getMidB(RecG(1).Item("最大ロット"), 5, 5))
                End If
            End If
        End If

        ' Repeats it in the stock master as well; LastNo ends as the largest of the three maxima,
        ' e.g. 12, 37 and 30 leave 37.
        Cmnd = "SELECT 物品コード, MAX(ロット番号) 最大ロット FROM 在庫マスタ WHERE 物品コード = '" & Trim(sKey) & "' AND ロット番号 LIKE '" & Trim(sLot) & "%' GROUP BY 物品コード"
        If Not (RecG Is Nothing) Then
            RecG = Nothing
        End If
        RecG = CDbCtrl.SelectDbByCmdArray(Cmnd)

        If RecG.Count <> 0 Then
            iLen = chkLength(RecG(1).Item("最大ロット"))
            If iLen = 10 Then
                If LastNo < Integer.Parse(getMidB(RecG(1).Item("最大ロット"), 5, 5)) Then
                    LastNo = Integer.Parse(getMidB(RecG(1).Item("最大ロット"), 5, 5))
                End If
            End If
        End If

        Return True

    End Function

    ''' <summary>
    '''   データ更新処理（ガベージクリア部）
    ''' </summary>
    '''<returns> True / False </returns>
    Private Function DataUpdate1() As Boolean

        ' Posts the current entry in order: a receipt result row, then the stock row and product
        ' master when there is a quantity to register, then an outgoing result row for each
        ' postable grid row. Stops with False at the first failed statement, after showing a
        ' message.
        Dim Cmnd As String          ' コマンド文字列
        Dim RecG As Collection      ' レコードグループ
        Dim dIndex As Integer       ' データインデックス
        Dim cSeq As Integer         ' 実績順序
        Dim gNum As Integer         ' ガベージ連番
        Dim sToday As String        ' 実績日付
        Dim sHinCode As String      ' 品物コード
        Dim sTanaCode As String     ' 棚番コード
        Dim sLot As String          ' ロット番号
        Dim sTanto As String        ' 担当者コード
        Dim oUkeTan As Double       ' 受入単価
        Dim sSire As String         ' 仕入先コード
        Dim sTok As String          ' 出荷先コード
        Dim sBiko As String         ' 備考
        Dim iNy As Integer          ' 入庫数
        Dim oSetTan As Double       ' 設定単価
        Dim iZaiSu As Integer       ' 在庫数
        Dim oZaiKin As Double       ' 在庫金額
        Dim sLastNo As String       ' ロットNo表示用
        Dim iTorokuNy As Integer    ' 登録入庫数

        'データベースをオープンする
        If Not (CDbPost Is Nothing) Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl

        ' cSeq numbers the result rows written in this call: 1 for the receipt, then 2, 3 and so
        ' on for each posted grid row.
        cSeq = 0

        sToday = Trim(DateTimePicker1.Value)                ' 実績日付
        sTanaCode = Replace(Trim(TextBox1.Text), "'", "''") ' 棚番コード
        sHinCode = Trim(TextBox3.Text)                      ' 品物コード
        sLot = Replace(Trim(TextBox7.Text), "'", "''")      ' ロット番号
        iNy = Integer.Parse(Trim(TextBox8.Text))            ' 入庫数
        oUkeTan = Double.Parse(Trim(TextBox9.Text))         ' 受入単価
        sSire = Replace(Trim(TextBox5.Text), "'", "''")     ' 仕入先コード
        ' TextBox10 holds the receipt net of staged outgoing quantities, as ZaiSuuDisp computes
        ' it; that amount goes into stock, while iNy, the full receipt, goes into the result row.
        iTorokuNy = Integer.Parse(Trim(TextBox10.Text))     ' 登録入庫数
        sTanto = Replace(Trim(TextBox17.Text), "'", "''")   ' 担当者コード
        ' Starting at 0 gives the first automatic lot of a date serial 1 when no matching lot
        ' exists.
        sLastNo = 0

        '単品管理（自動割付）処理
        If sLot = "自動割付" And TextBox3.Tag = 1 Then
            ' Automatic lot assignment applies only when the lot field reads 自動割付 and TextBox3.Tag
            ' is 1. LastLotGet raises sLastNo to the highest serial in use for the date; if that
            ' is 37, the serial appended below is formatted as 00038.
            If LastLotGet(sLastNo) = False Then
                Return False
            End If
            sLot = ""
            sLot = sLot & Format(DateTimePicker1.Value, "yy")
            sLot = sLot & MonthMark(Integer.Parse(Format(DateTimePicker1.Value, "MM")))
            sLot = sLot & Format(DateTimePicker1.Value, "dd")
            sLot = sLot & String.Format("{0:00000}", sLastNo + 1)
        End If

        ' Stock quantity and value are read before this receipt is written, so they describe the
        ' stock that the new price is averaged against.
        iZaiSu = 0
        oZaiKin = 0

        ' 品物マスタから在庫数・在庫金額を取得
        Cmnd = "SELECT A.物品コード, IFNULL(SUM(B.在庫数), 0) 在庫合計, IFNULL(SUM(B.在庫数 * A.受入単価), 0) 在庫金額 FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B ON (A.物品コード = B.物品コード) WHERE A.物品コード = '" & Replace(Trim(sHinCode), "'", "''") & "' GROUP BY A.物品コード"
        If Not (RecG Is Nothing) Then
            RecG = Nothing
        End If
        RecG = CDbPost.SelectDbByCmdArray(Cmnd)

        ' No row means the product is not in 物品マスタ, and count and value then stay 0.
        If RecG.Count <> 0 Then
            iZaiSu = Integer.Parse(RecG(1).Item("在庫合計"))
            oZaiKin = Double.Parse(RecG(1).Item("在庫金額"))
        End If

        ' 実績データ（入荷データ）書き込み
        cSeq = cSeq + 1
        ' Receipt result row: mode 21, 入庫数 is the full receipt and 入庫回数 is 1. 処理日付 takes the
        ' picker date, while the first three columns take the clock.
        Cmnd = "INSERT INTO 実績データ (実績日付, 実績時刻, 実績日時, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号, 担当者コード, 仕入先コード, 出荷先コード, 受入単価, 払出単価, 入庫数, 出庫数, 返却数, 入庫回数, 出庫回数, 返却回数, 出庫理由, 発注番号, 出荷番号, 備考) VALUES( '" _
        & Format(DateTime.Now, "yyyy/MM/dd") & "','" _
        & Format(DateTime.Now, "HH:mm:ss") & "','" _
        & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "', " _
        & cSeq.ToString & ", " _
        & gTerminalNo.ToString & ",'" _
        & Trim(sToday) & "', 21,'" _
        & Replace(Trim(sHinCode), "'", "''") & "','" _
        & Trim(sTanaCode) & "','" _
        & Trim(sLot) & "','" _
        & Trim(sTanto) & "','" _
        & Trim(sSire) & "','', " _
        & oUkeTan.ToString & ", 0, " _
            & iNy.ToString & ", 0, 0, 1, 0, 0,'','','','' )"

        If CDbPost.QueryDbByCmdExecute(Cmnd) < 0 Then
            MsgBox("実績データ書込でエラーが発生しました。", vbCritical, "異常")
            Return False
        End If

        ' 在庫マスタ書き込み
        If iTorokuNy > 0 Then
            ' Stock rows are keyed by product, shelf and lot. An existing row gets iTorokuNy added
            ' and its supplier, unit price and 入庫日付 overwritten; otherwise a new row starts at
            ' iTorokuNy. When the quantity to register is 0 or less, no stock row, price or
            ' product master is touched.
            Cmnd = "SELECT 物品コード, 棚番コード, ロット番号, 在庫数, 受入単価 FROM 在庫マスタ WHERE 物品コード = '" & Replace(Trim(sHinCode), "'", "''") & "' AND 棚番コード = '" & Trim(sTanaCode) & "' AND ロット番号 = '" & Trim(sLot) & "'"
            If Not (RecG Is Nothing) Then
                RecG = Nothing
            End If
            RecG = CDbPost.SelectDbByCmdArray(Cmnd)

            If RecG.Count = 0 Then
                Cmnd = "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 仕入先コード, 受入単価, 在庫数, 登録日付, 入庫日付, 出庫日付, 返却日付) VALUES( '" _
                & Replace(Trim(sHinCode), "'", "''") & "','" _
                & Trim(sTanaCode) & "','" _
                & Trim(sLot) & "','" _
                & Trim(sSire) & "', " _
                & oUkeTan.ToString & ", " _
                & iTorokuNy.ToString & ",'" _
                & Format(DateTime.Now, "yyyy/MM/dd") & "','" _
                & Trim(sToday) & "','','' )"
                If CDbPost.QueryDbByCmdExecute(Cmnd) < 0 Then
                    MsgBox("在庫マスタ書込でエラーが発生しました。", vbCritical, "異常")
                    Return False
                End If
            Else
                ' Example: an existing 在庫数 of 8 plus 12 registered stores 20.
                Dim iNewZai As Integer = iTorokuNy + Integer.Parse(RecG(1).Item("在庫数"))

                Cmnd = "UPDATE 在庫マスタ SET 仕入先コード = '" & Trim(sSire) & "'" _
                     & ",受入単価 = " & oUkeTan.ToString _
                     & ",在庫数 = " & iNewZai.ToString _
                     & ",入庫日付 = '" & Trim(sToday) & "' WHERE 物品コード = '" & Replace(Trim(sHinCode), "'", "''") & "'" _
                     & " AND 棚番コード = '" & Trim(sTanaCode) & "'" _
                     & " AND ロット番号 = '" & Trim(sLot) & "'"
                If CDbPost.QueryDbByCmdExecute(Cmnd) < 0 Then
                    MsgBox("在庫マスタ登録でエラーが発生しました。", vbCritical, "異常")
                    Return False
                End If
            End If

            '受入単価更新処理
            Select Case TextBox9.Tag
                ' TextBox9.Tag selects the price rule. 0 keeps the master price (HinUpdate ignores
                ' oSetTan), 1 takes the new price, and 2 takes the weighted average of the
                ' existing stock value and this receipt.
                Case 0
                    oSetTan = 0
                Case 1
                    oSetTan = oUkeTan
                Case 2
                    ' A combined quantity below 1 gives no usable divisor, so the new price is
                    ' used instead.
                    If iZaiSu + iTorokuNy < 1 Then
                        oSetTan = oUkeTan
                    Else
                        oZaiKin = oZaiKin + (iTorokuNy * oUkeTan)
                        ' Example: 10 in stock worth 1000 plus 5 at 130 gives (1000 + 650) / 15 =
                        ' 110.
                        oSetTan = oZaiKin / (iZaiSu + iTorokuNy)
                    End If
            End Select

            '品物マスタの更新
            If HinUpdate(sHinCode, oSetTan) = False Then
                Return False
            End If
        End If

        ' 移動元ガベージ更新
        For dIndex = 0 To DataGridView1.RowCount - 1
            ' Moving the current cell makes CurrentRow point at row dIndex, which the reads below
            ' rely on.
            DataGridView1.CurrentCell = DataGridView1.Rows(dIndex).Cells(1)
            ' A row is posted when its column 7 is empty or its first four characters (getMidB 0,
            ' 4) read 警告. Rows with any other status are skipped and stay staged.
            If DataGridView1.CurrentRow.Cells(7).Value = "" Or getMidB(DataGridView1.CurrentRow.Cells(7).Value, 0, 4) = "警告" Then
                ' 連番 of the staged row, used to delete it once it has been posted.
                gNum = DataGridView1.CurrentRow.Cells(0).Value
                sToday = DataGridView1.CurrentRow.Cells(1).Value
                iNy = DataGridView1.CurrentRow.Cells(4).Value           ' 移動数
                oUkeTan = DataGridView1.CurrentRow.Cells(5).Value
                sTok = DataGridView1.CurrentRow.Cells(2).Value           ' 出荷先コード
                sBiko = DataGridView1.CurrentRow.Cells(6).Value

                ' Outgoing result row: mode 22 with the receipt's product, shelf and lot. The
                ' row's quantity becomes 出庫数 with 出庫回数 1, its price becomes 払出単価, column 2 gives
                ' the destination and column 6 is stored as 出庫理由. Column 1 becomes 処理日付.
                cSeq = cSeq + 1
                Cmnd = "INSERT INTO 実績データ (実績日付, 実績時刻, 実績日時, 実績順序, 端末番号, 処理日付, 処理モード, 物品コード, 棚番コード, ロット番号, 担当者コード, 仕入先コード, 出荷先コード, 受入単価, 払出単価, 入庫数, 出庫数, 返却数, 入庫回数, 出庫回数, 返却回数, 出庫理由, 発注番号, 出荷番号, 備考) VALUES( '" _
                & Format(DateTime.Now, "yyyy/MM/dd") & "','" _
                & Format(DateTime.Now, "HH:mm:ss") & "','" _
                & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "', " _
                & cSeq.ToString & ", " _
                & gTerminalNo.ToString & ",'" _
                & Replace(Trim(sToday), "'", "''") & "', 22,'" _
                & Replace(Trim(sHinCode), "'", "''") & "','" _
                & Trim(sTanaCode) & "','" _
                & Trim(sLot) & "','" _
                & Trim(sTanto) & "','','" _
                & Replace(Trim(sTok), "'", "''") & "', 0, " _
                    & oUkeTan.ToString & ", 0, " _
                    & iNy.ToString & ", 0, 0, 1, 0,'" _
                    & Replace(Trim(sBiko), "'", "''") & "','','','' )"

                If CDbPost.QueryDbByCmdExecute(Cmnd) < 0 Then
                    MsgBox("実績データ書込でエラーが発生しました。", vbCritical, "異常")
                    Return False
                End If

                ' Deleting the staged row stops ZaiSuuDisp and later postings from counting this
                ' quantity again. No stock row is reduced for these moves, because the stock was
                ' written from TextBox10, which was already net of the staged outgoing quantities.
                Cmnd = "DELETE FROM Temp入出登録 WHERE 端末番号 = " & gTerminalNo.ToString _
                     & " AND 連番 = " & gNum.ToString
                If CDbCtrl.QueryDbByCmdExecute(Cmnd) < 0 Then
                    MsgBox("入力用テーブル削除でエラーが発生しました。", vbCritical, "異常")
                    Return False
                End If
            End If
        Next

        ' Reached only after every postable grid row has been written and its staged row deleted.
        Return True

    End Function
End Class
