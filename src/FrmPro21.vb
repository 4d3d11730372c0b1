''' <summary>
''' Searches stock under five views chosen in ComboBox2, shows the result in DataGridView1, and
''' writes it to a spreadsheet or CSV file or prints labels from it. BtnFnc03 stores the view index
''' in GridMode and runs the matching DataFind method, which builds SQL from the filter boxes, loads
''' GridDT and lays out columns by position; export, labels and detail clicks rely on GridMode to
''' know that layout. View 3 adds planned quantities afterwards via NyuYoteiRead then SyuYoteiRead;
''' view 4 first rebuilds this terminal's temp-table rows via ZaiDateMake and ZaiDateSuu. Most query
''' methods replace CDbCtrl before use, so it carries no state between calls.
''' </summary>
Public Class FrmPro21
    ' CLASS変数宣言
    Dim CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Second helper, used only for the INSERT statements in ZaiDateMake, which run while
    ''' ZaiDateSuu keeps replacing CDbCtrl inside the same loop.
    ''' </summary>
    Dim CDbPost As ClassDbCtrl = Nothing

    ''' <summary>
    ''' Result of the last search, bound to DataGridView1. Nothing means no search has run or the
    ''' last one failed; the export and label buttons check this before anything else.
    ''' </summary>
    Dim GridDT As DataTable
    ''' <summary>
    ''' Text shown in Label11 for the dated view: the first 実績日付 found by ZaiDateChk, or the literal
    ''' 最初 when no processing-mode-99 row exists.
    ''' </summary>
    Dim DispDate As String
    ''' <summary>
    ''' Lower date bound for the movement sums in ZaiDateSuu. ZaiDateChk and ZaiDateSuu both set it,
    ''' and ZaiDateSuu overwrites it for every item, so its value after a dated search belongs to
    ''' the last item processed.
    ''' </summary>
    Dim SaveZaiDate As String
    ' View index that built GridDT.
    Dim GridMode As Integer = -1

    ''' <summary>
    ''' Creates both database helpers when the form loads; the Nothing checks only drop any earlier
    ''' reference before the new instance is assigned.
    ''' </summary>
    Private Sub FrmPro21_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ＣＬＡＳＳインスタンス生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
        If (CDbPost IsNot Nothing) Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl
    End Sub

    ''' <summary>
    ''' Runs when the form first appears: loads the category list, clears every filter, sizes the
    ''' grid to fill the form and sets the export button caption from the INI file.
    ''' </summary>
    Private Sub FrmPro21_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Must run before ComboBox1.SelectedIndex is set below, because CategoryRead is what adds
        ' the blank entry at index 0.
        CategoryRead()
        ' 初期値設定
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        CheckBox1.Checked = False
        ' Index 0 is the blank entry from CategoryRead, so the search starts with no category
        ' filter.
        ComboBox1.SelectedIndex = 0
        ' Index 0 is the per-record view. When this changes the index, the SelectedIndexChanged
        ' handler runs and hides the date picker and its labels.
        ComboBox2.SelectedIndex = 0
        ' Only the dated view (index 4) shows this picker, but its value is also passed to the
        ' detail windows and used by the dated queries.
        DateTimePicker1.Value = Today
        TextBox1.Focus()

        'データグリッドビュー関連作成
        ' 行ヘッダーを表示しない
        DataGridView1.RowHeadersVisible = False
        ' いったん Dock プロパティを None にする
        DataGridView1.Dock = DockStyle.None
        ' Height プロパティを適当に設定
        DataGridView1.Height = 50
        ' Dock プロパティを親フォームに合わせる
        DataGridView1.Dock = DockStyle.Fill
        ' gMaxSize equal to 1 opens the form maximized; any other value keeps the designer size.
        If (gMaxSize = 1) Then Me.WindowState = FormWindowState.Maximized

        ' INI key EXP-FILE-TYPE/PRO21: 0 selects spreadsheet output and anything else CSV.
        ' BtnFnc08_Click reads the same key again, so the caption and the actual format follow one
        ' setting. A value that is not an integer makes Integer.Parse throw here.
        If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO21")) = 0) Then
            Me.BtnFnc08.Text = "Excel出力"
        Else
            Me.BtnFnc08.Text = "Csv出力"
        End If
    End Sub

    ''' <summary>
    ''' Drops the result table and both helpers when the form closes.
    ''' </summary>
    Private Sub FrmPro21_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (GridDT IsNot Nothing) Then
            GridDT = Nothing
        End If

        ' CLASS使用終了
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        If (CDbPost IsNot Nothing) Then
            CDbPost = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control in tab order; Enter with only Shift held moves back.
    ''' Any other modifier combination, Ctrl+Shift for example, still moves forward because the test
    ''' is for exactly Keys.Shift.
    ''' </summary>
    Private Sub FrmPro21_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim moveForward As Boolean = e.Modifiers <> Keys.Shift
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, moveForward, True, True, True)
        End Select
    End Sub

    ''' <summary>
    ''' Index 4 is the dated view. ZaiDateChk runs here only to refresh DispDate for the label; its
    ''' True/False result is ignored and the check is repeated when the search runs.
    ''' </summary>
    Private Sub ComboBox2_TextChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If (ComboBox2.SelectedIndex = 4) Then
            ZaiDateChk()
            Label11.Text = "在庫確定日 " & DispDate & " "
            Label11.Visible = True
            Label12.Visible = True
            DateTimePicker1.Visible = True
        Else
            Label11.Visible = False
            Label12.Visible = False
            DateTimePicker1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens a detail window for a planned quantity. Columns 6 and 8 only hold planned outgoing and
    ''' incoming totals in view 3's layout, so the handler does nothing for any other GridMode.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Tests GridMode, the view that built the grid, not ComboBox2, which the user may have
        ' changed since the search.
        If (GridMode <> 3) Then Exit Sub
        ' A click on the column header row gives RowIndex -1 and is ignored.
        If (e.RowIndex < 0) Then
        Else
            ' Column 0 in view 3's layout is 物品コード, which both detail windows receive as HinCode.
            Dim bScode As Object = DataGridView1.Rows(e.RowIndex).Cells(0).Value
            Select Case (e.ColumnIndex)
                ' Column 6 holds 出荷予定数, filled in by SyuYoteiRead.
                Case 6
                    '可能数クリック
                    If (DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0) Then
                        ' A zero total means SyuYoteiRead found no matching rows, so the window is
                        ' not opened.
                        MsgBox("出荷予定数が０の為、明細は表示できません。", MsgBoxStyle.Critical, "異常")
                    Else
                        ' The detail window gets DispMode 2 while ComboBox2 is still on view 3 and
                        ' DispMode 3 otherwise; for example, searching in view 3 then switching
                        ' the combo to view 4 and clicking sends DispMode 3.
                        Dim SecondForm As New FrmWin04
                        If (ComboBox2.SelectedIndex = 3) Then
                            SecondForm.DispMode = 2
                        Else
                            SecondForm.DispMode = 3
                        End If
                        SecondForm.HinCode = bScode
                        ' The picker value is passed as text in the current culture's date format.
                        SecondForm.SelDate = CStr(DateTimePicker1.Value)
                        SecondForm.ShowDialog()
                        SecondForm.Dispose()
                    End If
                ' Column 8 holds 入荷予定数, filled in by NyuYoteiRead.
                Case 8
                    '使用可能数クリック
                    If (DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0) Then
                        ' A zero total means NyuYoteiRead found no matching rows.
                        MsgBox("入荷予定数が０の為、明細は表示できません。", MsgBoxStyle.Critical, "異常")
                    Else
                        ' Same DispMode rule as the column 6 branch above.
                        Dim SecondForm As New FrmWin02
                        If (ComboBox2.SelectedIndex = 3) Then
                            SecondForm.DispMode = 2
                        Else
                            SecondForm.DispMode = 3
                        End If
                        SecondForm.HinCode = bScode
                        SecondForm.SelDate = CStr(DateTimePicker1.Value)
                        SecondForm.ShowDialog()
                        SecondForm.Dispose()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Opens the item master lookup; an empty HinCode on return leaves TextBox1 unchanged.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' 物品マスタ検索
        Dim SecondForm As New FrmWin31
        SecondForm.ShowDialog()
        If (SecondForm.HinCode <> "") Then
            TextBox1.Text = SecondForm.HinCode
        End If
        SecondForm.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the shelf master lookup; an empty LocCode on return leaves TextBox7 unchanged.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' 棚マスタ検索
        Dim SecondForm As New FrmWin33
        SecondForm.ShowDialog()
        If (SecondForm.LocCode <> "") Then
            TextBox7.Text = SecondForm.LocCode
        End If
        SecondForm.Dispose()
    End Sub

    ''' <summary>
    ''' Search button. The old binding and result are cleared first, so if the new search fails or
    ''' is refused, export and labels see GridDT as Nothing and stop.
    ''' </summary>
    Private Sub BtnFnc03_Click(sender As Object, e As EventArgs) Handles BtnFnc03.Click
        DataGridView1.DataSource = Nothing
        GridDT = Nothing
        ' Set before the search runs, so a refused or failed search still changes GridMode; that
        ' is harmless because GridDT stays Nothing.
        GridMode = ComboBox2.SelectedIndex
        ' データ検索
        Select Case (ComboBox2.SelectedIndex)
            ' Index 0: one row per stock record.
            Case 0
                DataFind1()
            ' Index 1: totals per shelf and item.
            Case 1
                DataFind2()
            ' Index 2: totals per item over all shelves.
            Case 2
                DataFind3()
            ' Index 3: totals per item with planned incoming and outgoing quantities.
            Case 3
                DataFind4()
            Case 4
                ' ZaiDateChk returns True when its 実績日付 is later than the picker date; the dated
                ' search is then refused.
                If (ZaiDateChk() = True) Then
                    MsgBox("指定された在庫確定日以前のデータは検索できません。", MsgBoxStyle.Exclamation, "警告")
                Else
                    ' Index 4: per-item stock as of the picker date, built through the temp table.
                    DataFind5()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Exports GridDT to a spreadsheet or CSV file, chosen by the same INI key that set the button
    ''' caption.
    ''' </summary>
    Private Sub BtnFnc08_Click(sender As Object, e As EventArgs) Handles BtnFnc08.Click
        ' Excel出力
        If (GridDT Is Nothing) Then
            '未入力のメッセージボックスの表示
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' The message wording follows the INI key: 0 means spreadsheet and anything else CSV.
        If (GridDT.Rows.Count = 0) Then
            If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO21")) = 0) Then
                '未入力のメッセージボックスの表示
                MsgBox("Excel出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Else
                '未入力のメッセージボックスの表示
                MsgBox("Csv出力できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            End If
            Exit Sub
        End If

        ' Gives GridDT columns captions by position for the layout GridMode says it has; each set
        ' of positions matches the SELECT list of the DataFind method for that view. Columns not
        ' listed keep their DataTable column name as caption.
        Select Case (GridMode)
            '物品CDを個別で表示
            Case 0
                ' View 0 layout from DataFind1: 0 shelf code, 1 shelf name, 2 item code, 4
                ' category, 5 shape, 6 lot, 11 to 13 the three その他 fields, 14 supplier code, 16
                ' and 17 in and out dates.
                GridDT.Columns(0).Caption = "棚番CD "
                GridDT.Columns(1).Caption = "棚番名 "
                GridDT.Columns(2).Caption = "物品CD "
                GridDT.Columns(4).Caption = "カテゴリ"
                GridDT.Columns(5).Caption = "形状・寸法"
                GridDT.Columns(6).Caption = "LotNo."
                GridDT.Columns(11).Caption = "備考１"
                GridDT.Columns(12).Caption = "備考２"
                GridDT.Columns(13).Caption = "備考３"
                GridDT.Columns(14).Caption = "仕入先CD "
                GridDT.Columns(16).Caption = "最終入庫日"
                GridDT.Columns(17).Caption = "最終出庫日"
                ' Columns 18 and 19 of view 0 are 最低在庫数 and メーカー; both get the caption 非表示.
                GridDT.Columns(18).Caption = "非表示"
                GridDT.Columns(19).Caption = "非表示"
                '物品CDを棚別で集計
            Case 1
                ' View 1 layout from DataFind2, which has no lot or supplier columns, so the その他
                ' fields sit at 8 to 10.
                GridDT.Columns(0).Caption = "棚番CD "
                GridDT.Columns(1).Caption = "棚番名 "
                GridDT.Columns(2).Caption = "物品CD "
                GridDT.Columns(4).Caption = "カテゴリ"
                GridDT.Columns(5).Caption = "形状・寸法"
                GridDT.Columns(8).Caption = "備考１"
                GridDT.Columns(9).Caption = "備考２"
                GridDT.Columns(10).Caption = "備考３"
                '物品CDを全棚で集計
            Case 2
                ' View 2 layout from DataFind3, which starts at the item code because it has no
                ' shelf columns.
                GridDT.Columns(0).Caption = "物品CD "
                GridDT.Columns(2).Caption = "カテゴリ"
                GridDT.Columns(3).Caption = "形状・寸法"
                GridDT.Columns(6).Caption = "備考１"
                GridDT.Columns(7).Caption = "備考２"
                GridDT.Columns(8).Caption = "備考３"
                '物品CDを全棚で集計(予定数)
            Case 3
                ' View 3 layout from DataFind4, where the five quantity columns push the その他
                ' fields to 10 to 12.
                GridDT.Columns(0).Caption = "物品CD "
                GridDT.Columns(2).Caption = "カテゴリ"
                GridDT.Columns(3).Caption = "形状・寸法"
                GridDT.Columns(10).Caption = "備考１"
                GridDT.Columns(11).Caption = "備考２"
                GridDT.Columns(12).Caption = "備考３"
                '物品CDを全棚で集計(期日指定)
            Case 4
                ' View 4 uses the same column positions as view 2, because DataFind5 selects the
                ' same nine columns from the temp table.
                GridDT.Columns(0).Caption = "物品CD "
                GridDT.Columns(2).Caption = "カテゴリ"
                GridDT.Columns(3).Caption = "形状・寸法"
                GridDT.Columns(6).Caption = "備考１"
                GridDT.Columns(7).Caption = "備考２"
                GridDT.Columns(8).Caption = "備考３"

        End Select

        '「ファイルに保存」ダイアログボックスを表示する
        If (Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "EXP-FILE-TYPE", "PRO21")) = 0) Then
            ' Spreadsheet branch: the default name is 在庫一覧表 and the dialog opens in the desktop
            ' folder.
            Dim SaveFileDlg As New SaveFileDialog
            SaveFileDlg.Title = "Excel出力"
            SaveFileDlg.FileName = "在庫一覧表"
            SaveFileDlg.DefaultExt = "Xlsx"
            SaveFileDlg.Filter = "Excel File (*.Xlsx)|*.Xlsx|Excel File (*.Xls)|*.Xls|すべてのファイル|*.*"
            SaveFileDlg.InitialDirectory = strDisktopPathName
            ' Cancelling the dialog writes nothing.
            If (SaveFileDlg.ShowDialog() = DialogResult.OK) Then
                ' The last argument is 1 exactly when view 3 was searched with CheckBox1
                ' unchecked, the one case where DataFind4 set a RowFilter on GridDT.DefaultView;
                ' every other case passes 0.
                If (GridMode = 3 And CheckBox1.Checked = False) Then
                    XlsFileMake(GridDT, SaveFileDlg.FileName, 1)
                Else
                    XlsFileMake(GridDT, SaveFileDlg.FileName, 0)
                End If
            End If
            SaveFileDlg.Dispose()
        Else
            ' CSV branch, with the same default file name and folder as the spreadsheet branch.
            Dim SaveFileDlg As New SaveFileDialog
            SaveFileDlg.Title = "CsvFile出力"
            SaveFileDlg.FileName = "在庫一覧表"
            SaveFileDlg.DefaultExt = "Csv"
            SaveFileDlg.Filter = "Csv File (*.Csv;*.Txt)|*.Csv;*.Txt|すべてのファイル|*.*"
            SaveFileDlg.InitialDirectory = strDisktopPathName
            If (SaveFileDlg.ShowDialog() = DialogResult.OK) Then
                ' Same flag rule as the spreadsheet branch.
                If (GridMode = 3 And CheckBox1.Checked = False) Then
                    CsvFileMake(GridDT, SaveFileDlg.FileName, 1)
                Else
                    CsvFileMake(GridDT, SaveFileDlg.FileName, 0)
                End If
            End If
            SaveFileDlg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Prints labels for grid rows, either by sending them to the report engine or by writing a CSV
    ''' and starting an external label program.
    ''' </summary>
    Private Sub BtnFnc09_Click(sender As Object, e As EventArgs) Handles BtnFnc09.Click
        Dim Row As Integer
        ' No search has run, or the last one failed.
        If (GridDT Is Nothing) Then
            '未入力のメッセージボックスの表示
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' The search returned no rows, so there is nothing to print.
        If (GridDT.Rows.Count = 0) Then
            '未入力のメッセージボックスの表示
            MsgBox("ラベル発行できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' Label fields are read from columns 2, 3, 5, 6, 7, 10, 18 and 19 at view 0 positions, so
        ' every other view is refused.
        If (GridMode <> 0) Then
            MsgBox("集計条件指定の場合はラベル発行できません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' ラベル書式指定無しの場合ＥＸＩＴ
        If (gLabelSelect = 0) Then
            ' gLabelSelect 0 means no label format is configured.
            MsgBox("ラベル書式が選択されていません", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        'プリンター選択無しの場合ＥＸＩＴ
        If (Trim(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")) = "") Then
            ' The printer name comes from the INI key LABEL/PRINTER; an empty or blank value stops
            ' printing.
            MsgBox("ラベルプリンタが選択されていません", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        'ラベル発行モード選択ＦＯＲＭののインスタンス作成
        Dim SecondForm As New FrmWin21
        ' PrnMode is preset to 0 so that closing the mode dialog without a choice leaves 0 and the
        ' sub exits.
        SecondForm.PrnMode = 0
        SecondForm.ShowDialog()
        If (SecondForm.PrnMode = 0) Then
            Exit Sub
        End If

        ' Holds grid row indexes to print.
        Dim SelectRow As New ArrayList
        Select Case (SecondForm.PrnMode)
            ' Modes 1 and 2 take the selected rows; mode 1 later stops after the first label.
            Case 1, 2      ' 選択ラベルのみ
                ' SelectedRows comes in selection order, not grid order, so the list is sorted
                ' afterwards; after sorting, mode 1 prints the selected row with the lowest index.
                For Each dr As DataGridViewRow In DataGridView1.SelectedRows
                    SelectRow.Add(dr.Index)
                Next
            ' Mode 3 takes every grid row, by index in display order.
            Case 3      ' 全てのラベル
                For Row = 0 To DataGridView1.RowCount - 1 Step 1
                    SelectRow.Add(Row)
                Next
        End Select
        ' Modes 1 and 2 with no row selected end here.
        If (SelectRow.Count < 1) Then
            MsgBox("ラベル発行するデータを選択して下さい。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' 選択された行をソートする
        SelectRow.Sort()

        ' The printer name is read again from the INI key checked above.
        Dim pPrinterName As String = getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")
        ' The print wrapper works through the drawing control on FrmPro01, which also opens the
        ' report forms below.
        Dim CfgCoObj As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
        Dim LBuff As String

        ' Reset to 0 so a size selection dialog closed without a choice leaves 0 and printing
        ' stops.
        gLabelSize = 0
        ' gLabelSelect 1 asks the user for a size through FrmProLb, which reports its choice in
        ' gLabelSize; any other nonzero gLabelSelect is used directly as the size.
        If (gLabelSelect = 1) Then
            Dim FrmWin53 As New FrmProLb
            FrmWin53.LabelType = 0
            FrmWin53.ShowDialog()
            FrmWin53.Dispose()
            If (gLabelSize = 0) Then
                Exit Sub
            End If
        Else
            gLabelSize = gLabelSelect
        End If


        ' Sizes 9 and 10 skip the report engine: rows are written to TEPRA.CSV in the application
        ' folder and an external program is started with a template from the Crf folder, 9 and 10
        ' each using their own template.
        If (gLabelSize = 9 Or gLabelSize = 10) Then
            Dim SpcPath As String = ""
            Dim SpcPathTp1 As String = ""
            Dim SpcPathTp2 As String = ""
            SpcPathTp1 = strAppRunPathName & "\TEPRA.CSV"
            If (gLabelSize = 9) Then
                SpcPathTp2 = strAppRunPathName & "\Crf\TepraB.Tpe"
            Else
                SpcPathTp2 = strAppRunPathName & "\Crf\TepraQ.Tpe"
            End If

            ' The program path is looked for under both program-files folders; if neither exists,
            ' nothing is written.
            If (IO.File.Exists("C:\PROGRAM FILES (X86)\KING JIM\TEPRA SPC10\SPC10.EXE")) Then
                SpcPath = "C:\PROGRAM FILES (X86)\KING JIM\TEPRA SPC10\SPC10.EXE"
            ElseIf (System.IO.File.Exists("C:\PROGRAM FILES\KING JIM\TEPRA SPC10\SPC10.EXE")) Then
                SpcPath = "C:\PROGRAM FILES\KING JIM\TEPRA SPC10\SPC10.EXE"
            End If
            If (SpcPath = "") Then
                MsgBox("TEPRA SPC10 がインストールされていません。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If

            Dim writer1 As IO.StreamWriter
            ' False overwrites any existing file; the text is encoded as Shift-JIS.
            writer1 = New IO.StreamWriter(SpcPathTp1, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Dim LSTR As String

            'ラベルの発行処理
            For Row = 0 To SelectRow.Count - 1 Step 1
                ' Size 9 puts only the item code in the last CSV field; size 10 puts a fixed
                ' 40-character string.
                If (gLabelSize = 9) Then
                    LBuff = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                Else
                    ' Item code padded right to 20 characters, lot padded right to 10, then 0
                    ' right-aligned in 10. For example, code AB12 and lot L5 give AB12 plus 16
                    ' spaces, L5 plus 8 spaces, then 9 spaces and 0.
                    LBuff = String.Format("{0, -20}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value) & String.Format("{0, -10}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value) & String.Format("{0, 10}", 0)
                End If

                ' One CSV line per label: quoted code, quoted name, quoted lot, the stock as a
                ' plain integer, then the quoted LBuff.
                LSTR = ""
                LSTR = LSTR & """" & DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value & ""","
                LSTR = LSTR & """" & DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value & ""","
                LSTR = LSTR & """" & DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value & ""","
                ' Column 7 is the stock quantity in view 0; the format "#####0" writes 12 as 12
                ' and 0 as 0, with no thousands separators. A value that does not parse as an
                ' integer throws here.
                LSTR = LSTR & Format(Integer.Parse(DataGridView1.Rows(SelectRow.Item(Row)).Cells(7).Value), "#####0") & ","
                LSTR = LSTR & """" & LBuff & """"

                ' Writing happens before the program is started, so its input file is complete.
                writer1.WriteLine(LSTR)
            Next
            ' The file is closed before the external program starts so that the full contents are
            ' on disk.
            writer1.Close()
            ' Arguments passed: the quoted template path, the quoted CSV path, then "1", "/TW
            ' -off" and "/p". The program runs without being waited for.
            System.Diagnostics.Process.Start(SpcPath, """" & SpcPathTp2 & """" & ",""" & SpcPathTp1 & """" & ", ""1"", ""/TW -off"", ""/p""")

            ' Sizes 9 and 10 end here and never reach the report engine or the Catch below.
            Exit Sub
        End If

        ' Any exception in this block, including the ones thrown on nonzero return codes, shows
        ' its message and aborts the print job through vPrintAbort.
        Try

            ' iPrintStart opens a job on the INI printer, and any nonzero return is turned into an
            ' exception.
            Dim iRet As Integer
            ' プリントスタート処理
            iRet = CfgCoObj.iPrintStart(0, pPrinterName, "", "CoReports Document")
            ' エラーチェック
            If (iRet <> 0) Then
                Throw New System.ApplicationException("Print Start Error. (" & iRet.ToString & ")")
            End If

            Dim CrForm As CoReports.CrForm
            ' Each supported size opens its own form file from the Crf folder; the same form is
            ' reused for every row and cleared before each label.
            Select Case (gLabelSize)
                Case 2
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\060-040-B1.Crf")
                Case 3
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\055-015-Q1.Crf")
                Case 4
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\060-040-Q1.Crf")
                Case 5
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\060-030-Q1.Crf")
                Case 6
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\070-025-Q1.Crf")
                Case 7
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\070-030-Q1.Crf")
                Case 8
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\070-025-B1.Crf")
                Case 11
                    CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\Letter-Q1.Crf")
                ' Any other size leaves CrForm as Nothing, so the first call on it inside the loop
                ' throws and the Catch aborts the job.
                Case Else
                    CrForm = Nothing
            End Select
            ' One PrintOut per selected row, in sorted index order.
            For Row = 0 To SelectRow.Count - 1 Step 1
                '対象レポートを開く処理
                With CrForm
                    '画面フィールドクリア
                    .ClearAllFields()

                    '画面フィールドに値を設定する処理
                    Select Case (gLabelSize)
                        Case 2
                            ' HED01 gets today's date as yyyy/MM/dd.
                            .CrObjects("HED01").Text = Format(Date.Now, "yyyy/MM/dd")
                            ' Item code goes into two fields, and the lot into two fields further
                            ' down.
                            .CrObjects("MEI01_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                            .CrObjects("MEI02_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                            .CrObjects("MEI03_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value
                            .CrObjects("MEI04_01").Text = " "
                            .CrObjects("MEI05_01").Text = Format(Integer.Parse(DataGridView1.Rows(SelectRow.Item(Row)).Cells(7).Value), "#####0")
                            .CrObjects("MEI06_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value
                            .CrObjects("MEI07_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value
                            .CrObjects("MEI08_01").Text = " "
                            ' Column 10 is 払出単価 in view 0; "###,###,##0.##" shows 1234.5 as
                            ' 1,234.5 and 0 as 0.
                            .CrObjects("MEI09_01").Text = Format(Double.Parse(DataGridView1.Rows(SelectRow.Item(Row)).Cells(10).Value), "###,###,##0.##")
                        ' Sizes 3 and 6 fill the same four fields, with the QR code carrying the
                        ' same 40-character code, lot and zero string used for size 10.
                        Case 3, 6
                            ' LBuff is rebuilt for each row, so every QR code carries that row's
                            ' own code and lot.
                            LBuff = String.Format("{0, -20}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value) & String.Format("{0, -10}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value) & String.Format("{0, 10}", 0)
                            .CrObjects("MEI01_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                            .CrObjects("MEI02_01").CrQR.Data = LBuff
                            .CrObjects("MEI03_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value
                            .CrObjects("MEI04_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value
                        ' Like size 2, but MEI02_01 is a QR code and the second lot field is
                        ' blank.
                        Case 4
                            LBuff = String.Format("{0, -20}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value) & String.Format("{0, -10}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value) & String.Format("{0, 10}", 0)
                            .CrObjects("HED01").Text = Format(Date.Now, "yyyy/MM/dd")
                            .CrObjects("MEI01_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                            .CrObjects("MEI02_01").CrQR.Data = LBuff
                            .CrObjects("MEI03_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value
                            .CrObjects("MEI04_01").Text = " "
                            .CrObjects("MEI05_01").Text = Format(Integer.Parse(DataGridView1.Rows(SelectRow.Item(Row)).Cells(7).Value), "#####0")
                            .CrObjects("MEI06_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value
                            .CrObjects("MEI07_01").Text = " "
                            .CrObjects("MEI08_01").Text = " "
                            .CrObjects("MEI09_01").Text = Format(Double.Parse(DataGridView1.Rows(SelectRow.Item(Row)).Cells(10).Value), "###,###,##0.##")
                        ' Adds shape (column 5) and shelf name (column 1) to the QR layout.
                        Case 5
                            LBuff = String.Format("{0, -20}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value) & String.Format("{0, -10}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value) & String.Format("{0, 10}", 0)
                            .CrObjects("MEI01_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                            .CrObjects("MEI02_01").CrQR.Data = LBuff
                            .CrObjects("MEI03_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value
                            ' Column 5 is 形状寸法 and column 1 is 棚番名 in view 0.
                            .CrObjects("MEI04_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(5).Value
                            .CrObjects("MEI05_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(1).Value
                            .CrObjects("MEI06_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value
                            .CrObjects("MEI07_01").Text = Format(Double.Parse(DataGridView1.Rows(SelectRow.Item(Row)).Cells(10).Value), "###,###,##0.##")
                        ' Column 18 is 最低在庫数 in view 0; zero prints an empty field instead of 0.
                        Case 7
                            LBuff = String.Format("{0, -20}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value) & String.Format("{0, -10}", DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value) & String.Format("{0, 10}", 0)
                            .CrObjects("HED01").Text = Format(Date.Now, "yyyy/MM/dd")
                            .CrObjects("MEI01_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                            .CrObjects("MEI02_01").CrQR.Data = LBuff
                            .CrObjects("MEI03_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(5).Value
                            .CrObjects("MEI04_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(6).Value
                            .CrObjects("MEI05_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value
                            If (DataGridView1.Rows(SelectRow.Item(Row)).Cells(18).Value = 0) Then
                                .CrObjects("MEI06_01").Text = ""
                            Else
                                .CrObjects("MEI06_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(18).Value
                            End If
                        ' Column 19 is メーカー in view 0.
                        Case 8
                            .CrObjects("HED01").Text = Format(Date.Now, "yyyy/MM/dd")
                            .CrObjects("MEI01_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                            .CrObjects("MEI02_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                            .CrObjects("MEI03_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value
                            .CrObjects("MEI04_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(19).Value
                            .CrObjects("MEI05_01").Text = Format(Integer.Parse(DataGridView1.Rows(SelectRow.Item(Row)).Cells(7).Value), "#####0")
                        ' Size 11 repeats the same values across several fields on one form,
                        ' including two QR codes that carry only the item code.
                        Case 11
                            ' Column 2 is the item code in view 0.
                            Dim strHinCtrl As Object = DataGridView1.Rows(SelectRow.Item(Row)).Cells(2).Value
                            ' strHinNo takes column 0, the shelf code in view 0.
                            Dim strHinNo As String = DataGridView1.Rows(SelectRow.Item(Row)).Cells(0).Value
                            .CrObjects("MEI01_01").Text = strHinCtrl
                            .CrObjects("MEI01_02").Text = strHinCtrl
                            .CrObjects("MEI01_03").Text = strHinCtrl
                            .CrObjects("MEI02_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value
                            .CrObjects("MEI02_02").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value
                            .CrObjects("MEI02_03").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(3).Value
                            .CrObjects("MEI03_01").Text = strHinNo
                            .CrObjects("MEI03_02").Text = strHinNo
                            .CrObjects("MEI04_01").CrQR.Data = strHinCtrl
                            .CrObjects("MEI04_02").CrQR.Data = strHinCtrl
                            .CrObjects("MEI05_01").Text = Format(Date.Now, "yyyy/MM/dd")
                            .CrObjects("MEI06_01").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(5).Value
                            .CrObjects("MEI06_02").Text = DataGridView1.Rows(SelectRow.Item(Row)).Cells(5).Value
                    End Select

                    ' 印刷実行処理
                    iRet = .PrintOut()
                    ' エラーチェック
                    If (iRet <> 0) Then
                        ' The engine message for the code goes into the exception and is shown by
                        ' the Catch.
                        Throw New System.Exception("Err:PrintOut(" & CfgCoObj.sGetErrMessage(iRet))
                    End If
                End With

                ' Mode 1 prints only the first label, from the selected row with the lowest index.
                If (SecondForm.PrnMode = 1) Then Exit For
            Next

            ' プリントエンド処理
            iRet = CfgCoObj.iPrintEnd(0, FrmPro01)
            ' The job is closed against FrmPro01; a nonzero return is reported through the Catch.
            If iRet <> 0 Then
                Throw New System.ApplicationException("Print End Error. " & iRet.ToString & ")")
            End If
        Catch
            ' Err.Description holds the message of the caught exception.
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
            ' Aborts the open job so that no partial output stays pending.
            CfgCoObj.vPrintAbort(0)
        End Try
        ' Reached after both a normal finish and a caught error; the earlier Exit Sub paths leave
        ' before it.
        SecondForm.Dispose()
    End Sub

    ''' <summary>
    ''' Closes the form, which runs FrmPro21_FormClosing.
    ''' </summary>
    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click
        ' 終了処理
        Me.Close()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can be placed between quotes in the SQL text; for
    ''' example O'Neil becomes O''Neil. % and _ are left as they are, so they still act as LIKE
    ''' wildcards.
    ''' </summary>
    Private Function SqlEsc(ByVal Buff As String) As String
        ' SQL文字列内の単一引用符をエスケープする
        Return Replace(Buff, "'", "''")
    End Function

    ''' <summary>
    ''' View 0: one row per stock record, with shelf, lot, prices, supplier and dates.
    ''' </summary>
    Private Sub DataFind1()
        ' 物品単位で表示
        If (GridDT IsNot Nothing) Then
            GridDT = Nothing
        End If

        ' ＣＬＡＳＳインスタンスの生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
        ' The LEFT JOIN from the item master returns items that have no stock record with NULL
        ' stock columns. Selected positions used elsewhere: 7 stock, 10 払出単価, 18 最低在庫数, 19 メーカー.
        Dim SQLDEL As String = "SELECT B.棚番コード, C.棚番名, A.物品コード, A.物品名, A.型式, A.形状寸法, IFNULL(B.ロット番号, '') ロット番号, IFNULL(B.在庫数, 0) 在庫数, A.単位, CAST(IFNULL(B.受入単価, 0) AS REAL) 受入単価, A.払出単価, A.その他1, A.その他2, A.その他3, B.仕入先コード, D.仕入先名, B.入庫日付, B.出庫日付, A.最低在庫数, A.メーカー FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C ON (B.棚番コード = C.棚番コード) LEFT OUTER JOIN 仕入先マスタ D ON (B.仕入先コード = D.仕入先コード) WHERE A.物品コード IS NOT NULL"
        If (Trim(TextBox1.Text) <> "") Then
            ' Text filters are substring matches after trimming; an empty or blank box adds no
            ' condition.
            SQLDEL = SQLDEL & " AND A.物品コード LIKE '%" & SqlEsc(Trim(TextBox1.Text)) & "%'"
        End If
        If (Trim(TextBox2.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.物品名 LIKE '%" & SqlEsc(Trim(TextBox2.Text)) & "%'"
        End If
        If (Trim(ComboBox1.Text) <> "") Then
            ' The category uses LIKE with no % around it, so it matches the whole value.
            SQLDEL = SQLDEL & " AND A.型式 LIKE '" & SqlEsc(Trim(ComboBox1.Text)) & "'"
        End If
        If (Trim(TextBox4.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他1 LIKE '%" & SqlEsc(Trim(TextBox4.Text)) & "%'"
        End If
        If (Trim(TextBox5.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他2 LIKE '%" & SqlEsc(Trim(TextBox5.Text)) & "%'"
        End If
        If (Trim(TextBox6.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他3 LIKE '%" & SqlEsc(Trim(TextBox6.Text)) & "%'"
        End If
        If (Trim(TextBox7.Text) <> "") Then
            ' Shelf and lot conditions test the joined tables, so any of them also drops items
            ' with no stock record, because NULL fails LIKE.
            SQLDEL = SQLDEL & " AND C.棚番コード LIKE '%" & SqlEsc(Trim(TextBox7.Text)) & "%'"
        End If
        If (Trim(TextBox8.Text) <> "") Then
            SQLDEL = SQLDEL & " AND B.ロット番号 LIKE '%" & SqlEsc(Trim(TextBox8.Text)) & "%'"
        End If
        If (CheckBox1.Checked = False) Then
            ' NULL <> 0 is not true in SQL, so with the box unchecked, items with no stock record
            ' are dropped along with zero-stock rows; with it checked they appear with stock 0 and
            ' an empty lot.
            SQLDEL = SQLDEL & " AND B.在庫数 <> 0"
        End If
        SQLDEL = SQLDEL & " ORDER BY A.物品コード, B.棚番コード, B.ロット番号"
        ' A Nothing return is treated as a query error.
        GridDT = CDbCtrl.SelectDbByCmdTable(SQLDEL)
        ' データ取り出しエラーの場合はＥＸＩＴ
        If (GridDT Is Nothing) Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        ' Headers are set by the SELECT positions above; unlisted columns keep their SQL names.
        DataGridView1.DataSource = GridDT
        DataGridView1.Columns(0).HeaderText = "棚番CD　"
        DataGridView1.Columns(2).HeaderText = "物品CD　"
        DataGridView1.Columns(4).HeaderText = "カテゴリ　"
        DataGridView1.Columns(5).HeaderText = "形状・寸法　"
        DataGridView1.Columns(6).HeaderText = "LotNo.　"
        DataGridView1.Columns(11).HeaderText = "備考１　"
        DataGridView1.Columns(12).HeaderText = "備考２　"
        DataGridView1.Columns(13).HeaderText = "備考３　"
        DataGridView1.Columns(14).HeaderText = "仕入先CD　"
        DataGridView1.Columns(16).HeaderText = "最終入庫日　"
        DataGridView1.Columns(17).HeaderText = "最終出庫日　"
        '最低在庫数用フィールド不要
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Columns 9 and 10 are the two unit prices; they are right-aligned like the stock.
        DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Column 18 (最低在庫数) is hidden on screen but stays in GridDT, where export and size 7
        ' labels still use it.
        DataGridView1.Columns(18).Visible = False
        'どのカラムもプログラマブルソートを受け入れないモードにする
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            ' Every column is made unsortable first; a chosen few are made sortable again at the
            ' end.
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        '列幅を自動調整する
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        ' Widths computed under DisplayedCells are kept in each column's Tag so they can be
        ' applied again once auto-sizing is turned off; without this, turning auto-size off would
        ' not keep the fitted widths and without turning it off the user could not resize.
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next
        'AutoSizeColumnsModeプロパティをNoneにして、列幅の自動調整を無効にする
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        '自動調整された列幅に戻す
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            ' Applies the saved fitted widths as fixed widths.
            DataGridView1.Columns(i).Width = CInt(DataGridView1.Columns(i).Tag)
        Next
        '列幅を変更できるようにする
        DataGridView1.AllowUserToResizeColumns = True

        ' Re-enables header sorting on shelf code, item code, category and stock.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(7).SortMode = DataGridViewColumnSortMode.Automatic
    End Sub

    ''' <summary>
    ''' View 1: stock summed per shelf and item. The &lt;&gt; 0 filter is applied to each stock row
    ''' before grouping; for example, a shelf holding lots of 3 and 0 of an item shows one row with
    ''' 3.
    ''' </summary>
    Private Sub DataFind2()
        ' 物品単位、棚単位で表示
        If (GridDT IsNot Nothing) Then
            GridDT = Nothing
        End If

        ' ＣＬＡＳＳインスタンスの生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
        ' Grouping also includes B.棚番コード, so items with no stock record collapse into one row with
        ' a NULL shelf and stock 0 when CheckBox1 is checked.
        Dim SQLDEL As String = "SELECT B.棚番コード, C.棚番名, A.物品コード, A.物品名, A.型式, A.形状寸法, IFNULL(SUM(B.在庫数), 0) 在庫数, A.単位, A.その他1, A.その他2, A.その他3 FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C ON (B.棚番コード = C.棚番コード) WHERE A.物品コード IS NOT NULL"
        If (Trim(TextBox1.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.物品コード LIKE '%" & SqlEsc(Trim(TextBox1.Text)) & "%'"
        End If
        If (Trim(TextBox2.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.物品名 LIKE '%" & SqlEsc(Trim(TextBox2.Text)) & "%'"
        End If
        If (Trim(ComboBox1.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.型式 LIKE '" & SqlEsc(Trim(ComboBox1.Text)) & "'"
        End If
        If (Trim(TextBox4.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他1 LIKE '%" & SqlEsc(Trim(TextBox4.Text)) & "%'"
        End If
        If (Trim(TextBox5.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他2 LIKE '%" & SqlEsc(Trim(TextBox5.Text)) & "%'"
        End If
        If (Trim(TextBox6.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他3 LIKE '%" & SqlEsc(Trim(TextBox6.Text)) & "%'"
        End If
        If (Trim(TextBox7.Text) <> "") Then
            SQLDEL = SQLDEL & " AND C.棚番コード LIKE '%" & SqlEsc(Trim(TextBox7.Text)) & "%'"
        End If
        If (Trim(TextBox8.Text) <> "") Then
            SQLDEL = SQLDEL & " AND B.ロット番号 LIKE '%" & SqlEsc(Trim(TextBox8.Text)) & "%'"
        End If
        If (CheckBox1.Checked = False) Then
            SQLDEL = SQLDEL & " AND B.在庫数 <> 0"
        End If
        SQLDEL = SQLDEL & " GROUP BY B.棚番コード, C.棚番名, A.物品コード, A.物品名, A.型式, A.形状寸法,"
        SQLDEL = SQLDEL & " A.単位, A.その他1, A.その他2, A.その他3"
        SQLDEL = SQLDEL & " ORDER BY B.棚番コード, A.物品コード"
        GridDT = CDbCtrl.SelectDbByCmdTable(SQLDEL)
        ' データ取り出しエラーの場合はＥＸＩＴ
        If (GridDT Is Nothing) Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT
        DataGridView1.Columns(0).HeaderText = "棚番CD　"
        DataGridView1.Columns(2).HeaderText = "物品CD　"
        DataGridView1.Columns(4).HeaderText = "カテゴリ　"
        DataGridView1.Columns(5).HeaderText = "形状・寸法　"
        '最低在庫数用フィールド不要
        '集計項目
        DataGridView1.Columns(8).HeaderText = "備考１　"
        ' Positions 8 to 10 are the その他 fields in this shorter SELECT.
        DataGridView1.Columns(9).HeaderText = "備考２　"
        DataGridView1.Columns(10).HeaderText = "備考３　"
        ' Column 6 is the summed stock.
        DataGridView1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        'どのカラムもプログラマブルソートを受け入れないモードにする
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            ' Same sorting and width handling as DataFind1.
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        '列幅を自動調整する
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        ' Stores the fitted widths in Tag, as in DataFind1.
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next
        'AutoSizeColumnsModeプロパティをNoneにして、列幅の自動調整を無効にする
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        '自動調整された列幅に戻す
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            ' Applies the stored widths as fixed widths.
            DataGridView1.Columns(i).Width = CInt(DataGridView1.Columns(i).Tag)
        Next
        '列幅を変更できるようにする
        DataGridView1.AllowUserToResizeColumns = True

        ' Re-enables sorting on shelf code, item code and summed stock.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(6).SortMode = DataGridViewColumnSortMode.Automatic
    End Sub

    ''' <summary>
    ''' View 2: stock summed per item over all shelves. Shelf and lot filters still limit which
    ''' stock rows are summed.
    ''' </summary>
    Private Sub DataFind3()
        ' 全棚単位で表示
        If (GridDT IsNot Nothing) Then
            GridDT = Nothing
        End If

        ' ＣＬＡＳＳインスタンスの生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
        ' The shelf master is joined only so that the TextBox7 condition can test C.棚番コード.
        Dim SQLDEL As String = "SELECT A.物品コード, A.物品名, A.型式, A.形状寸法, IFNULL(SUM(B.在庫数), 0) 在庫数, A.単位, A.その他1, A.その他2, A.その他3 FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C ON (B.棚番コード = C.棚番コード) WHERE A.物品コード IS NOT NULL"
        If (Trim(TextBox1.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.物品コード LIKE '%" & SqlEsc(Trim(TextBox1.Text)) & "%'"
        End If
        If (Trim(TextBox2.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.物品名 LIKE '%" & SqlEsc(Trim(TextBox2.Text)) & "%'"
        End If
        If (Trim(ComboBox1.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.型式 LIKE '" & SqlEsc(Trim(ComboBox1.Text)) & "'"
        End If
        If (Trim(TextBox4.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他1 LIKE '%" & SqlEsc(Trim(TextBox4.Text)) & "%'"
        End If
        If (Trim(TextBox5.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他2 LIKE '%" & SqlEsc(Trim(TextBox5.Text)) & "%'"
        End If
        If (Trim(TextBox6.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他3 LIKE '%" & SqlEsc(Trim(TextBox6.Text)) & "%'"
        End If
        If (Trim(TextBox7.Text) <> "") Then
            SQLDEL = SQLDEL & " AND C.棚番コード LIKE '%" & SqlEsc(Trim(TextBox7.Text)) & "%'"
        End If
        If (Trim(TextBox8.Text) <> "") Then
            SQLDEL = SQLDEL & " AND B.ロット番号 LIKE '%" & SqlEsc(Trim(TextBox8.Text)) & "%'"
        End If
        If (CheckBox1.Checked = False) Then
            SQLDEL = SQLDEL & " AND B.在庫数 <> 0"
        End If
        SQLDEL = SQLDEL & " GROUP BY A.物品コード, A.物品名, A.型式, A.形状寸法, A.単位,"
        SQLDEL = SQLDEL & " A.その他1, A.その他2, A.その他3"
        SQLDEL = SQLDEL & " ORDER BY A.物品コード"
        GridDT = CDbCtrl.SelectDbByCmdTable(SQLDEL)
        ' データ取り出しエラーの場合はＥＸＩＴ
        If (GridDT Is Nothing) Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT
        DataGridView1.Columns(0).HeaderText = "物品CD　"
        DataGridView1.Columns(2).HeaderText = "カテゴリ　"
        DataGridView1.Columns(3).HeaderText = "形状・寸法　"
        '棚、在庫、最低在庫数用フィールド不要
        '集計項目
        DataGridView1.Columns(6).HeaderText = "備考１　"
        DataGridView1.Columns(7).HeaderText = "備考２　"
        DataGridView1.Columns(8).HeaderText = "備考３　"
        ' Column 4 is the summed stock.
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        'どのカラムもプログラマブルソートを受け入れないモードにする
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            ' Same sorting and width handling as DataFind1.
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        '列幅を自動調整する
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        ' Stores the fitted widths in Tag, as in DataFind1.
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next
        'AutoSizeColumnsModeプロパティをNoneにして、列幅の自動調整を無効にする
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        '自動調整された列幅に戻す
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            ' Applies the stored widths as fixed widths.
            DataGridView1.Columns(i).Width = CInt(DataGridView1.Columns(i).Tag)
        Next
        '列幅を変更できるようにする
        DataGridView1.AllowUserToResizeColumns = True

        ' Re-enables sorting on item code and summed stock.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
    End Sub

    ''' <summary>
    ''' View 3: per-item totals with planned quantities. The SQL sets 出荷予定数 and 入荷予定数 to 0 and both
    ''' 使用可能数 and 最終在庫数 to the stock; the planned reads below overwrite them for items that have
    ''' planned rows.
    ''' </summary>
    Private Sub DataFind4()
        ' 全棚単位(予定数含む）
        If (GridDT IsNot Nothing) Then
            GridDT = Nothing
        End If

        ' ＣＬＡＳＳインスタンスの生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
        ' Columns: 0 code, 4 stock, 6 planned out, 7 usable, 8 planned in, 9 final stock, 10 to 12
        ' その他. There is no zero-stock condition in SQL, because an item with no stock can still
        ' have planned quantities.
        Dim SQLDEL As String = "SELECT A.物品コード, A.物品名, A.型式, A.形状寸法, IFNULL(SUM(B.在庫数), 0) 在庫数, A.単位, 0 出荷予定数, IFNULL(SUM(B.在庫数), 0) 使用可能数, 0 入荷予定数, IFNULL(SUM(B.在庫数), 0) 最終在庫数, A.その他1, A.その他2, A.その他3 FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C ON (B.棚番コード = C.棚番コード) WHERE A.物品コード IS NOT NULL"
        If (Trim(TextBox1.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.物品コード LIKE '%" & SqlEsc(Trim(TextBox1.Text)) & "%'"
        End If
        If (Trim(TextBox2.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.物品名 LIKE '%" & SqlEsc(Trim(TextBox2.Text)) & "%'"
        End If
        If (Trim(ComboBox1.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.型式 LIKE '" & SqlEsc(Trim(ComboBox1.Text)) & "'"
        End If
        If (Trim(TextBox4.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他1 LIKE '%" & SqlEsc(Trim(TextBox4.Text)) & "%'"
        End If
        If (Trim(TextBox5.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他2 LIKE '%" & SqlEsc(Trim(TextBox5.Text)) & "%'"
        End If
        If (Trim(TextBox6.Text) <> "") Then
            SQLDEL = SQLDEL & " AND A.その他3 LIKE '%" & SqlEsc(Trim(TextBox6.Text)) & "%'"
        End If
        If (Trim(TextBox7.Text) <> "") Then
            SQLDEL = SQLDEL & " AND C.棚番コード LIKE '%" & SqlEsc(Trim(TextBox7.Text)) & "%'"
        End If
        If (Trim(TextBox8.Text) <> "") Then
            SQLDEL = SQLDEL & " AND B.ロット番号 LIKE '%" & SqlEsc(Trim(TextBox8.Text)) & "%'"
        End If
        SQLDEL = SQLDEL & " GROUP BY A.物品コード, A.物品名, A.型式, A.形状寸法, A.単位,"
        SQLDEL = SQLDEL & " A.その他1, A.その他2, A.その他3"
        SQLDEL = SQLDEL & " ORDER BY A.物品コード"
        GridDT = CDbCtrl.SelectDbByCmdTable(SQLDEL)
        ' データ取り出しエラーの場合はＥＸＩＴ
        If (GridDT Is Nothing) Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT
        DataGridView1.Columns(0).HeaderText = "物品CD　"
        DataGridView1.Columns(2).HeaderText = "カテゴリ　"
        DataGridView1.Columns(3).HeaderText = "形状・寸法　"
        '棚、在庫、最低在庫数用フィールド不要
        '集計項目
        DataGridView1.Columns(10).HeaderText = "備考１　"
        DataGridView1.Columns(11).HeaderText = "備考２　"
        DataGridView1.Columns(12).HeaderText = "備考３　"
        ' All five quantity columns (4, 6, 7, 8, 9) are right-aligned.
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        'どのカラムもプログラマブルソートを受け入れないモードにする
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            ' Same sorting and width handling as DataFind1.
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        '列幅を自動調整する
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        ' Stores the fitted widths in Tag, as in DataFind1.
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
        Next
        'AutoSizeColumnsModeプロパティをNoneにして、列幅の自動調整を無効にする
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        '自動調整された列幅に戻す
        For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
            ' Applies the stored widths as fixed widths.
            DataGridView1.Columns(i).Width = CInt(DataGridView1.Columns(i).Tag)
        Next
        '列幅を変更できるようにする
        DataGridView1.AllowUserToResizeColumns = True

        ' Re-enables sorting on code, stock, planned out and planned in.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(6).SortMode = DataGridViewColumnSortMode.Automatic
        DataGridView1.Columns(8).SortMode = DataGridViewColumnSortMode.Automatic

        ' 入荷予定情報読込み
        If (GridDT.Rows.Count <> 0) Then
            ' Order matters: NyuYoteiRead sets column 8 first, and SyuYoteiRead then recomputes
            ' column 9 using it. For example, with stock 10, incoming 5 and outgoing 3, column 9
            ' is 15 after the first call, then column 7 is 7 and column 9 is 12.
            NyuYoteiRead()
            SyuYoteiRead()
        End If
        '在庫数が０・入荷予定数が０・出荷予定数が０の行を削除する。
        If (CheckBox1.Checked = False) Then
            ' Applied after the planned reads so that the incoming and outgoing values count; for
            ' example, stock 0 with incoming 5 stays visible. The filter acts on the DefaultView
            ' only; GridDT still holds every row.
            GridDT.DefaultView.RowFilter = "在庫数 <> 0 OR 入荷予定数 <> 0 OR 出荷予定数 <> 0"
            ' Redraws the grid so that the filtered view is shown.
            DataGridView1.Refresh()    'RowFilterが適用されてない（？）ので、Refreshする。
        End If
    End Sub

    ''' <summary>
    ''' View 4: stock per item as of the picker date. ZaiDateMake returns False on success; on True
    ''' it has already shown its error and nothing is loaded.
    ''' </summary>
    Private Sub DataFind5()
        ' 全棚単位(予定数含む）指定日
        If (ZaiDateMake() = False) Then
            ' Cleared only once the temp table has been rebuilt; BtnFnc03 has already set it to
            ' Nothing in any case.
            If (GridDT IsNot Nothing) Then
                GridDT = Nothing
            End If

            ' ＣＬＡＳＳインスタンスの生成
            If (CDbCtrl IsNot Nothing) Then
                CDbCtrl = Nothing
            End If
            CDbCtrl = New ClassDbCtrl
            ' Reads back only this terminal's rows. The computed stock was stored in the 出庫数
            ' column, so it comes back as 在庫数; the nine columns match view 2's positions.
            Dim SQLDEL As String = "SELECT A.物品コード, B.物品名, B.型式, B.形状寸法, IFNULL(SUM(A.出庫数), 0) 在庫数, B.単位, B.その他1, B.その他2, B.その他3 FROM Temp回転率リスト A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) WHERE A.物品コード IS NOT NULL AND A.端末番号 = " & CStr(gTerminalNo)
            If (CheckBox1.Checked = False) Then
                ' With the box unchecked, items whose computed stock is 0 are left out.
                SQLDEL = SQLDEL & " AND A.出庫数 <> 0"
            End If
            SQLDEL = SQLDEL & " GROUP BY A.物品コード, B.物品名, B.型式, B.形状寸法, A.出庫数, B.単位,"
            SQLDEL = SQLDEL & " B.その他1, B.その他2, B.その他3"
            SQLDEL = SQLDEL & " ORDER BY A.物品コード"
            GridDT = CDbCtrl.SelectDbByCmdTable(SQLDEL)
            ' データ取り出しエラーの場合はＥＸＩＴ
            If (GridDT Is Nothing) Then
                MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If

            ' Headers follow view 2's positions, as the SELECT above matches DataFind3's.
            DataGridView1.DataSource = GridDT
            DataGridView1.Columns(0).HeaderText = "物品CD　"
            DataGridView1.Columns(2).HeaderText = "カテゴリ　"
            DataGridView1.Columns(3).HeaderText = "形状・寸法　"

            '集計項目
            DataGridView1.Columns(6).HeaderText = "備考１　"
            DataGridView1.Columns(7).HeaderText = "備考２　"
            DataGridView1.Columns(8).HeaderText = "備考３　"
            ' Column 4 is the computed stock.
            DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            'どのカラムもプログラマブルソートを受け入れないモードにする
            For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
                ' Same sorting and width handling as DataFind1.
                DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next

            '列幅を自動調整する
            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
            ' Stores the fitted widths in Tag, as in DataFind1.
            For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
                DataGridView1.Columns(i).Tag = DataGridView1.Columns(i).Width
            Next
            'AutoSizeColumnsModeプロパティをNoneにして、列幅の自動調整を無効にする
            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            '自動調整された列幅に戻す
            For i As Integer = 0 To (Me.DataGridView1.ColumnCount - 1)
                ' Applies the stored widths as fixed widths.
                DataGridView1.Columns(i).Width = CInt(DataGridView1.Columns(i).Tag)
            Next
            '列幅を変更できるようにする
            DataGridView1.AllowUserToResizeColumns = True

            ' Re-enables sorting on item code and stock.
            DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            DataGridView1.Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
        End If
    End Sub

    ''' <summary>
    ''' Refills ComboBox1 with a blank first entry, then each category in 連番 order.
    ''' </summary>
    Private Sub CategoryRead()
        Dim Buff As String
        'カテゴリーの登録
        ComboBox1.Items.Clear()
        ' Holds the result rows; each element is itself a Collection of column values keyed by
        ' name.
        Dim Col As Collection
        Col = Nothing
        ' The blank entry at index 0 stands for no category filter and is what FrmPro21_Shown
        ' selects.
        ComboBox1.Items.Add("")
        ' データ取り出し
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        ' インスタンス作成
        CDbCtrl = New ClassDbCtrl
        ' 連番 order decides the order of the list.
        Dim SqlCMD As String = "SELECT 連番, カテゴリ FROM カテゴリマスタ ORDER BY 連番"
        If (Col IsNot Nothing) Then Col = Nothing
        Col = CDbCtrl.SelectDbByCmdArray(SqlCMD)
        If (Col.Count <> 0) Then
            For Each Columns As Collection In Col
                'カテゴリー名
                Buff = Trim(Columns.Item("カテゴリ"))
                ' A name longer than 30 by chkLength is cut with getMidB to its first 30 by that
                ' same measure, so the list entry may differ from the stored category text.
                If (chkLength(Buff) > 30) Then
                    '先頭から30ﾊﾞｲﾄ取り出し
                    ComboBox1.Items.Add(getMidB(Buff, 0, 30))
                Else
                    ' Names of 30 or less by chkLength are added as they are, after trimming.
                    ComboBox1.Items.Add(Buff)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sums 入庫数 in 入荷データ per item under the same item filters as the search, and writes the totals
    ''' into GridDT columns 8 and 9. Shelf and lot filters are not applied here.
    ''' </summary>
    Private Sub NyuYoteiRead()
        Dim SqlCmd As String
        Dim Col As Collection
        Col = Nothing
        ' データの作成
        '=========================================================================================================
        '入荷予定情報の読み込み
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        ' インスタンス作成
        CDbCtrl = New ClassDbCtrl
        ' 入荷データ rows with no matching item master row give NULL for B columns, so any item-side
        ' filter drops them.
        SqlCmd = "SELECT A.物品コード, SUM(A.入庫数) 入荷予定数 FROM 入荷データ A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) WHERE A.物品コード IS NOT NULL"
        If (Trim(TextBox1.Text) <> "") Then
            SqlCmd = SqlCmd & " AND A.物品コード LIKE '%" & SqlEsc(Trim(TextBox1.Text)) & "%'"
        End If
        If (Trim(TextBox2.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.物品名 LIKE '%" & SqlEsc(Trim(TextBox2.Text)) & "%'"
        End If
        If (Trim(ComboBox1.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.型式 LIKE '" & SqlEsc(Trim(ComboBox1.Text)) & "'"
        End If
        If (Trim(TextBox4.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.その他1 LIKE '%" & SqlEsc(Trim(TextBox4.Text)) & "%'"
        End If
        If (Trim(TextBox5.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.その他2 LIKE '%" & SqlEsc(Trim(TextBox5.Text)) & "%'"
        End If
        If (Trim(TextBox6.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.その他3 LIKE '%" & SqlEsc(Trim(TextBox6.Text)) & "%'"
        End If
        ' The date cap is added only while ComboBox2 is on index 4.
        If (ComboBox2.SelectedIndex = 4) Then
            SqlCmd = SqlCmd & " AND A.入荷日付 <= '" & CStr(DateTimePicker1.Value) & "'"
        End If
        SqlCmd = SqlCmd & " GROUP BY A.物品コード"
        SqlCmd = SqlCmd & " ORDER BY A.物品コード"
        If (Col IsNot Nothing) Then Col = Nothing
        ' Each result element is a Collection holding 物品コード and 入荷予定数.
        Col = CDbCtrl.SelectDbByCmdArray(SqlCmd)
        If Col.Count <> 0 Then
            For Each Columns As Collection In Col
                With Columns
                    ' Linear scan of GridDT for each total, stopping at the first row with the
                    ' same code; column 0 holds the item code in view 3.
                    For i = 0 To GridDT.Rows.Count - 1
                        If (Columns.Item("物品コード") = GridDT.Rows(i).Item(0)) Then
                            ' The planned incoming total goes into column 8.
                            GridDT.Rows(i).Item(8) = Columns.Item("入荷予定数")
                            ' Final stock = stock − planned out + planned in. Column 6 is still 0
                            ' here because SyuYoteiRead runs afterwards and recomputes this.
                            GridDT.Rows(i).Item(9) = GridDT.Rows(i).Item(4) - GridDT.Rows(i).Item(6) + GridDT.Rows(i).Item(8)
                            Exit For
                        End If
                    Next
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same as NyuYoteiRead but over 出荷データ and 出庫数, writing columns 6, 7 and 9. It must run after
    ''' NyuYoteiRead, since column 9 uses the incoming total in column 8.
    ''' </summary>
    Private Sub SyuYoteiRead()
        ' 出荷（依頼）予定数の取得
        Dim SqlCmd As String
        Dim Col As Collection
        Col = Nothing
        ' データの作成
        '=========================================================================================================
        '出荷予定情報の読み込み
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        ' インスタンス作成
        CDbCtrl = New ClassDbCtrl
        ' The same item filters as NyuYoteiRead; shelf and lot filters are not applied.
        SqlCmd = "SELECT A.物品コード, SUM(A.出庫数) 出荷予定数 FROM 出荷データ A LEFT OUTER JOIN 物品マスタ B ON (A.物品コード = B.物品コード) WHERE A.物品コード IS NOT NULL"
        If (Trim(TextBox1.Text) <> "") Then
            SqlCmd = SqlCmd & " AND A.物品コード LIKE '%" & SqlEsc(Trim(TextBox1.Text)) & "%'"
        End If
        If (Trim(TextBox2.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.物品名 LIKE '%" & SqlEsc(Trim(TextBox2.Text)) & "%'"
        End If
        If (Trim(ComboBox1.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.型式 LIKE '" & SqlEsc(Trim(ComboBox1.Text)) & "'"
        End If
        If (Trim(TextBox4.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.その他1 LIKE '%" & SqlEsc(Trim(TextBox4.Text)) & "%'"
        End If
        If (Trim(TextBox5.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.その他2 LIKE '%" & SqlEsc(Trim(TextBox5.Text)) & "%'"
        End If
        If (Trim(TextBox6.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.その他3 LIKE '%" & SqlEsc(Trim(TextBox6.Text)) & "%'"
        End If
        If (ComboBox2.SelectedIndex = 4) Then
            ' The date cap is added only while ComboBox2 is on index 4.
            SqlCmd = SqlCmd & " AND A.出荷日付 <= '" & CStr(DateTimePicker1.Value) & "'"
        End If
        SqlCmd = SqlCmd & " GROUP BY A.物品コード"
        SqlCmd = SqlCmd & " ORDER BY A.物品コード"
        If (Col IsNot Nothing) Then Col = Nothing
        Col = CDbCtrl.SelectDbByCmdArray(SqlCmd)
        If Col.Count <> 0 Then
            For Each Columns As Collection In Col
                With Columns
                    For i = 0 To GridDT.Rows.Count - 1
                        ' Same first-match scan as in NyuYoteiRead.
                        If (Columns.Item("物品コード") = GridDT.Rows(i).Item(0)) Then
                            ' The planned outgoing total goes into column 6.
                            GridDT.Rows(i).Item(6) = Columns.Item("出荷予定数")
                            ' Usable = stock − planned out; for example, 10 − 3 = 7.
                            GridDT.Rows(i).Item(7) = GridDT.Rows(i).Item(4) - GridDT.Rows(i).Item(6)
                            ' Final stock includes the incoming total already placed in column 8;
                            ' for example, 10 − 3 + 5 = 12.
                            GridDT.Rows(i).Item(9) = GridDT.Rows(i).Item(4) - GridDT.Rows(i).Item(6) + GridDT.Rows(i).Item(8)
                            Exit For
                        End If
                    Next
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds this terminal's rows in Temp回転率リスト with one row per matching item, holding its
    ''' stock as of the picker date. Returns True on failure, after showing a message, and False on
    ''' success; DataFind5 relies on that inverted sense.
    ''' </summary>
    Private Function ZaiDateMake() As Boolean
        Dim SqlCmd As String
        Dim Col As Collection
        Col = Nothing
        ' ＣＬＡＳＳインスタンスの生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
        ' Inserts go through CDbPost because ZaiDateSuu replaces CDbCtrl for every item inside the
        ' loop below.
        If (CDbPost IsNot Nothing) Then
            CDbPost = Nothing
        End If
        CDbPost = New ClassDbCtrl

        'Tempテーブル（自分の端末番号の物だけ）クリア
        SqlCmd = "DELETE FROM Temp回転率リスト WHERE 端末番号 = " & CStr(gTerminalNo)
        ' Only rows with this terminal's number are deleted, so other terminals' temp rows stay; a
        ' negative return from the helper counts as failure.
        If (CDbCtrl.QueryDbByCmdExecute(SqlCmd) < 0) Then
            ' 該当データの無い場合は何もしない
            MsgBox("データ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            ' True tells DataFind5 not to load anything.
            Return True
        End If
        ' 検索処理
        SqlCmd = "SELECT A.物品コード, A.物品名 FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B ON (A.物品コード = B.物品コード) LEFT OUTER JOIN 棚番マスタ C ON (B.棚番コード = C.棚番コード) WHERE A.物品コード IS NOT NULL"
        ' Same item, shelf and lot filters as the other views; grouping by code and name gives one
        ' row per item.
        If (Trim(TextBox1.Text) <> "") Then
            SqlCmd = SqlCmd & " AND A.物品コード LIKE '%" & SqlEsc(Trim(TextBox1.Text)) & "%'"
        End If
        If (Trim(TextBox2.Text) <> "") Then
            SqlCmd = SqlCmd & " AND A.物品名 LIKE '%" & SqlEsc(Trim(TextBox2.Text)) & "%'"
        End If
        If (Trim(ComboBox1.Text) <> "") Then
            SqlCmd = SqlCmd & " AND A.型式 LIKE '" & SqlEsc(Trim(ComboBox1.Text)) & "'"
        End If
        If (Trim(TextBox4.Text) <> "") Then
            SqlCmd = SqlCmd & " AND A.その他1 LIKE '%" & SqlEsc(Trim(TextBox4.Text)) & "%'"
        End If
        If (Trim(TextBox5.Text) <> "") Then
            SqlCmd = SqlCmd & " AND A.その他2 LIKE '%" & SqlEsc(Trim(TextBox5.Text)) & "%'"
        End If
        If (Trim(TextBox6.Text) <> "") Then
            SqlCmd = SqlCmd & " AND A.その他3 LIKE '%" & SqlEsc(Trim(TextBox6.Text)) & "%'"
        End If
        If (Trim(TextBox7.Text) <> "") Then
            SqlCmd = SqlCmd & " AND C.棚番コード LIKE '%" & SqlEsc(Trim(TextBox7.Text)) & "%'"
        End If
        If (Trim(TextBox8.Text) <> "") Then
            SqlCmd = SqlCmd & " AND B.ロット番号 LIKE '%" & SqlEsc(Trim(TextBox8.Text)) & "%'"
        End If
        SqlCmd = SqlCmd & " GROUP BY A.物品コード, A.物品名"
        SqlCmd = SqlCmd & " ORDER BY A.物品コード"
        If (Col IsNot Nothing) Then Col = Nothing
        ' Each element holds 物品コード and 物品名.
        Col = CDbCtrl.SelectDbByCmdArray(SqlCmd)

        ' With no matching items the temp table stays empty for this terminal and the method still
        ' returns False, so DataFind5 loads an empty grid.
        If (Col.Count <> 0) Then
            Dim Rec As Integer = 0
            Dim ZCount As Integer = 0

            ' 物品単位のループ
            For Each Columns As Collection In Col
                ' Rec numbers the inserted rows 1, 2, 3 in item code order.
                Rec = Rec + 1
                ' ZaiDateSuu may return -1 when the item's first confirmation record is later than
                ' the picker date, and that -1 is stored as its stock.
                ZCount = ZaiDateSuu(Columns.Item("物品コード"), CStr(DateTimePicker1.Value))

                ' Only 出庫数 carries a computed value; 回転率, 平均在庫数 and both date stock columns are
                ' written as 0.
                SqlCmd = "INSERT INTO Temp回転率リスト (端末番号, 連番, 物品コード, 回転率, 出庫数, 平均在庫数, 開始日在庫数, 終了日在庫数) VALUES( "
                SqlCmd = SqlCmd & " " & CStr(gTerminalNo) & ", " & Rec.ToString & ", '" & SqlEsc(Columns.Item("物品コード")) & "'"
                SqlCmd = SqlCmd & ", " & "0"
                ' The computed stock is stored in 出庫数, which DataFind5 reads back as 在庫数.
                SqlCmd = SqlCmd & ", " & ZCount.ToString
                SqlCmd = SqlCmd & ", " & "0"
                SqlCmd = SqlCmd & ", " & "0"
                SqlCmd = SqlCmd & ", " & "0"
                SqlCmd = SqlCmd & " )"
                ' If an insert fails, the rows inserted before it stay until the next rebuild
                ' deletes this terminal's rows.
                If (CDbPost.QueryDbByCmdExecute(SqlCmd) < 0) Then
                    MsgBox("データ作成でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                    Return True
                End If
            Next
        End If
        ' Reached when every insert succeeded or there were no items.
        Return False

    End Function

    ''' <summary>
    ''' Stock of one item as of ZaiDate: starts from a processing-mode-99 record for the item and
    ''' adds movements dated after it, up to ZaiDate. Returns -1 when that record is later than
    ''' ZaiDate.
    ''' </summary>
    Private Function ZaiDateSuu(ByVal HinCode As String, ByVal ZaiDate As String) As Integer
        Dim Suuryo As Integer = 0
        Dim SqlCmd As String
        Dim Col As Collection
        Col = Nothing
        ' ＣＬＡＳＳインスタンスの生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        ' データの作成
        ' 指定日時の在庫確定日時の在庫数の取得
        SqlCmd = "SELECT 物品コード, 入庫数, 実績日付 FROM 実績データ WHERE 処理モード = 99 AND 物品コード = '" & SqlEsc(HinCode) & "'"
        ' Col is replaced by each query; a reference left from an earlier query is simply dropped.
        If (Col IsNot Nothing) Then Col = Nothing
        ' The mode-99 query has no ORDER BY, so Col(1) is whichever matching row comes first.
        Col = CDbCtrl.SelectDbByCmdArray(SqlCmd)
        ' No mode-99 row for the item: base stock 0 and base date 2000/01/01, so all recorded
        ' movements up to ZaiDate are counted.
        If (Col.Count <> 0) Then
            ' Dates are compared here and in the SQL below as the values stand, with no
            ' conversion.
            If (Col(1).Item("実績日付") > ZaiDate) Then
                Return -1
            End If
            ' The base date and base stock come from that same first row.
            SaveZaiDate = Col(1).Item("実績日付")
            Suuryo = Col(1).Item("入庫数")
        Else
            SaveZaiDate = "2000/01/01"
        End If
        '確定日時指定時は確定日時の在庫を取得して終り
        If (SaveZaiDate = ZaiDate) Then
            ' A request for exactly the base date returns the base stock with no movement sums.
            Return Suuryo
        End If

        '=========================================================================================================
        'データの再作成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        ' インスタンス作成
        CDbCtrl = New ClassDbCtrl
        '移動データ加算
        SqlCmd = "SELECT 物品コード, SUM(入庫数) 入庫数, SUM(出庫数) 出庫数, SUM(返却数) 返却数 FROM 実績データ WHERE 物品コード = '" & SqlEsc(HinCode) & "' AND 処理日付 >  '" & SaveZaiDate & "' AND 処理日付 <= '" & ZaiDate & "' AND 処理モード <> 31 AND 処理モード <> 32 AND 処理モード <> 41 AND 処理モード <> 42 AND 処理モード <> 99 GROUP BY 物品コード ORDER BY 物品コード"
        ' Adds 入庫数, subtracts 出庫数 and adds 返却数 for rows dated after the base date up to ZaiDate,
        ' over every processing mode except 31, 32, 41, 42 and 99.
        If (Col IsNot Nothing) Then Col = Nothing
        Col = CDbCtrl.SelectDbByCmdArray(SqlCmd)
        ' With no movement rows the base stock is kept.
        If Col.Count <> 0 Then
            ' For example, base 100 with 20 in, 35 out and 5 returned gives 100 + 20 − 35 + 5 =
            ' 90.
            Suuryo = Suuryo + Col(1).Item("入庫数")
            Suuryo = Suuryo - Col(1).Item("出庫数")
            Suuryo = Suuryo + Col(1).Item("返却数")
        End If
        'チェック操作加算
        SqlCmd = "SELECT 物品コード, SUM(入庫数) 入庫数, SUM(出庫数) 出庫数 FROM 実績データ WHERE 物品コード = '" & SqlEsc(HinCode) & "' AND 処理日付 >  '" & SaveZaiDate & "' AND 処理日付 <= '" & ZaiDate & "' AND (処理モード = 41 OR 処理モード = 42) GROUP BY 物品コード ORDER BY 物品コード"
        ' Modes 41 and 42 are counted separately with only 入庫数 and 出庫数; modes 31 and 32 are
        ' counted in neither sum.
        If (Col IsNot Nothing) Then Col = Nothing
        Col = CDbCtrl.SelectDbByCmdArray(SqlCmd)
        ' Continuing the example, 2 in and 0 out here gives 90 + 2 = 92.
        If Col.Count <> 0 Then
            Suuryo = Suuryo + Col(1).Item("入庫数")
            Suuryo = Suuryo - Col(1).Item("出庫数")
        End If
        ' The stock as of ZaiDate; it can be negative if outgoing rows exceed the base and
        ' incoming.
        Return Suuryo

    End Function

    ''' <summary>
    ''' Looks up a processing-mode-99 date and compares it with the picker. Returns True when that
    ''' date is later than the picker date, which makes BtnFnc03 refuse the dated search; sets
    ''' DispDate for Label11 and, when not later, SaveZaiDate.
    ''' </summary>
    Private Function ZaiDateChk() As Boolean
        Dim SqlCmd As String
        Dim Col As Collection
        Col = Nothing
        ' ＣＬＡＳＳインスタンスの生成
        If (CDbCtrl IsNot Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        'データの作成
        '指定日付に対し直近の在庫機関取得
        SqlCmd = "SELECT MAX(実績日付) 実績日付 FROM 実績データ WHERE 処理モード = 99 GROUP BY 実績日付 ORDER BY 実績日付"
        ' Col is replaced by the query result below.
        If (Col IsNot Nothing) Then Col = Nothing
        ' Rows are grouped by 実績日付 and sorted ascending, so Col(1) is the first group in ascending
        ' date order.
        Col = CDbCtrl.SelectDbByCmdArray(SqlCmd)
        ' Shown in the label when no mode-99 row exists.
        DispDate = "最初"
        If (Col.Count <> 0) Then
            ' DispDate is set before the comparison, so the label shows the date even when the
            ' search is refused.
            DispDate = Col(1).Item("実績日付")
            ' Compares the stored date with the picker's full DateTime value.
            If (Col(1).Item("実績日付") > DateTimePicker1.Value) Then
                Return True
            End If
            ' SaveZaiDate is set only when the date is not later than the picker.
            SaveZaiDate = Col(1).Item("実績日付")
        Else
            ' With no mode-99 rows, 2000/01/01 is used as the base, the same fallback as in
            ' ZaiDateSuu.
            SaveZaiDate = "2000/01/01"
        End If
        ' False lets the dated search continue.
        Return False
    End Function

    ''' <summary>
    ''' Copies the current cell's text to the clipboard on double-click; empty cells are skipped so
    ''' the clipboard keeps its previous contents.
    ''' </summary>
    Private Sub DataGridView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        If (DataGridView1.RowCount <> 0) Then
            ' A DBNull value gives an empty string and is therefore skipped.
            If (DataGridView1.CurrentCell.Value.ToString() <> "") Then
                Clipboard.SetText(DataGridView1.CurrentCell.Value.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every cell shows the same hint about double-click copying, whatever the column or view.
    ''' </summary>
    Private Sub DataGridView1_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView1.CellToolTipTextNeeded
        e.ToolTipText = "セル上でダブルクリックを行うと、クリップボードにコピーします。"
    End Sub

End Class
