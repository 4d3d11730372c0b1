' Builds, clears and displays per-terminal staging tables for seven kinds of master data, and
' keeps the product master's stock count and size limit in check. Each staging table name is a
' fixed prefix plus the terminal number padded to three digits, so each terminal works on its own
' copies. TableDelete drops the set and TableCreate rebuilds it; DataRead queries the set chosen
' in ComboBox1 into GridDT and formats DataGridView1 by column position. HinUpdate recomputes one
' product's 在庫数 from 在庫マスタ, and HinCount reports whether 物品マスタ still holds fewer than 30 codes.
' DataRead, HinUpdate and HinCount each replace the shared CDbCtrl with a new ClassDbCtrl, but
' TableCreate and TableDelete use whatever instance is already there, so CDbCtrl must be set
' before they run.
Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------------------------------------
    'テーブル作成処理
    '------------------------------------------------------------------------------------------------------------------------
    Private Sub TableCreate()

        'SQL定義
        Dim SQL As String
        ' Table is reused for each name in turn. The D3 format pads the terminal number to at
        ' least three digits: terminal 7 gives Temp物品007, while 1234 stays four digits.
        Dim Table As String

        'Temp物品テーブル定義
        Table = "Temp物品" + String.Format("{0:D3}", gTerminalNo)
        ' 連番 is the only required column and the primary key. Every other column accepts NULL, and
        ' Excel取込 holds up to 100 characters that DataRead shows under the 取込結果 header.
        SQL = "CREATE TABLE " + Table + " (" _
            + " 連番                NUMERIC(6)    NOT NULL," _
            + "   物品コード          VARCHAR(20)   NULL," _
            + "   物品名              VARCHAR(30)   NULL," _
            + "   型式                VARCHAR(30)   NULL," _
            + "   形状寸法            VARCHAR(30)   NULL," _
            + "   メーカー            VARCHAR(30)   NULL," _
            + "   入数                NUMERIC(6)    NULL," _
            + "   単位                VARCHAR(6)    NULL," _
            + "   受入単価            NUMERIC(10,2) NULL," _
            + "   払出単価            NUMERIC(10,2) NULL," _
            + "   最低在庫数          NUMERIC(6)    NULL," _
            + "   在庫数              NUMERIC(6)    NULL," _
            + "   棚番コード          VARCHAR(8)    NULL," _
            + "   仕入先コード        VARCHAR(8)    NULL," _
            + "   管理区分            NUMERIC(1)    NULL," _
            + "   その他1             VARCHAR(30)   NULL," _
            + "   その他2             VARCHAR(30)   NULL," _
            + "   その他3             VARCHAR(30)   NULL," _
            + "   Excel取込           VARCHAR(100)  NULL," _
            + "   PRIMARY KEY(連番) )"
        ' The return value is ignored here. A database rejects CREATE TABLE for a name that
        ' already exists, which is why TableDelete drops these tables first.
        CDbCtrl.QueryDbByCmdExecute(SQL)

        'Temp在庫テーブル定義
        Table = "Temp在庫" + String.Format("{0:D3}", gTerminalNo)
        ' The column order here differs from DataRead's SELECT, which lists 棚番コード before 物品コード.
        ' The grid indexes follow the SELECT order, not this table order.
        SQL = "CREATE TABLE " + Table + " (" _
            + " 連番                NUMERIC(6)    NOT NULL," _
            + "   物品コード          VARCHAR(20)   NULL," _
            + "   棚番コード          VARCHAR(8)    NULL," _
            + "   ロット番号          VARCHAR(10)   NULL," _
            + "   仕入先コード        VARCHAR(8)    NULL," _
            + "   受入単価            NUMERIC(10,2) NULL," _
            + "   在庫数              NUMERIC(6)    NULL," _
            + "   Excel取込           VARCHAR(100)  NULL," _
            + "   PRIMARY KEY(連番) )"
        CDbCtrl.QueryDbByCmdExecute(SQL)

        'Temp棚番テーブル定義
        Table = "Temp棚番" + String.Format("{0:D3}", gTerminalNo)
        SQL = "CREATE TABLE " + Table + " (" _
            + " 連番                NUMERIC(6)    NOT NULL," _
            + "   棚番コード          VARCHAR(8)    NULL," _
            + "   棚番名              VARCHAR(20)   NULL," _
            + "   Excel取込           VARCHAR(100)  NULL," _
            + "   PRIMARY KEY(連番) )"
        CDbCtrl.QueryDbByCmdExecute(SQL)

        'Temp担当者テーブル定義
        Table = "Temp担当者" + String.Format("{0:D3}", gTerminalNo)
        ' The nine single-digit 有効 flags are labelled 入荷 through 設定, in order, when DataRead shows
        ' this table.
        SQL = "CREATE TABLE " + Table + " (" _
           + " 連番                NUMERIC(6)    NOT NULL," _
           + "   担当者コード        VARCHAR(5)    NULL," _
           + "   部署                VARCHAR(40)   NULL," _
           + "   担当者名            VARCHAR(20)   NULL," _
           + "   担当者パスワード    VARCHAR(10)   NULL," _
           + "   有効1               NUMERIC(1)    NULL," _
           + "   有効2               NUMERIC(1)    NULL," _
           + "   有効3               NUMERIC(1)    NULL," _
           + "   有効4               NUMERIC(1)    NULL," _
           + "   有効5               NUMERIC(1)    NULL," _
           + "   有効6               NUMERIC(1)    NULL," _
           + "   有効7               NUMERIC(1)    NULL," _
           + "   有効8               NUMERIC(1)    NULL," _
           + "   有効9               NUMERIC(1)    NULL," _
           + "   Excel取込           VARCHAR(100)  NULL," _
           + "   PRIMARY KEY(連番) )"
        CDbCtrl.QueryDbByCmdExecute(SQL)

        'Temp仕入先テーブル定義
        Table = "Temp仕入先" + String.Format("{0:D3}", gTerminalNo)
        ' Temp仕入先 and Temp出荷先 have the same twelve-column layout apart from their code and name
        ' columns. This lets DataRead format both grids with the same indexes, 1 and 11.
        SQL = "CREATE TABLE " + Table + " (" _
            + " 連番                NUMERIC(6)    NOT NULL," _
            + "   仕入先コード        VARCHAR(8)    NULL," _
            + "   仕入先名            VARCHAR(40)   NULL," _
            + "   部署                VARCHAR(40)   NULL," _
            + "   担当者              VARCHAR(20)   NULL," _
            + "   郵便番号            VARCHAR(8)    NULL," _
            + "   住所1               VARCHAR(40)   NULL," _
            + "   住所2               VARCHAR(40)   NULL," _
            + "   TEL番号             VARCHAR(15)   NULL," _
            + "   FAX番号             VARCHAR(15)   NULL," _
            + "   備考                VARCHAR(512)  NULL," _
            + "   Excel取込           VARCHAR(100)  NULL," _
            + "   PRIMARY KEY(連番) )"
        CDbCtrl.QueryDbByCmdExecute(SQL)

        'Temp出荷先テーブル定義
        Table = "Temp出荷先" + String.Format("{0:D3}", gTerminalNo)
        SQL = "CREATE TABLE " + Table + " (" _
            + " 連番                NUMERIC(6)    NOT NULL," _
            + "   出荷先コード        VARCHAR(8)    NULL," _
            + "   出荷先名            VARCHAR(40)   NULL," _
            + "   部署                VARCHAR(40)   NULL," _
            + "   担当者              VARCHAR(20)   NULL," _
            + "   郵便番号            VARCHAR(8)    NULL," _
            + "   住所1               VARCHAR(40)   NULL," _
            + "   住所2               VARCHAR(40)   NULL," _
            + "   TEL番号             VARCHAR(15)   NULL," _
            + "   FAX番号             VARCHAR(15)   NULL," _
            + "   備考                VARCHAR(512)  NULL," _
            + "   Excel取込           VARCHAR(100)  NULL," _
            + "   PRIMARY KEY(連番) )"
        CDbCtrl.QueryDbByCmdExecute(SQL)

        'Tempカテゴリテーブル定義
        Table = "Tempカテゴリ" + String.Format("{0:D3}", gTerminalNo)
        SQL = "CREATE TABLE " + Table + " (" _
            + " 連番                NUMERIC(6)    NOT NULL," _
            + "   カテゴリ            VARCHAR(30)   NULL," _
            + "   Excel取込           VARCHAR(100)  NULL," _
            + "   PRIMARY KEY(連番) )"
        CDbCtrl.QueryDbByCmdExecute(SQL)

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    'テーブル削除処理
    '------------------------------------------------------------------------------------------------------------------------
    Private Sub TableDelete()

        'SQL定義
        Dim SQL As String
        ' Drops the same seven per-terminal tables, in the same order, that TableCreate builds.
        Dim Table As String

        'Temp物品テーブル削除
        Table = "Temp物品" + String.Format("{0:D3}", gTerminalNo)
        ' Each DROP is sent only when TableCheck returns True for the same name, so a name it
        ' rejects is skipped rather than sent to the database.
        If TableCheck(Table) Then
            SQL = "DROP TABLE " + Table
            CDbCtrl.QueryDbByCmdExecute(SQL)
        End If

        'Temp在庫テーブル削除
        Table = "Temp在庫" + String.Format("{0:D3}", gTerminalNo)
        If TableCheck(Table) Then
            SQL = "DROP TABLE " + Table
            CDbCtrl.QueryDbByCmdExecute(SQL)
        End If

        'Temp棚番テーブル削除
        Table = "Temp棚番" + String.Format("{0:D3}", gTerminalNo)
        If TableCheck(Table) Then
            SQL = "DROP TABLE " + Table
            CDbCtrl.QueryDbByCmdExecute(SQL)
        End If

        'Temp担当者テーブル削除
        Table = "Temp担当者" + String.Format("{0:D3}", gTerminalNo)
        If TableCheck(Table) Then
            SQL = "DROP TABLE " + Table
            CDbCtrl.QueryDbByCmdExecute(SQL)
        End If

        'Temp仕入先テーブル削除
        Table = "Temp仕入先" + String.Format("{0:D3}", gTerminalNo)
        If TableCheck(Table) Then
            SQL = "DROP TABLE " + Table
            CDbCtrl.QueryDbByCmdExecute(SQL)
        End If

        'Temp出荷先テーブル削除
        Table = "Temp出荷先" + String.Format("{0:D3}", gTerminalNo)
        If TableCheck(Table) Then
            SQL = "DROP TABLE " + Table
            CDbCtrl.QueryDbByCmdExecute(SQL)
        End If

        'Tempカテゴリテーブル削除
        Table = "Tempカテゴリ" + String.Format("{0:D3}", gTerminalNo)
        If TableCheck(Table) Then
            SQL = "DROP TABLE " + Table
            CDbCtrl.QueryDbByCmdExecute(SQL)
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    'データ読込処理
    '------------------------------------------------------------------------------------------------------------------------
    Private Sub DataRead()

        ' Loads the staging table chosen in ComboBox1 into GridDT and binds it to DataGridView1.
        ' It then renames and aligns columns by position, hides the key column, and fixes the
        ' column widths.
        Dim SQL As String
        Dim Cnt As Integer

        'DBアクセス宣言
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        ' A new ClassDbCtrl replaces any previous instance, so HinUpdate and HinCount later work
        ' with the one created here, and vice versa.
        CDbCtrl = New ClassDbCtrl()

        'SQL文字列定義
        Select Case ComboBox1.SelectedIndex
            ' Each SELECT puts 連番 first, so column 0 is always the hidden key. The WHERE clause
            ' leaves out rows whose main code column is NULL, and ORDER BY 連番 keeps rows in
            ' insertion-number order.
            Case 0
                ' 在庫数 exists in the table but is not selected. The columns are therefore 0 連番
                ' through 10 最低在庫数, then 11 棚番コード, 12 仕入先コード, 13 管理区分, 14 to 16 その他, and 17
                ' Excel取込.
                SQL = "SELECT 連番, 物品コード, 物品名, 型式, 形状寸法, メーカー, 入数, 単位, 受入単価, 払出単価, 最低在庫数, 棚番コード, 仕入先コード, 管理区分, その他1, その他2, その他3, Excel取込" _
                + " FROM Temp物品" + String.Format("{0:D3}", gTerminalNo) _
                + " WHERE 物品コード IS NOT NULL" _
                + " ORDER BY 連番"
            Case 1
                SQL = "SELECT 連番, 棚番コード, 物品コード, ロット番号, 仕入先コード, 受入単価, 在庫数, Excel取込" _
                + " FROM Temp在庫" + String.Format("{0:D3}", gTerminalNo) _
                + " WHERE 物品コード IS NOT NULL" _
                + " ORDER BY 連番"
            Case 2
                SQL = "SELECT 連番, 棚番コード, 棚番名, Excel取込" _
                + " FROM Temp棚番" + String.Format("{0:D3}", gTerminalNo) _
                + " WHERE 棚番コード IS NOT NULL" _
                + " ORDER BY 連番"
            Case 3
                SQL = "SELECT 連番, 担当者コード, 部署, 担当者名, 担当者パスワード, 有効1, 有効2, 有効3, 有効4, 有効5, 有効6, 有効7, 有効8, 有効9, Excel取込" _
                + " FROM Temp担当者" + String.Format("{0:D3}", gTerminalNo) _
                + " WHERE 担当者コード IS NOT NULL" _
                + " ORDER BY 連番"
            Case 4
                SQL = "SELECT 連番, 仕入先コード, 仕入先名, 部署, 担当者, 郵便番号, 住所1, 住所2, TEL番号, FAX番号, 備考, Excel取込" _
                + " FROM Temp仕入先" + String.Format("{0:D3}", gTerminalNo) _
                + " WHERE 仕入先コード IS NOT NULL" _
                + " ORDER BY 連番"
            Case 5
                SQL = "SELECT 連番, 出荷先コード, 出荷先名, 部署, 担当者, 郵便番号, 住所1, 住所2, TEL番号, FAX番号, 備考, Excel取込" _
                + " FROM Temp出荷先" + String.Format("{0:D3}", gTerminalNo) _
                + " WHERE 出荷先コード IS NOT NULL" _
                + " ORDER BY 連番"
            Case 6
                SQL = "SELECT 連番, カテゴリ, Excel取込" _
                + " FROM Tempカテゴリ" + String.Format("{0:D3}", gTerminalNo) _
                + " WHERE カテゴリ IS NOT NULL" _
                + " ORDER BY 連番"
            Case Else
                SQL = ""
        End Select

        'SQL実行
        GridDT = CDbCtrl.SelectDbByCmdTable(SQL)

        'SQL実行結果チェック
        If GridDT Is Nothing Then
            ' On failure the method returns before the grid is touched, so DataGridView1 keeps
            ' showing the previous binding.
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Return
        End If

        'グリッドに表示
        DataGridView1.DataSource = Nothing
        DataGridView1.DataSource = GridDT

        'ヘッダー設定

        Select Case ComboBox1.SelectedIndex
            ' Index 3 is 型式 but is labelled カテゴリ, and 14 to 16 are その他1 to その他3 labelled 備考. The
            ' right-aligned 6, 8, 9 and 10 are 入数, 受入単価, 払出単価 and 最低在庫数.
            Case 0
                ' ChrW(&H3000) appends a full-width space. The DisplayedCells sizing below
                ' includes header cells, so each header's fitted width grows by one full-width
                ' character.
                DataGridView1.Columns(1).HeaderText = "物品CD" + ChrW(&H3000)
                DataGridView1.Columns(3).HeaderText = "カテゴリ" + ChrW(&H3000)
                DataGridView1.Columns(4).HeaderText = "形状・寸法" + ChrW(&H3000)
                DataGridView1.Columns(6).HeaderText = "入り数" + ChrW(&H3000)
                DataGridView1.Columns(7).HeaderText = "単位" + ChrW(&H3000)
                DataGridView1.Columns(11).HeaderText = "棚番CD" + ChrW(&H3000)
                DataGridView1.Columns(12).HeaderText = "仕入先CD" + ChrW(&H3000)
                DataGridView1.Columns(14).HeaderText = "備考１" + ChrW(&H3000)
                DataGridView1.Columns(15).HeaderText = "備考２" + ChrW(&H3000)
                DataGridView1.Columns(16).HeaderText = "備考３" + ChrW(&H3000)
                DataGridView1.Columns(17).HeaderText = "取込結果" + ChrW(&H3000)
                DataGridView1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Index 5 is 受入単価, shown as 在庫単価. It and 6 (在庫数) are the numeric columns, so they are
            ' right-aligned.
            Case 1
                DataGridView1.Columns(1).HeaderText = "棚番CD" + ChrW(&H3000)
                DataGridView1.Columns(2).HeaderText = "物品CD" + ChrW(&H3000)
                DataGridView1.Columns(3).HeaderText = "LotNo." + ChrW(&H3000)
                DataGridView1.Columns(4).HeaderText = "仕入先CD" + ChrW(&H3000)
                DataGridView1.Columns(5).HeaderText = "在庫単価" + ChrW(&H3000)
                DataGridView1.Columns(7).HeaderText = "取込結果" + ChrW(&H3000)
                DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Case 2
                DataGridView1.Columns(1).HeaderText = "棚番CD" + ChrW(&H3000)
                DataGridView1.Columns(3).HeaderText = "取込結果" + ChrW(&H3000)
            ' Indexes 5 to 13 are 有効1 to 有効9, each given its own label and right-aligned. Index 4
            ' holds the password column.
            Case 3
                DataGridView1.Columns(1).HeaderText = "担当者CD" + ChrW(&H3000)
                DataGridView1.Columns(4).HeaderText = "パスワード" + ChrW(&H3000)
                DataGridView1.Columns(5).HeaderText = "入荷" + ChrW(&H3000)
                DataGridView1.Columns(6).HeaderText = "出荷" + ChrW(&H3000)
                DataGridView1.Columns(7).HeaderText = "入庫" + ChrW(&H3000)
                DataGridView1.Columns(8).HeaderText = "出庫" + ChrW(&H3000)
                DataGridView1.Columns(9).HeaderText = "移動" + ChrW(&H3000)
                DataGridView1.Columns(10).HeaderText = "棚卸" + ChrW(&H3000)
                DataGridView1.Columns(11).HeaderText = "管理帳票" + ChrW(&H3000)
                DataGridView1.Columns(12).HeaderText = "マスタ管理" + ChrW(&H3000)
                DataGridView1.Columns(13).HeaderText = "設定" + ChrW(&H3000)
                DataGridView1.Columns(14).HeaderText = "取込結果" + ChrW(&H3000)
                DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Supplier and ship-to grids rename only the code column and the import-result column
            ' at index 11. The other headers keep their database column names.
            Case 4
                DataGridView1.Columns(1).HeaderText = "仕入先CD" + ChrW(&H3000)
                DataGridView1.Columns(11).HeaderText = "取込結果" + ChrW(&H3000)
            Case 5
                DataGridView1.Columns(1).HeaderText = "出荷先CD" + ChrW(&H3000)
                DataGridView1.Columns(11).HeaderText = "取込結果" + ChrW(&H3000)
            Case 6
                DataGridView1.Columns(1).HeaderText = "カテゴリ" + ChrW(&H3000)
                DataGridView1.Columns(2).HeaderText = "取込結果" + ChrW(&H3000)
        End Select

        ' Hides 連番, which every SELECT above places at index 0.
        DataGridView1.Columns(0).Visible = False    'IDカラムを不可視化

        For Cnt = 0 To DataGridView1.ColumnCount - 1 'カラム制御

            ' Blocking header-click sorting keeps rows in the ORDER BY 連番 sequence from the query.
            DataGridView1.Columns(Cnt).SortMode = DataGridViewColumnSortMode.NotSortable 'カラムのソートを禁止する
            With DataGridView1.Columns(Cnt).HeaderCell.Style()
                .Alignment = DataGridViewContentAlignment.MiddleCenter 'ヘッダーの位置を設定
            End With

        Next

        'グリッド初期幅設定
        With DataGridView1
            '自動幅設定
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
            ' Lets DisplayedCells size every column to its content, including the header, and
            ' records each width in the column's Tag.
            For Cnt = 0 To .ColumnCount - 1
                '幅確定記録
                .Columns(Cnt).Tag = .Columns(Cnt).Width
            Next
            '自動幅無効
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            ' After auto-sizing is switched off, the recorded widths are reapplied. Columns keep
            ' their fitted size but can now be dragged wider or narrower by the user.
            For Cnt = 0 To .ColumnCount - 1
                '幅確定復元
                .Columns(Cnt).Width = CInt(.Columns(Cnt).Tag)
            Next
            'サイズ可変設定
            .AllowUserToResizeColumns = True
        End With

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    '品名レコード更新処理
    '------------------------------------------------------------------------------------------------------------------------
    Private Function HinUpdate(ByVal HinCode As String) As Boolean

        ' Recomputes 在庫数 for one product code as the sum over 在庫マスタ and writes it, with update
        ' stamps, to 物品マスタ. Returns False only when the UPDATE reports a negative result.
        Dim SQL As String
        Dim ZaiColl As Collection = Nothing
        Dim ZaiZaiko As Integer
        Dim Result As Integer

        'データベース制御クラス宣言
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()

        '在庫数初期化
        ZaiZaiko = 0

        '在庫情報検索
        SQL = "SELECT 物品コード, IFNULL(SUM(在庫数), 0) 在庫合計" _
            + " FROM 在庫マスタ" _
            + " WHERE" _
            + " 物品コード = '" + Replace(Trim(HinCode), "'", "''") + "'" _
            + " GROUP BY 物品コード"
        If ZaiColl IsNot Nothing Then
            ZaiColl = Nothing
        End If
        ' Stock rows of 5, 3 and NULL give 在庫合計 8, since SUM skips NULL; IFNULL yields 0 only when
        ' every value is NULL. A code with no stock rows at all produces no group, so no row comes
        ' back.
        ZaiColl = CDbCtrl.SelectDbByCmdArray(SQL)

        '1レコードのみの取得なので判定は行わない
        If ZaiColl.Count = 0 Then
        Else
            ' A VB Collection is 1-based, so Item(1) is the single grouped row. When the Count is
            ' 0, ZaiZaiko keeps its initial 0, so the product is written with zero stock.
            ZaiZaiko = Integer.Parse(ZaiColl.Item(1).Item("在庫合計"))
        End If

        '品名マスタ更新
        SQL = "UPDATE 物品マスタ" _
            + " SET 在庫数 = " + ZaiZaiko.ToString _
            + ",更新日付 = '" + Format(System.DateTime.Now, "yyyy/MM/dd") + "'" _
            + ",更新時刻 = '" + Format(System.DateTime.Now, "HH:mm:ss") + "'" _
            + ",更新日時 = '" + Format(System.DateTime.Now, "yyyy/MM/dd HH:mm:ss") + "'" _
            + " WHERE 物品コード = '" + Replace(Trim(HinCode), "'", "''") + "'"
        ' The WHERE clause uses the same trimmed code with doubled quotes as the SELECT: " A'1 "
        ' becomes 'A''1'. Date, time and combined stamp come from three separate Now calls.
        Result = CDbCtrl.QueryDbByCmdExecute(SQL)
        ' Only a negative result is treated as failure. Any other value lets the method return
        ' True.
        If Result < 0 Then
            MsgBox("物品マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "異常")
            Return False
        End If

        Return True

    End Function

    '------------------------------------------------------------------------------------------------------------------------
    '品名レコード件数判定処理
    '------------------------------------------------------------------------------------------------------------------------
    Private Function HinCount() As Boolean

        ' Counts the non-NULL 物品コード values in 物品マスタ. Returns False once there are 30 or more, and
        ' True otherwise, including when the query returns no row.
        Dim SQL As String
        Dim ZaiColl As Collection = Nothing
        Dim HinKensu As Integer

        'データベース制御クラス宣言
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()

        '件数検索
        SQL = "SELECT COUNT(物品コード) 登録件数 FROM 物品マスタ"
        If ZaiColl IsNot Nothing Then
            ZaiColl = Nothing
        End If
        ZaiColl = CDbCtrl.SelectDbByCmdArray(SQL)

        '1レコードのみの取得なので判定は行わない
        If ZaiColl.Count = 0 Then
        Else
            HinKensu = Integer.Parse(ZaiColl.Item(1).Item("登録件数"))

            ' The limit is inclusive: a count of 29 passes, while 30 returns False.
            If HinKensu >= 30 Then  '30件で条件式設定

                Return False    'falseだとコールへfalseで戻る

            End If

        End If

        ' Reached when the count is below 30 or when no count row came back.
        Return True

    End Function

End Class
