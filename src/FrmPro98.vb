Imports System.IO
''' <summary>
''' Lets the user pick one of seven master or stock tables from ComboBox1, shows its rows
''' read-only-sorted in DataGridView1, and writes the loaded rows to an Excel or CSV file. Load
''' creates the ClassDbCtrl instance; Shown then sets ComboBox1 to index 0, which fires
''' SelectedIndexChanged and runs the first query. That handler rebuilds GridDT from a per-index
''' SELECT, binds it, relabels columns by position and fixes column widths. BtnFnc08 exports
''' whatever GridDT currently holds, and the Zaiko10.Ini EXP-FILE-TYPE/PRO98 value (0 for Excel, any
''' other integer for CSV) decides both its button label and the output format. ComboBox1.Tag is
''' reused to remember the last folder saved to.
''' </summary>
Public Class FrmPro98

    ''-------------------------------------------------
    ''　クラス(このフォームに対応したクラス)
    ''-------------------------------------------------
    Private CDbCtrl As ClassDbCtrl = Nothing

    ''-------------------------------------------------
    ''　データテーブル(マスタデータグリッドＶの表示分)
    ''-------------------------------------------------
    Private GridDT As DataTable

    ''-------------------------------------------------
    ''　イベント処理(フォームロード)
    ''-------------------------------------------------
    Private Sub FrmPro98_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ''-------------------------------------------------
        ''　変数初期化
        ''-------------------------------------------------
        ''　コントロールクラス
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' A fresh ClassDbCtrl must exist before Shown selects index 0, because the selection
        ' handler runs the first query through it.
        CDbCtrl = New ClassDbCtrl
    End Sub

    ''-------------------------------------------------
    ''　イベント処理(フォームshown)
    ''-------------------------------------------------
    Private Sub FrmPro98_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ''---------------------------
        ''　抽出検索コンボボックス初期化
        ''---------------------------
        ComboBox1.Tag = ""
        ' Setting the index to 0 raises SelectedIndexChanged when the index was not already 0, so
        ' the item master is loaded as soon as the form appears.
        ComboBox1.SelectedIndex = 0
        ComboBox1.Focus()
        DataGridView1.RowHeadersVisible = False
        ' The grid is undocked, given a small height and then docked to fill the form again, so
        ' its final size comes from the Fill layout.
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        ' A gMaxSize of 1 opens this form maximized; any other value keeps the designer size.
        If gMaxSize = 1 Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' The INI value is parsed as an integer here and again at export time, so a change to the
        ' file between show and export can make the button label and the actual output format
        ' disagree.
        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO98")) = 0 Then
            BtnFnc08.Text = "Excel出力"
        Else
            BtnFnc08.Text = "Csv出力"
        End If
    End Sub

    ''-------------------------------------------------
    ''　イベント処理(フォームクロース)
    ''-------------------------------------------------
    Private Sub FrmPro98_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Dropping both references on close means nothing held by the form outlives it through
        ' these fields.
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        ''　コントロールクラス
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
    End Sub

    ''-------------------------------------------------
    ''　イベント処理(キー)
    ''-------------------------------------------------
    Private Sub FrmPro98_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim nextCtlBln As Boolean
        ' Only a Shift alone reverses direction; Enter with any other modifier combination,
        ' including Ctrl+Shift, moves forward.
        If e.Modifiers = Keys.Shift Then
            nextCtlBln = False
        Else
            nextCtlBln = True
        End If

        ''-------------------------------------------------
        ''　キーコードによる処理選択
        ''-------------------------------------------------
        Select Case e.KeyCode
            Case Keys.Enter                                                     ''　エンターキー
                ' Enter acts like Tab here: it moves to the next (or previous) tab-stop control,
                ' searching nested containers and wrapping around at the end.
                Me.SelectNextControl(Me.ActiveControl, nextCtlBln, True, True, True)
            Case Else
        End Select

    End Sub

    ''-------------------------------------------------
    ''　イベント処理(選択コンボボックス)項目クリック
    ''-------------------------------------------------
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim sqlCmdStr As String
        Dim columnIdx As Integer

        ''-------------------------------------------------
        ''　データテーブル初期化
        ''-------------------------------------------------
        ''　データテーブル(本データ)
        If GridDT IsNot Nothing Then
            ' Each selection discards the previous table, so a failed query later leaves GridDT as
            ' Nothing and the export button then refuses to run.
            GridDT = Nothing
        End If
        ''-------------------------------------------------
        ''　コントロールクラス
        ''-------------------------------------------------
        ''　コントロールクラス
        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        ' A new ClassDbCtrl replaces the one made at load for every selection.
        CDbCtrl = New ClassDbCtrl
        ''-------------------------------------------------
        ''　指定されたマスタ表データ抽出
        ''-------------------------------------------------
        sqlCmdStr = ""
        ' Indexes 0 to 6 map to item master, stock, shelf, staff, supplier, ship-to and category;
        ' the header, caption and file-name switches below use the same numbering.
        Select Case ComboBox1.SelectedIndex
            Case 0
                sqlCmdStr = "SELECT 物品コード, 物品名, 型式, 形状寸法, " &
                                 "メーカー, 入数, 単位, 受入単価, " &
                                 "払出単価, 最低在庫数, 棚番コード, " &
                                 "仕入先コード, 管理区分, " &
                                 "その他1, その他2, その他3 " &
                                 "FROM 物品マスタ " &
                                 "WHERE 物品コード IS NOT NULL " &
                                 "ORDER BY 物品コード"
            Case 1
                ' The LEFT OUTER JOIN keeps stock rows whose supplier code has no match in the
                ' supplier master; their supplier name column is then empty.
                sqlCmdStr = "SELECT A.棚番コード, A.物品コード, A.ロット番号, " &
                                 "A.仕入先コード, A.受入単価, A.在庫数, B.仕入先名 " &
                            "FROM 在庫マスタ A LEFT OUTER JOIN 仕入先マスタ B ON " &
                                  "(A.仕入先コード = B.仕入先コード) " &
                            "WHERE A.物品コード IS NOT NULL " &
                            "ORDER BY A.棚番コード, A.物品コード, A.ロット番号"
            Case 2
                sqlCmdStr = "SELECT 棚番コード, 棚番名 " &
                            "FROM 棚番マスタ " &
                            "WHERE 棚番コード IS NOT NULL " &
                            "ORDER BY 棚番コード"
            Case 3
                ' Staff code '99999' is excluded from both the grid and any export built from it.
                sqlCmdStr = "SELECT 担当者コード, 部署, 担当者名, 担当者パスワード, " &
                                  "有効1, 有効2, 有効3, 有効4, " &
                                  "有効5, 有効6, 有効7, 有効8, " &
                                  "有効9 " &
                            "FROM 担当者マスタ " &
                            "WHERE 担当者コード IS NOT NULL AND 担当者コード <> '99999' " &
                            "ORDER BY 担当者コード"

            Case 4
                sqlCmdStr = "SELECT 仕入先コード, 仕入先名, 部署, 担当者, " &
                                 "郵便番号, 住所1, 住所2, " &
                                 "TEL番号, FAX番号, 備考 " &
                             "FROM 仕入先マスタ " &
                             "WHERE 仕入先コード IS NOT NULL " &
                             "ORDER BY 仕入先コード"
            Case 5
                sqlCmdStr = "SELECT 出荷先コード, 出荷先名, 部署, 担当者, " &
                                  "郵便番号, 住所1, 住所2, " &
                                  "TEL番号, FAX番号, 備考 " &
                             "FROM 出荷先マスタ " &
                             "WHERE 出荷先コード IS NOT NULL " &
                             "ORDER BY 出荷先コード"

            Case 6
                ' Categories are ordered by 連番, which is not itself selected, so the grid shows
                ' one column in that order.
                sqlCmdStr = "SELECT カテゴリ FROM カテゴリマスタ " &
                            "WHERE カテゴリ IS NOT NULL " &
                            "ORDER BY 連番"


            Case Else
                sqlCmdStr = ""
        End Select

        ' A Nothing result is treated as a query error; the grid keeps its previous contents while
        ' GridDT stays Nothing.
        GridDT = CDbCtrl.SelectDbByCmdTable(sqlCmdStr)
        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If
        ' Clearing DataSource first forces the grid to regenerate its columns for the new table
        ' instead of reusing those of the previous selection.
        DataGridView1.DataSource = Nothing
        DataGridView1.DataSource = GridDT

        ''-------------------------------------------------
        ''　データグリッドヘッダの表記
        ''-------------------------------------------------
        Select Case ComboBox1.SelectedIndex
            Case 0
                ' Headers are changed by column position, so they depend on the SELECT column
                ' order above; for example index 2 is 型式 but is shown as カテゴリ, and columns not
                ' renamed keep their field names. Each label ends with an ideographic space
                ' (U+3000).
                DataGridView1.Columns(0).HeaderText = "物品CD" & ChrW(&H3000)
                DataGridView1.Columns(2).HeaderText = "カテゴリ" & ChrW(&H3000)
                DataGridView1.Columns(3).HeaderText = "形状・寸法" & ChrW(&H3000)
                DataGridView1.Columns(5).HeaderText = "入り数" & ChrW(&H3000)
                DataGridView1.Columns(6).HeaderText = "単位" & ChrW(&H3000)
                DataGridView1.Columns(10).HeaderText = "棚番CD" & ChrW(&H3000)
                DataGridView1.Columns(11).HeaderText = "仕入先CD" & ChrW(&H3000)
                DataGridView1.Columns(13).HeaderText = "備考１" & ChrW(&H3000)
                DataGridView1.Columns(14).HeaderText = "備考２" & ChrW(&H3000)
                DataGridView1.Columns(15).HeaderText = "備考３" & ChrW(&H3000)

                ' Right-aligns the numeric columns: index 5 入数, 7 受入単価, 8 払出単価 and 9 最低在庫数.
                DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Case 1
                DataGridView1.Columns(0).HeaderText = "棚番CD" & ChrW(&H3000)
                DataGridView1.Columns(1).HeaderText = "物品CD" & ChrW(&H3000)
                DataGridView1.Columns(2).HeaderText = "LotNo." & ChrW(&H3000)
                DataGridView1.Columns(3).HeaderText = "仕入先CD" & ChrW(&H3000)
                DataGridView1.Columns(4).HeaderText = "在庫単価" & ChrW(&H3000)
                ' Index 4 is the stock unit price and index 5 the stock quantity.
                DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Case 2
                DataGridView1.Columns(0).HeaderText = "棚番CD" & ChrW(&H3000)

            Case 3
                DataGridView1.Columns(0).HeaderText = "担当者CD" & ChrW(&H3000)
                DataGridView1.Columns(3).HeaderText = "パスワード" & ChrW(&H3000)
                DataGridView1.Columns(4).HeaderText = "入荷" & ChrW(&H3000)
                DataGridView1.Columns(5).HeaderText = "出荷" & ChrW(&H3000)
                DataGridView1.Columns(6).HeaderText = "入庫" & ChrW(&H3000)
                DataGridView1.Columns(7).HeaderText = "出庫" & ChrW(&H3000)
                DataGridView1.Columns(8).HeaderText = "移動" & ChrW(&H3000)
                DataGridView1.Columns(9).HeaderText = "棚卸" & ChrW(&H3000)
                DataGridView1.Columns(10).HeaderText = "管理帳票" & ChrW(&H3000)
                DataGridView1.Columns(11).HeaderText = "マスタ管理" & ChrW(&H3000)
                DataGridView1.Columns(12).HeaderText = "設定" & ChrW(&H3000)
                ' Indexes 4 to 12 are the nine 有効 flag columns, right-aligned like the numbers
                ' elsewhere.
                DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Case 4
                DataGridView1.Columns(0).HeaderText = "仕入先CD" & ChrW(&H3000)

            Case 5
                DataGridView1.Columns(0).HeaderText = "出荷先CD" & ChrW(&H3000)

            Case 6
                DataGridView1.Columns(0).HeaderText = "カテゴリ" & ChrW(&H3000)

            Case Else

        End Select

        ''-------------------------------------------------
        ''　全てのソートを抑制
        ''-------------------------------------------------
        For columnIdx = 0 To DataGridView1.ColumnCount - 1
            ' Column header clicks cannot sort, so the displayed rows stay in the query's ORDER BY
            ' sequence.
            DataGridView1.Columns(columnIdx).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(columnIdx).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        ''-------------------------------------------------
        ''　列幅可変に設定
        ''-------------------------------------------------
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        For columnIdx = 0 To DataGridView1.ColumnCount - 1
            ' While DisplayedCells sizing is active, each column's computed width is copied into
            ' its Tag, because switching the mode off below does not hand back the auto widths as
            ' a saved value.
            DataGridView1.Columns(columnIdx).Tag = DataGridView1.Columns(columnIdx).Width      ''すでに表示可変モードで広げられているのか？
        Next
        ' Turning auto-size off is what lets the user drag column edges; under an auto-size mode
        ' those columns cannot be resized by hand.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        ''-------------------------------------------------
        ''　列幅固定化(表示が幅に収まる)
        ''-------------------------------------------------
        ''----------------------------------
        ''　列幅を表示で広げられている列
        ''----------------------------------
        For columnIdx = 0 To DataGridView1.ColumnCount - 1
            ' Restoring the saved widths keeps the auto-fitted layout as fixed widths, e.g. a
            ' column fitted to 120 pixels stays 120 until the user drags it.
            DataGridView1.Columns(columnIdx).Width = CInt(DataGridView1.Columns(columnIdx).Tag)
        Next

        DataGridView1.AllowUserToResizeColumns = True

    End Sub

    ''-------------------------------------------------
    ''　イベント処理(ボタン８(ファイル出力ボタン))クリック
    ''-------------------------------------------------
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click

        ''-------------------------------------------------
        ''　抽出されていない場合は終了
        ''-------------------------------------------------
        If GridDT Is Nothing Then
            ' GridDT is Nothing when the last query failed, so there is nothing to export.
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ''-------------------------------------------------
        ''　抽出データ件数が０の場合は終了
        ''-------------------------------------------------

        If GridDT.Rows.Count = 0 Then
            ' The empty-data warning names the same format the INI setting will pick for the
            ' export.
            If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO98")) = 0 Then
                MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Else
                MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            End If
            Exit Sub
        End If

        ''-------------------------------------------------
        ''　見出しを漢字に変更
        ''-------------------------------------------------

        Select Case ComboBox1.SelectedIndex
            Case 0
                ' Captions go on the DataTable columns, separate from the grid header texts set
                ' earlier and without their trailing ideographic space; the same positional
                ' mapping applies.
                GridDT.Columns(0).Caption = "物品CD"
                GridDT.Columns(2).Caption = "カテゴリ"
                GridDT.Columns(3).Caption = "形状・寸法"
                GridDT.Columns(5).Caption = "入り数"
                GridDT.Columns(6).Caption = "単位"
                GridDT.Columns(10).Caption = "棚番CD"
                GridDT.Columns(11).Caption = "仕入先CD"
                ' Only the export caption of 管理区分 carries the code legend (0, 1, 2); the grid
                ' shows the field name.
                GridDT.Columns(12).Caption = "管理区分(0:全数/1:ﾛｯﾄ/2:単品)"
                GridDT.Columns(13).Caption = "備考１"
                GridDT.Columns(14).Caption = "備考２"
                GridDT.Columns(15).Caption = "備考３"

            Case 1
                GridDT.Columns(0).Caption = "棚番CD"
                GridDT.Columns(1).Caption = "物品CD"
                GridDT.Columns(2).Caption = "LotNo."
                GridDT.Columns(3).Caption = "仕入先CD"
                GridDT.Columns(4).Caption = "在庫単価"
            Case 2
                GridDT.Columns(0).Caption = "棚番CD"
            Case 3
                GridDT.Columns(0).Caption = "担当者CD"
                GridDT.Columns(3).Caption = "パスワード"
                GridDT.Columns(4).Caption = "入荷"
                GridDT.Columns(5).Caption = "出荷"
                GridDT.Columns(6).Caption = "入庫"
                GridDT.Columns(7).Caption = "出庫"
                GridDT.Columns(8).Caption = "移動"
                GridDT.Columns(9).Caption = "棚卸"
                GridDT.Columns(10).Caption = "管理帳票"
                GridDT.Columns(11).Caption = "マスタ管理"
                GridDT.Columns(12).Caption = "設定"
            Case 4
                GridDT.Columns(0).Caption = "仕入先CD"
            Case 5
                GridDT.Columns(0).Caption = "出荷先CD"
            Case 6
                GridDT.Columns(0).Caption = "カテゴリ"
        End Select


        ''-------------------------------------------------
        ''　ファイル出力先の取得
        ''-------------------------------------------------

        If Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO98")) = 0 Then          ''　Excelファイル出力
            ' The Excel branch offers .Xlsx first and .Xls second, with Xlsx as the default
            ' extension.
            Dim saveFileDialog1 As New SaveFileDialog()
            saveFileDialog1.Title = "Excel出力"

            Select Case ComboBox1.SelectedIndex
                Case 0
                    ' The suggested file name follows the selected table, using the same index
                    ' mapping as the query switch.
                    saveFileDialog1.FileName = "物品マスタ"
                Case 1
                    saveFileDialog1.FileName = "在庫データ"
                Case 2
                    saveFileDialog1.FileName = "棚番マスタ"
                Case 3
                    saveFileDialog1.FileName = "担当者マスタ"
                Case 4
                    saveFileDialog1.FileName = "仕入先マスタ"
                Case 5
                    saveFileDialog1.FileName = "出荷先マスタ"
                Case 6
                    saveFileDialog1.FileName = "カテゴリ登録"
            End Select
            saveFileDialog1.DefaultExt = "Xlsx"
            saveFileDialog1.Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"
            ' An empty Tag means nothing has been saved yet this session, so the dialog starts on
            ' the desktop path; afterwards it opens in the last folder used.
            If ComboBox1.Tag = "" Then
                saveFileDialog1.InitialDirectory = strDisktopPathName
            Else
                saveFileDialog1.InitialDirectory = CStr(ComboBox1.Tag)
            End If

            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' The chosen folder is stored before writing, so the next export starts there
                ' whichever format it uses.
                ComboBox1.Tag = Path.GetDirectoryName(saveFileDialog1.FileName)
                ' The whole GridDT, with its captions, is handed to XlsFileMake; cancelling the
                ' dialog writes nothing.
                Call XlsFileMake(GridDT, saveFileDialog1.FileName, 0)
            End If
            ' The dialog is disposed whether or not the user confirmed.
            saveFileDialog1.Dispose()
        Else
            ' The CSV branch mirrors the Excel one, differing only in title, extension, filter and
            ' writer.
            Dim saveFileDialog2 As New SaveFileDialog()
            saveFileDialog2.Title = "CsvFile出力"
            Select Case ComboBox1.SelectedIndex
                Case 0
                    saveFileDialog2.FileName = "物品マスタ"
                Case 1
                    saveFileDialog2.FileName = "在庫データ"
                Case 2
                    saveFileDialog2.FileName = "棚番マスタ"
                Case 3
                    saveFileDialog2.FileName = "担当者マスタ"
                Case 4
                    saveFileDialog2.FileName = "仕入先マスタ"
                Case 5
                    saveFileDialog2.FileName = "出荷先マスタ"
                Case 6
                    saveFileDialog2.FileName = "カテゴリ登録"
            End Select
            saveFileDialog2.DefaultExt = "Csv"
            ' The filter accepts both .Csv and .Txt under one entry, with Csv as the default
            ' extension.
            saveFileDialog2.Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
            If ComboBox1.Tag = "" Then
                saveFileDialog2.InitialDirectory = strDisktopPathName
            Else
                saveFileDialog2.InitialDirectory = CStr(ComboBox1.Tag)
            End If

            If saveFileDialog2.ShowDialog() = DialogResult.OK Then
                ComboBox1.Tag = Path.GetDirectoryName(saveFileDialog2.FileName)
                ' The chosen path and GridDT go to CsvFileMake with the same third argument as the
                ' Excel path.
                Call CsvFileMake(GridDT, saveFileDialog2.FileName, 0)
            End If
            saveFileDialog2.Dispose()
        End If

    End Sub

    ''-------------------------------------------------
    ''　イベント処理(ボタン１０(画面を閉じるボタン))クリック
    ''-------------------------------------------------
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        ' Closing raises FormClosing, which releases GridDT and the ClassDbCtrl reference.
        Me.Close()
    End Sub

End Class
