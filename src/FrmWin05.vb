''' <summary>
''' Lets the user pick stock lots of one item to issue. It lists the item's positive stock per
''' location and lot, subtracts what this terminal has already reserved in the temporary issue
''' table, and splits the requested quantity over the checked rows into the shared list
''' cSelectListZai. The caller sets the public fields before showing the form. Shown copies them
''' into the text boxes and runs DataFind, which runs again whenever the location filter in TextBox5
''' changes. BtnFnc01 builds the list and closes the form, and BtnFnc10 closes it with an empty
''' list. With AutoMode 0, DataFind checks every row and runs BtnFnc01 itself, so the form can close
''' without a click.
''' </summary>
Public Class FrmWin05

    ''' <summary>
    ''' Created in Load and recreated by each DataFind. TextBox5_TextChanged and Button1_Click check
    ''' that it is not Nothing, which shows that Load has run, before they search.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing
    ''' <summary>
    ''' Used only for the per-row reservation queries in DataFind, and recreated before each one.
    ''' </summary>
    Private CDbView As ClassDbCtrl = Nothing

    ''' <summary>
    ''' Result of the last stock query, bound to the grid. Nothing means no search has succeeded
    ''' yet: BtnFnc01 reports that, and DataFind rebuilds the checkbox column.
    ''' </summary>
    Private GridDT As DataTable
    Public LocCode As String = ""

    Public HinCode As String = ""
    Public HinName As String = ""
    Public TokCode As String = ""
    Public TokName As String = ""
    ''' <summary>
    ''' The requested issue quantity as text. BtnFnc01 parses it with Integer.Parse, so it must hold
    ''' a whole number.
    ''' </summary>
    Public SyuSuu As String = "0"

    ''' <summary>
    ''' 0 makes DataFind check all rows and run BtnFnc01 at once, and makes the empty and
    ''' no-selection cases close the form. Any other value keeps the form open in those cases.
    ''' </summary>
    Public AutoMode As Integer = 0
    ''' <summary>
    ''' DataFind returns at once while this is 0, and Shown sets it to 1 just before the first real
    ''' search.
    ''' </summary>
    Public FirstFind As Integer = 0

    Private Sub FrmWin05_Load(sender As Object, e As EventArgs) Handles Me.Load

        '-----------------------
        'データベースクラス生成
        '-----------------------
        If CDbCtrl IsNot Nothing Then

            CDbCtrl = Nothing
        End If

        CDbCtrl = New ClassDbCtrl

        If CDbView IsNot Nothing Then

            CDbView = Nothing
        End If

        CDbView = New ClassDbCtrl
    End Sub

    Private Sub FrmWin05_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        '---------------
        '項目初期値設定
        '---------------
        TextBox1.Text = HinCode
        TextBox2.Text = HinName
        TextBox3.Text = TokCode
        TextBox4.Text = TokName
        ' This assignment can raise TextBox5_TextChanged, which reaches DataFind while FirstFind
        ' is still 0, so nothing is searched twice here.
        TextBox5.Text = LocCode
        TextBox6.Text = SyuSuu

        '--------------------
        '初期フォーカスセット
        '--------------------
        TextBox1.Focus()
        '----------------------------
        'グリッド表示データ取得・表示
        '----------------------------
        DataGridView1.RowHeadersVisible = False
        DataGridView1.Dock = DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = DockStyle.Fill

        If gMaxSize = 1 Then

            Me.WindowState = FormWindowState.Maximized
        End If

        FirstFind = 1
        Call DataFind()
    End Sub

    Private Sub FrmWin05_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '-----------
        'データ解放
        '-----------
        If GridDT IsNot Nothing Then

            GridDT = Nothing
        End If

        '----------------------------
        'データベースクラス解放
        '----------------------------
        If CDbCtrl IsNot Nothing Then

            CDbCtrl = Nothing
        End If

        '----------------------------
        'データベースクラス解放
        '----------------------------
        If CDbView IsNot Nothing Then

            CDbView = Nothing
        End If
    End Sub

    Private Sub FrmWin05_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' When Shift is held, forward is False, so Shift+Enter moves to the previous control in
        ' tab order and Enter moves to the next.
        Dim mAgo As Boolean = CBool(e.Modifiers <> Keys.Shift)

        Select Case e.KeyCode

            Case Keys.Enter

                '-----------------------
                'エンターキー押下は処理
                '-----------------------
                Me.SelectNextControl(Me.ActiveControl, mAgo, True, True, True)
        End Select
    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged

        ' Each change of the location code reruns the search with the new filter. The CDbCtrl
        ' check keeps it from running before Load.
        If CDbCtrl IsNot Nothing Then

            '----------------------------
            'グリッド表示データ取得・表示
            '----------------------------
            Call DataFind()
        End If
    End Sub


    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' Marking Enter as handled keeps the grid from moving its current cell down a row.
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim MyFrm As New FrmWin33

        MyFrm.ShowDialog()
        ' An empty LocCode from the picker means nothing was chosen, so the filter stays as it
        ' was.
        If MyFrm.LocCode <> "" Then

            TextBox5.Text = MyFrm.LocCode

            If CDbCtrl IsNot Nothing Then

                '----------------------------
                'グリッド表示データ取得・表示
                '----------------------------
                Call DataFind()
            End If
        End If
        MyFrm.Dispose()
    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click

        Dim mCr As Integer
        Dim mFlg As Boolean
        Dim mSCnt As Integer
        Dim mSSu As Integer
        Dim mZSu As Integer

        Dim nCSelectRecord As Collection = Nothing

        '-----------------------
        '出庫データ一時登録用
        '-----------------------
        If cSelectListZai IsNot Nothing Then

            ' The shared list is reset on every call, so a run that stops at a warning leaves it
            ' empty and not holding an earlier selection.
            cSelectListZai = Nothing
        End If

        cSelectListZai = New Collection

        If GridDT IsNot Nothing Then

            '-----------------
            'グリッドデータ有
            '-----------------
            If DataGridView1.RowCount = 0 Then

                '-----------------
                'データなしは処理
                '-----------------
                MsgBox("取込できるデータが存在しません。", vbExclamation + vbOKOnly, "警告")

                If AutoMode = 0 Then

                    'MODE指定なしは画面クローズ
                    Me.Close()
                End If

                Exit Sub
            End If

            ' The loops below move CurrentCell row by row, so the user's row is saved here and
            ' restored afterwards.
            mCr = DataGridView1.CurrentCell.RowIndex

            '-------------------------------
            '出庫数が最大値を超えていないか
            '-------------------------------
            For i As Integer = 0 To DataGridView1.RowCount - 1 Step 1

                DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)
                ' The picked count in column 5 is compared with the hidden column 7, which is the
                ' stock left after this terminal's reservations.
                If DataGridView1.CurrentRow.Cells(5).Value > DataGridView1.CurrentRow.Cells(7).Value Then

                    MsgBox("在庫数以上の値が設定されています。", vbExclamation + vbOKOnly, "警告")
                    DataGridView1.CurrentCell = DataGridView1.Rows(mCr).Cells(1)
                    Exit Sub
                End If
            Next

            '------------------
            '出庫数を取得する
            '------------------
            mSSu = Integer.Parse(Trim(TextBox6.Text))

            '-------------------------------------------------
            'レコード数枚GRID チェックをカウント
            '-------------------------------------------------
            For i As Integer = 0 To DataGridView1.RowCount - 1 Step 1

                DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)
                ' Checked rows take their share in grid order, which is the query order by
                ' registration date, until the requested quantity runs out, and later checked rows
                ' get nothing. For example, 7 requested over checked rows holding 5 and 4 gives 5
                ' and then 2.
                If CBool(DataGridView1.CurrentRow.Cells(0).Value) = True And mSSu <> 0 Then

                    nCSelectRecord = New Collection

                    mZSu = DataGridView1.CurrentRow.Cells(5).Value

                    If mSSu > mZSu Then

                        mSCnt = mZSu
                        mSSu = mSSu - mZSu
                    Else

                        mSCnt = mSSu
                        mSSu = 0
                    End If

                    '-----------------------------
                    'レコードGridからCollectionへ
                    '-----------------------------
                    nCSelectRecord.Add(DataGridView1.CurrentRow.Cells(1).Value, "出庫日付")
                    nCSelectRecord.Add(DataGridView1.CurrentRow.Cells(2).Value, "棚番コード")
                    nCSelectRecord.Add(DataGridView1.CurrentRow.Cells(4).Value, "ロット番号")
                    nCSelectRecord.Add(mSCnt, "出庫数")

                    cSelectListZai.Add(nCSelectRecord)
                End If
            Next

            DataGridView1.CurrentCell = DataGridView1.Rows(mCr).Cells(1)

            '--------------------------
            '選択されたものがあるか？
            '--------------------------
            If cSelectListZai.Count = 0 Then

                '-------------------
                'チェックないは処理
                '-------------------
                MsgBox("選択しているデータが存在しません。", vbExclamation + vbOKOnly, "警告")
                If AutoMode = 0 Then

                    'MODE指定なしは画面クローズ
                    Me.Close()
                End If

                Exit Sub

            Else

                '--------------------------
                '在庫数に満たない数は確認
                '--------------------------
                If mSSu > 0 Then

                    mFlg = CBool(MsgBox("出庫数に対して指定在庫数が不足しています。" & vbCrLf & _
                                        vbCrLf & _
                                        "よろしいですか？", vbQuestion + vbYesNo, "確認") <> vbYes)
                    If mFlg Then

                        ' On No, AutoMode 0 empties the list and closes the form, while other
                        ' modes return to the form so the user can change the selection.
                        If AutoMode = 0 Then

                            '-----------------
                            '一時出庫データ消去
                            '-----------------
                            If cSelectListZai IsNot Nothing Then

                                cSelectListZai = Nothing
                            End If

                            cSelectListZai = New Collection
                        Else

                            Exit Sub
                        End If
                    End If
                End If
            End If

            Me.Close()
        Else

            ' GridDT is Nothing when no search has succeeded, for example after the query error in
            ' DataFind.
            MsgBox("検索が実行されていません。", vbExclamation + vbOKOnly, "警告")
        End If
    End Sub

    Private Sub BtnFnc10_Click(sender As Object, e As EventArgs) Handles BtnFnc10.Click

        '-----------------------
        '出庫データ一時登録用
        '-----------------------
        If cSelectListZai IsNot Nothing Then

            cSelectListZai = Nothing
        End If

        ' Cancelling leaves an empty list, so no lots are handed on.
        cSelectListZai = New Collection

        Me.Close()
    End Sub

    Private Sub DataFind()

        Dim mSQL As String
        Dim mRec As Collection = Nothing

        Dim mNC As DataGridViewCheckBoxColumn
        Dim mCol As Integer

        If FirstFind = 0 Then

            Exit Sub
        End If

        '-----------------
        'グリッドデータ有
        '-----------------
        If GridDT IsNot Nothing Then

            GridDT = Nothing
        Else

            ' With no previous result, the columns are rebuilt with the checkbox column first, so
            ' the bound query columns start at index 1. Columns 1 to 7 are the date, location
            ' code, location name, lot, stock, receipt date and the hidden copy of the stock.
            DataGridView1.Columns.Clear()

            mNC = New DataGridViewCheckBoxColumn

            DataGridView1.Columns.Add(mNC)
            DataGridView1.Columns(0).HeaderText = "選択　"
        End If

        mRec = Nothing

        If CDbCtrl IsNot Nothing Then

            CDbCtrl = Nothing
        End If

        CDbCtrl = New ClassDbCtrl

        '----------------------------
        'グリッド表示データ取得・表示
        '----------------------------
        mSQL = "SELECT A.登録日付, A.棚番コード, B.棚番名, A.ロット番号, A.在庫数, A.入庫日付, A.在庫数 最大在庫数 " & _
                "FROM 在庫マスタ A LEFT OUTER JOIN 棚番マスタ B ON (A.棚番コード = B.棚番コード) " & _
                "WHERE A.物品コード IS NOT NULL AND A.物品コード = '" & Replace(Trim(HinCode), "'", "''") & "' AND " & _
                "A.在庫数 > 0 "

        If Trim(TextBox5.Text) <> "" Then

            mSQL = mSQL & " AND A.棚番コード = '" & Replace(Trim(TextBox5.Text), "'", "''") & "'"
        End If

        mSQL = mSQL & " ORDER BY A.登録日付, A.棚番コード, A.物品コード, A.ロット番号"

        GridDT = CDbCtrl.SelectDbByCmdTable(mSQL)
        If GridDT Is Nothing Then

            ' A failed query leaves GridDT as Nothing, so the auto-selection step below is skipped
            ' and a later search rebuilds the columns.
            MsgBox("検索実行でエラーが発生しました。", vbCritical + vbOKOnly, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT

        DataGridView1.Columns(2).HeaderText = "棚番CD　"
        DataGridView1.Columns(4).HeaderText = "LotNo.　"
        DataGridView1.Columns(6).HeaderText = "最終入庫日　"

        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(7).Visible = False

        'ヘッダにソートボタン非表示
        For mCol = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(mCol).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(mCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        ' Widths are measured once from the displayed cells and stored in each column's Tag. Then
        ' autosizing is switched off and the widths restored, so columns start fitted but the user
        ' can resize them.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

        For mCol = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(mCol).Tag = DataGridView1.Columns(mCol).Width
        Next

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        For mCol = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(mCol).Width = CInt(DataGridView1.Columns(mCol).Tag)
        Next

        DataGridView1.AllowUserToResizeColumns = True

        DataGridView1.Columns(0).ReadOnly = False

        If DataGridView1.RowCount > 0 Then

            Dim mRtn As Integer = 0

Retry:
            ' The loop walks the rows by index. Removing a row moves the next one into the same
            ' index, so mRtn only advances when the row is kept.
            If DataGridView1.RowCount <= mRtn Then

                GoTo FindEnd
            End If

            If CDbView IsNot Nothing Then

                CDbView = Nothing
            End If

            CDbView = New ClassDbCtrl

            DataGridView1.CurrentCell = DataGridView1.Rows(mRtn).Cells(1)

            ' Sums this terminal's pending issues for the same item, location and lot. With no
            ' pending rows, the GROUP BY returns no row and the stock is left as it is.
            mSQL = "SELECT IFNULL(SUM(出庫数), 0) 出庫数 " & _
                   "FROM Temp出庫登録 " & _
                   "WHERE 端末番号 = " & gTerminalNo.ToString & " AND " & _
                   "物品コード = '" & Replace(Trim(HinCode), "'", "''") & "' AND " & _
                   "棚番コード = '" & Replace(Trim(CStr(DataGridView1.CurrentRow.Cells(2).Value)), "'", "''") & "' AND " & _
                   "ロット番号 = '" & Replace(Trim(CStr(DataGridView1.CurrentRow.Cells(4).Value)), "'", "''") & "' " & _
                   "GROUP BY 物品コード, 棚番コード, ロット番号"

            If mRec IsNot Nothing Then

                mRec = Nothing
            End If

            mRec = CDbView.SelectDbByCmdArray(mSQL)

            If mRec.Count <> 0 Then

                ' This reduces the grid's stock cell, column 5, by what this terminal has already
                ' reserved. Column 7 is reduced the same way and keeps the free stock. For example,
                ' with stock 5 and 3 reserved, the grid shows 2.
                DataGridView1.CurrentRow.Cells(5).Value -= Integer.Parse(CStr(mRec(1).Item("出庫数")))
                DataGridView1.CurrentRow.Cells(7).Value -= Integer.Parse(CStr(mRec(1).Item("出庫数")))

                ' Rows with nothing left after the reservation are dropped. For example, stock 3
                ' with 3 reserved gives 0, and the row is removed.
                If DataGridView1.CurrentRow.Cells(5).Value < 1 Then

                    DataGridView1.Rows.RemoveAt(mRtn)
                Else

                    mRtn = mRtn + 1
                End If
            Else

                mRtn = mRtn + 1
            End If

            GoTo Retry

FindEnd:
            If DataGridView1.RowCount > 0 Then

                DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
            End If
        End If

        TextBox5.Focus()

        '-----------------------------------
        '検索結果が複数の場合、自動取り込み
        '-----------------------------------
        If AutoMode = 0 Then

            '---------------------
            '複数の場合全選択する
            '---------------------
            If DataGridView1.RowCount <> 0 Then

                For mCol = 0 To DataGridView1.RowCount - 1 Step 1

                    DataGridView1.CurrentCell = DataGridView1.Rows(mCol).Cells(1)
                    DataGridView1.CurrentRow.Cells(0).Value = True
                Next
            End If

            '--------------
            '自動取込処理
            '--------------
            Call BtnFnc01_Click(Nothing, Nothing)
        End If
    End Sub
End Class
