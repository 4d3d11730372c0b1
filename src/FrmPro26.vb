' Builds a per-terminal stock turnover list for a range of product codes and a date range, shows
' it in a grid and exports it to Excel or CSV. A search first clears this terminal's rows in
' Temp回転率リスト. For each product from 物品マスタ it gets opening and closing stock from ZaiDateSuu and
' period outbound and inbound totals from DayOutSuu and DayInnSuu, then inserts one row. GridDisp
' reads those rows back into GridDT, and the export button works only from GridDT, so a completed
' search must come first. Each method that queries the database first replaces the shared CDbCtrl
' field with a new ClassDbCtrl, and the INI value EXP-FILE-TYPE for PRO26 picks the export format,
' 0 meaning Excel and any other number CSV.
Imports System.IO
Public Class FrmPro26
    '-------------------------------------------------------------------------------
    '　機能：フォームロード処理
    '　引数：
    '  戻値：
    '-------------------------------------------------------------------------------
    Dim CDbCtrl As ClassDbCtrl = Nothing    'Dbコントロールクラス呼出し
    ''' <summary>
    ''' Set only by GridDisp, so it stays Nothing until a search reaches GridDisp; BtnFnc08 relies
    ''' on that to tell that no search has run.
    ''' </summary>
    Dim GridDT As DataTable                 'GRIDデーター格納

    Private Sub FrmPro26_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        ' Later methods replace this instance before each use.
        CDbCtrl = New ClassDbCtrl()
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：フォーム表示後イベント
    '-------------------------------------------------------------------------------
    Private Sub FrmPro26_Shown(sender As Object, e As EventArgs) _
        Handles Me.Shown
        TextBox1.Text = ""
        TextBox2.Text = ""
        ' The default range runs from one month before today to today; ZaiDateChk and the search
        ' read these pickers directly.
        DateTimePicker1.Value = Today.AddMonths(-1)
        DateTimePicker2.Value = Today

        TextBox1.Focus()

        DataGridView1.RowHeadersVisible = False
        'サイズ変更できなくする
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Dim sFileType As String
        ' A non-numeric value makes Integer.Parse throw here. The label is set only once, while
        ' BtnFnc08 rereads the INI on each click.
        sFileType = getIniFileString(strAppRunPathName & "\" & "Zaiko10.Ini", "EXP-FILE-TYPE", "PRO26")
        If Integer.Parse(sFileType) = 0 Then
            BtnFnc08.Text = "Excel出力"
        Else
            BtnFnc08.Text = "Csv出力"
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：画面ボタンクリック処理
    '-------------------------------------------------------------------------------
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        Dim sQuery As String                'Dbコマンド
        Dim nRtn As Integer
        Dim Wno As Integer = 1
        ' This is a string comparison of the pickers' displayed text, not of their Date values.
        If DateTimePicker1.Text > DateTimePicker2.Text Then
            MsgBox("実績範囲の指定に誤りがあります。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        '在庫確定チェック
        If ZaiDateChk() = True Then
            MsgBox("指定された実績範囲のデータは検索できません。" & vbCrLf & vbCrLf & _
                "※対象が在庫確定日より以前の為", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()
        If MsgBox("検索します。" & vbCrLf & vbCrLf & "よろしいですか？", _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> vbYes Then
            Exit Sub
        Else
            ' Rows are keyed by terminal number, so only this terminal's list is cleared. A
            ' negative return from QueryDbByCmdExecute is treated as failure here and for the
            ' inserts below.
            sQuery = "DELETE FROM Temp回転率リスト WHERE 端末番号 = " & gTerminalNo
            nRtn = CDbCtrl.QueryDbByCmdExecute(sQuery)
            If nRtn < 0 Then
                MsgBox("削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If

            Dim strHinBCd As String
            Dim nDataCount As Integer
            Dim nRot As Double
            Dim nZaiSu1 As Integer
            Dim nZaiSu2 As Integer
            Dim nOutSuu As Integer
            Dim nZaiSu3 As Integer
            Dim mCols As Collection = Nothing
            sQuery = "SELECT * FROM 物品マスタ "
            '抽出条件の設定
            If Trim(Me.TextBox1.Text) <> "" Then
                sQuery = sQuery & "WHERE 物品コード >= '" & Replace(Me.TextBox1.Text, "'", "''") & "' "
            End If
            If Trim(Me.TextBox2.Text) <> "" Then
                If Trim(Me.TextBox1.Text) = "" Then
                    sQuery = sQuery & "WHERE 物品コード <= '" & Replace(Me.TextBox2.Text, "'", "''") & "' "
                Else
                    sQuery = sQuery & "AND 物品コード <= '" & Replace(Me.TextBox2.Text, "'", "''") & "' "
                End If
            End If
            If mCols IsNot Nothing Then mCols = Nothing
            sQuery = sQuery & " ORDER By 物品コード"
            '-----------------------------------------------------------------------
            'テーブルの読込み
            '-----------------------------------------------------------------------
            mCols = CDbCtrl.SelectDbByCmdArray(sQuery)
            ' mCols is a 1-based Collection of rows; with no matching products the loop does not
            ' run and GridDisp shows an empty grid.
            For nDataCount = 1 To mCols.Count()
                Console.WriteLine(CStr(mCols(nDataCount).Item("物品コード")))
                strHinBCd = mCols(nDataCount).Item("物品コード")
                ' Opening stock: movements dated before the start date are counted, so the start
                ' day's own movements fall inside the period.
                nZaiSu1 = ZaiDateSuu(strHinBCd, DateTimePicker1.Text)
                ' ZaiDateSuu only counts movements dated strictly before the date it is
                ' given. Passing the day after the period end makes the closing stock include that
                ' last day's movements.
                nZaiSu2 = ZaiDateSuu(strHinBCd, Format(DateTimePicker2.Value.AddDays(1), "yyyy/MM/dd"))
                nOutSuu = DayOutSuu(strHinBCd, DateTimePicker1.Text, DateTimePicker2.Text)
                ' Guards the division: no outbound, or an opening plus closing sum of 0, gives a
                ' rate of 0. Example: outbound 60, opening 40 and closing 80 give an average of 60
                ' and a rate of 60 / 60 = 1.0. Because / yields a Double, a sum of 41 + 80 gives
                ' an average of 60.5.
                If nOutSuu = 0 Or nZaiSu1 + nZaiSu2 = 0 Then
                    nRot = 0
                Else
                    nRot = nOutSuu / ((nZaiSu1 + nZaiSu2) / 2)
                End If
                ' The in-period inbound total is stored in the 終了日在庫数 column, and GridDisp reads
                ' that column back as 期間内入庫数.
                nZaiSu3 = DayInnSuu(strHinBCd, DateTimePicker1.Text, DateTimePicker2.Text)
                ' Values in order: terminal, sequence Wno, code, rate, outbound, average of
                ' opening and closing, opening stock, inbound total.
                sQuery = "INSERT INTO Temp回転率リスト " & _
                    "(端末番号, 連番, 物品コード, 回転率, 出庫数, " & _
                    "平均在庫数, 開始日在庫数, 終了日在庫数) VALUES(  " & _
                    gTerminalNo & " , " & _
                    Wno.ToString() & " ,'" & _
                    Replace(strHinBCd, "'", "''") & "', " & _
                    nRot & ", " & _
                    nOutSuu & ", " & _
                    ((nZaiSu1 + nZaiSu2) / 2) & ", " & _
                    nZaiSu1 & ", " & _
                    nZaiSu3 & ")"
                Console.WriteLine(sQuery)
                '-----------------------------------------------------------
                'テーブルの書込み
                '-----------------------------------------------------------
                nRtn = CDbCtrl.QueryDbByCmdExecute(sQuery)
                ' On failure the loop stops before GridDisp is called. The rows already inserted
                ' remain, and the grid keeps its previous contents.
                If nRtn < 0 Then
                    MsgBox("取込みでエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Exit Sub
                End If

                ' Wno starts at 1 for each search and rises by one per product, so ORDER BY 連番 in
                ' GridDisp reproduces this loop's product-code order.
                Wno = Wno + 1
            Next
            GridDisp()
        End If

    End Sub

    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        ' Checking for Nothing separates "no search yet" from a search that returned zero rows,
        ' which is handled next.
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        Else
            If GridDT.Rows.Count = 0 Then
                Dim sFileType As String
                sFileType = getIniFileString(strAppRunPathName & "\" & "Zaiko10.Ini", "EXP-FILE-TYPE", "PRO26")
                If Integer.Parse(sFileType) = 0 Then
                    MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
                Else
                    MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
                End If
                Exit Sub
            End If
        End If

        Dim Rtn As Integer

        Dim sSFileType As String
        sSFileType = getIniFileString(strAppRunPathName & "\" & "Zaiko10.Ini", "EXP-FILE-TYPE", "PRO26")
        ' The INI is read again here, so the format follows the file at click time rather than the
        ' button label set in FrmPro26_Shown.
        If Integer.Parse(sSFileType) = 0 Then
            Dim SaveFileDialog1 As New SaveFileDialog()
            SaveFileDialog1.Title = "Excel出力"
            SaveFileDialog1.FileName = "回転率一覧表"
            SaveFileDialog1.DefaultExt = "Xlsx"
            SaveFileDialog1.Filter =
                "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"
            SaveFileDialog1.InitialDirectory = strDisktopPathName
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' A file is written only on OK; the dialog is disposed either way.
                MdlCommon.XlsFileMake(GridDT, SaveFileDialog1.FileName, 0)
            End If
            SaveFileDialog1.Dispose()
        Else
            Dim SaveFileDialog1 As New SaveFileDialog()
            SaveFileDialog1.Title = "CsvFile出力"
            SaveFileDialog1.FileName = "回転率一覧表"
            SaveFileDialog1.DefaultExt = "Csv"
            SaveFileDialog1.Filter =
                "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
            SaveFileDialog1.InitialDirectory = strDisktopPathName
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                MdlCommon.CsvFileMake(GridDT, SaveFileDialog1.FileName, 0)
            End If
            SaveFileDialog1.Dispose()
        End If

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：終了処理
    '   引数：
    '   戻値：
    '-------------------------------------------------------------------------------
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        Me.Close()              '終了する
    End Sub

    ''' <summary>
    ''' Returns stock for HinCode as of the start of ZaiDate. The base is the first mode-99 row
    ''' returned for the product (its 入庫数 and 実績日付), or 0 from the fixed fallback date when there is
    ''' none. Movements dated strictly after the base date and strictly before ZaiDate are then
    ''' added. Example: base 100, other movements in 30, out 20, returned 5, and mode 41/42 in 2 and
    ''' out 4 give 100 + 30 - 20 + 5 + 2 - 4 = 113.
    ''' </summary>
    Private Function ZaiDateSuu(ByVal HinCode As String, ByVal ZaiDate As String) As Integer
        Dim sQuery As String                'Dbコマンド
        ' Both branches below set it before it is read, so each call works from its own base date.
        Static SaveZaiDate As String        '実績日付
        Dim mCols As Collection = Nothing
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()
        Dim ZaiSuu As Integer = 0
        sQuery = "SELECT 物品コード, 入庫数, 実績日付 FROM 実績データ WHERE 処理モード = 99 " & _
                                                    "AND 物品コード = '" & Replace(HinCode, "'", "''") & "'"
        If mCols IsNot Nothing Then mCols = Nothing
        mCols = CDbCtrl.SelectDbByCmdArray(sQuery)
        '----------------------------------------------------------
        If mCols.Count() <> 0 Then
            ' Returns -1 when the base date is later than ZaiDate; BtnFnc03 uses the result as is.
            If mCols(1).Item("実績日付") > ZaiDate Then
                Return -1
            End If
            SaveZaiDate = mCols(1).Item("実績日付")         '実績日付
            ZaiSuu = mCols(1).Item("入庫数")                '在庫数
        Else
            SaveZaiDate = "2000/01/01"
        End If
        ' When ZaiDate equals the base date, no movement can fall strictly between them, so the
        ' base is returned without further queries.
        If SaveZaiDate = ZaiDate Then
            Return ZaiSuu
        End If
        '＊実績データから生成する
        '今回データ以前のデータを積み上げる
        '-----------------------------------------------------------------------
        '１　入庫数集計 ＝ 棚卸 ＋ 入庫 ＋ 返品　　-----------------------------------
        '    ※返品＝41　調整＝42
        '-----------------------------------------------------------------------
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()
        ' Modes 31, 32, 41, 42 and 99 are left out here. The second query sums 41 and 42, and
        ' neither query counts 31 or 32. Both date bounds are exclusive, so movements on the base
        ' date itself are not added.
        sQuery = "SELECT 物品コード, SUM(入庫数) 入庫数, SUM(出庫数) 出庫数, SUM(返却数) 返却数 FROM 実績データ " & _
                "WHERE 物品コード = '" & Replace(HinCode, "'", "''") & "' " & _
                "AND 処理日付 >  '" & SaveZaiDate & "' " & _
                "AND 処理日付 <  '" & ZaiDate & "' " & _
                "AND 処理モード <> 31 " & _
                "AND 処理モード <> 32 " & _
                "AND 処理モード <> 41 " & _
                "AND 処理モード <> 42 " & _
                "AND 処理モード <> 99 " & _
                "GROUP BY 物品コード ORDER BY 物品コード"
        If mCols IsNot Nothing Then mCols = Nothing
        mCols = CDbCtrl.SelectDbByCmdArray(sQuery)
        ' A product with no movements in the window gets no group row, and ZaiSuu keeps its base
        ' value.
        If mCols.Count() <> 0 Then
            ZaiSuu = ZaiSuu + mCols(1).Item("入庫数")       '在庫数
            ZaiSuu = ZaiSuu - mCols(1).Item("出庫数")       '在庫数
            ZaiSuu = ZaiSuu + mCols(1).Item("返却数")       '在庫数
        End If
        '-----------------------------------------------------------------------
        '２　調整集計　＝　調整　（＋調整 ー調整）----------------------------------
        '-----------------------------------------------------------------------
        sQuery = "SELECT 物品コード, SUM(入庫数) 入庫数, SUM(出庫数) 出庫数 FROM 実績データ " & _
                    "WHERE 物品コード = '" & Replace(HinCode, "'", "''") & "' " & _
                    "AND 処理日付 >  '" & SaveZaiDate & "' " & _
                    "AND 処理日付 <  '" & ZaiDate & "' " & _
                    "AND (処理モード = 41 OR 処理モード = 42) " & _
                    "GROUP BY 物品コード ORDER BY 物品コード"
        If mCols IsNot Nothing Then mCols = Nothing
        mCols = CDbCtrl.SelectDbByCmdArray(sQuery)
        If mCols.Count() <> 0 Then
            ZaiSuu = ZaiSuu + mCols(1).Item("入庫数")       '在庫数
            ZaiSuu = ZaiSuu - mCols(1).Item("出庫数")       '在庫数
        End If
        Return ZaiSuu
    End Function

    ''' <summary>
    ''' Sums 入庫数 for modes 1, 21 and 41 with 処理日付 in the inclusive range from sStrDay to sFinDay,
    ''' compared as string literals.
    ''' </summary>
    Private Function DayInnSuu(ByVal sBcd As String,
                                ByVal sStrDay As String,
                                ByVal sFinDay As String) As Integer
        Dim sQuery As String
        Dim mCols As Collection = Nothing

        CDbCtrl = New ClassDbCtrl()

        sQuery = "SELECT SUM(入庫数) 入庫計 FROM 実績データ " &
                    " WHERE 物品コード = '" & Replace(sBcd, "'", "''") & "' " &
                    "AND 処理日付 >= '" & sStrDay & "' " &
                    "AND 処理日付 <= '" & sFinDay & "' " &
                    "AND (処理モード = 1 " &
                    "OR 処理モード = 21 " &
                    "OR 処理モード = 41)"
        Console.WriteLine(sQuery)
        mCols = CDbCtrl.SelectDbByCmdArray(sQuery)
        ' With no matching rows, SQL SUM gives NULL; an item whose string form is empty is
        ' returned as 0.
        If CStr(mCols(1).Item("入庫計")) = "" Then
            Return 0
        Else
            Return mCols(1).Item("入庫計")
        End If
    End Function
    ''' <summary>
    ''' Same as DayInnSuu but sums 出庫数 for modes 2, 22 and 42; BtnFnc03 uses the result as the
    ''' numerator of the turnover rate.
    ''' </summary>
    Private Function DayOutSuu(ByVal sBcd As String,
                                ByVal sStrDay As String,
                                ByVal sFinDay As String) As Integer
        Dim sQuery As String
        Dim mCols As Collection = Nothing

        CDbCtrl = New ClassDbCtrl()

        sQuery = "SELECT SUM(出庫数) 出庫計 FROM 実績データ " & _
                    " WHERE 物品コード = '" & Replace(sBcd, "'", "''") & "' " & _
                    "AND 処理日付 >= '" & sStrDay & "' " & _
                    "AND 処理日付 <= '" & sFinDay & "' " & _
                    "AND (処理モード = 2 " & _
                    "OR 処理モード = 22 " & _
                    "OR 処理モード = 42)"
        Console.WriteLine(sQuery)
        mCols = CDbCtrl.SelectDbByCmdArray(sQuery)
        If CStr(mCols(1).Item("出庫計")) = "" Then
            Return 0
        Else
            Return mCols(1).Item("出庫計")
        End If
    End Function
    '-------------------------------------------------------------------------------
    '　機能：GRIDデーター表示処理
    '　引数：
    '　戻値：
    '-------------------------------------------------------------------------------
    Private Sub GridDisp()

        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()

        '-----------------------------------------------------------------------
        'テーブルの読込み
        '-----------------------------------------------------------------------
        Dim sQuery As String                'Dbコマンド

        ' Closing stock is twice the average less the opening, returns included: 2 * 31 - 10 = 52. The LEFT JOIN keeps
        ' rows whose product is no longer in the master, with an empty name and unit.
        sQuery = "SELECT A.物品コード, B.物品名, A.回転率, " & _
                    "A.開始日在庫数 期首在庫数, " & _
                    "A.終了日在庫数 期間内入庫数, " & _
                    "A.出庫数 期間内出庫数, " & _
                    "A.平均在庫数 * 2 - A.開始日在庫数 期末在庫数, " & _
                    "A.平均在庫数, B.単位 " & _
                    "FROM Temp回転率リスト A " & _
                    " LEFT JOIN 物品マスタ B ON A.物品コード = B.物品コード " & _
                    "WHERE A.端末番号 = " & gTerminalNo & " " & _
                    "ORDER BY A.連番"
        ' If this returns Nothing, the grid keeps its old source and GridDT stays Nothing, so
        ' export then reports that no search has run.
        GridDT = CDbCtrl.SelectDbByCmdTable(sQuery)

        If GridDT IsNot Nothing Then
            DataGridView1.DataSource = GridDT
            DataGridView1.Columns(0).HeaderText = "物品CD" & "　"

            ' Columns 2 to 7 hold the rate through the average stock and are right-aligned as
            ' numbers; code, name and unit are left as they are.
            DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Dim idx As Integer
            For idx = 0 To DataGridView1.ColumnCount - 1
                DataGridView1.Columns(idx).HeaderCell.Style.Alignment =
            DataGridViewContentAlignment.MiddleCenter
            Next

            ' The columns are auto-sized once to the displayed cells, and each width is saved in
            ' the column's Tag. Auto-sizing is then turned off and the saved widths reapplied,
            ' because columns left in an auto-size mode cannot be resized by the user.
            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

            For idx = 0 To DataGridView1.ColumnCount - 1
                DataGridView1.Columns(idx).Tag = DataGridView1.Columns(idx).Width
            Next
            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

            For idx = 0 To DataGridView1.ColumnCount - 1
                DataGridView1.Columns(idx).Width = DataGridView1.Columns(idx).Tag
            Next
            ' ユーザによる幅調整を許可
            DataGridView1.AllowUserToResizeColumns = True
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：各行毎の処理
    '-------------------------------------------------------------------------------
    Private Sub DataGridView1_CellPainting(sender As Object,
                e As DataGridViewCellPaintingEventArgs) _
        Handles DataGridView1.CellPainting
        ' Paints a 1-based number in the row header, so row index 0 shows 1. The cell is painted
        ' normally first, and the text goes into the bounds shrunk by 2 pixels on each side.
        ' Handled stops the default painting from drawing over it.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim indexRect As Rectangle = e.CellBounds
            indexRect.Inflate(-2, -2)
            TextRenderer.DrawText(e.Graphics,
                (e.RowIndex + 1).ToString(),
                e.CellStyle.Font,
                indexRect,
                e.CellStyle.ForeColor,
                TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the next 連番 for this terminal: the current maximum plus 1, so 7 gives 8. It returns
    ''' 1 when there is no row or the maximum is empty, and -1 after a message when the query result
    ''' is Nothing.
    ''' </summary>
    Private Function GetMaxLno() As Integer
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()
        Dim sQuery As String
        Dim mCols As Collection = Nothing
        sQuery = "SELECT MAX(連番) 最大連番 FROM Temp回転率リスト " & _
                    "WHERE 端末番号 = " & gTerminalNo
        If mCols IsNot Nothing Then mCols = Nothing
        mCols = CDbCtrl.SelectDbByCmdArray(sQuery)
        '----------------------------------------------------------
        If mCols Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            GetMaxLno = -1
            Exit Function
        End If

        If mCols.Count() = 0 Then
            GetMaxLno = 1
            Exit Function
        Else
            If mCols(1).Item("最大連番") Is "" Then
                GetMaxLno = 1
            Else
                GetMaxLno = CInt(mCols(1).Item("最大連番")) + 1
            End If

        End If
    End Function

    '-----------------------------------------------------------------------
    'エンターキーにてフォーカスを移図
    '-----------------------------------------------------------------------
    Private Sub FrmPro26_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles Me.KeyDown
        Dim nForward As Boolean = True
        ' Only Shift on its own reverses direction; Shift combined with another modifier still
        ' moves forward.
        If e.Modifiers = Keys.Shift Then
            nForward = False
        End If
        Select Case e.KeyCode
            Case Keys.Enter
                '-----------------------------------------------
                '次のコントロールにフォーカス
                '-----------------------------------------------
                Me.SelectNextControl(Me.ActiveControl, nForward, True, True, True)
        End Select
        ' Runs on every key press, not only Enter.
        DataGridView1.Refresh()
    End Sub

    '-----------------------------------------------------------------------
    'コード検索
    '-----------------------------------------------------------------------
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' FrmWin31 is shown modally, and an empty HinCode after it closes means no code was
        ' picked; focus then goes back to TextBox1.
        Dim SubForm As New FrmWin31
        SubForm.ShowDialog()
        If SubForm.HinCode <> "" Then
            TextBox1.Text = SubForm.HinCode
            TextBox2.Focus()
        Else
            TextBox1.Focus()
        End If
        SubForm.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim SubForm As New FrmWin31
        SubForm.ShowDialog()
        ' Fills the upper bound; unlike Button1, focus is left alone when no code is picked.
        If SubForm.HinCode <> "" Then
            TextBox2.Text = SubForm.HinCode
            TextBox2.Focus()
        End If
        SubForm.Dispose()
    End Sub
    ''' <summary>
    ''' Grouping by 実績日付 gives one row per distinct mode-99 date in ascending order, so mCols(1)
    ''' holds the earliest such date. The function returns True when that date is later than
    ''' DateTimePicker1.Value, and False when it is not or when there are no mode-99 rows.
    ''' </summary>
    Private Function ZaiDateChk() As Boolean
        Dim sQuery As String

        Dim mCols As Collection = Nothing

        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl()
        '----------------------------------------------------------
        'テーブルの読込み
        '----------------------------------------------------------
        sQuery = "SELECT MAX(実績日付) 実績日付 " & _
                "FROM 実績データ " & _
                "WHERE 処理モード = 99 " & _
                "GROUP BY 実績日付 ORDER BY 実績日付"
        If mCols IsNot Nothing Then mCols = Nothing
        mCols = CDbCtrl.SelectDbByCmdArray(sQuery)
        '----------------------------------------------------------
        If mCols.Count() <> 0 Then
            If mCols(1).Item("実績日付") > DateTimePicker1.Value Then
                Return True
            End If
        End If
        Return False
    End Function

End Class
