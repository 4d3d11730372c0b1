' Lets the user search the 棚番マスタ table by partial code and name, lists the matches in a grid, and
' returns the chosen row to the caller through the public LocCode and LocName fields once the form
' closes. The caller sets LabelPrn before showing the form to turn on the label button, which
' prints the current row through a CoReports form hosted on FrmPro01. Load creates the database
' helper, and every edit of either search box re-runs DataFind, which rebuilds GridDT and rebinds
' the grid. BtnFnc05 clears both result fields before closing, so an empty LocCode tells the
' caller nothing was picked.
Option Strict Off
Option Explicit On
Public Class FrmWin33

    Dim CDbCtrl As ClassDbCtrl = Nothing
    Dim GridDT As DataTable
    ''' <summary>
    ''' Read by the caller after the form closes; both stay empty when the form is cancelled through
    ''' BtnFnc05.
    ''' </summary>
    Public LocCode As String = ""
    Public LocName As String = ""
    ''' <summary>
    ''' Zero hides and disables the label button; any other value enables it. Shown reads it, so it
    ''' must be set before the form is shown.
    ''' </summary>
    Public LabelPrn As Integer = 0

    Private Sub FrmWin33_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()
    End Sub

    Private Sub FrmWin33_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' If the boxes held text, clearing them fires TextChanged, which already queries because
        ' Load has created CDbCtrl.
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox1.Focus()

        If LabelPrn = 0 Then
            BtnFnc04.Text = ""
            BtnFnc04.Enabled = False
        Else
            BtnFnc04.Text = "ラベル  発行"
            BtnFnc04.Enabled = True
        End If

        DataGridView1.RowHeadersVisible = False

        DataGridView1.Dock = System.Windows.Forms.DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill

        DataFind()
    End Sub

    Private Sub FrmWin33_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
    End Sub

    Private Sub FrmWin33_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' KeyShift is True unless Shift is held, so Enter moves focus forward and Shift+Enter
        ' moves it backward through SelectNextControl's forward argument.
        Dim KeyShift As Boolean = If(e.Modifiers <> System.Windows.Forms.Keys.Shift, True, False)

        Select Case e.KeyCode

            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, KeyShift, True, True, True)
        End Select
    End Sub


    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged,
            TextBox2.TextChanged

        ' Ignores text changes that arrive before Load has created CDbCtrl, since DataFind needs
        ' it.
        If CDbCtrl Is Nothing Then
            Exit Sub
        End If

        DataFind()
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown

        ' Marking Enter as handled keeps the grid from moving to the next row, so the selected row
        ' stays current.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    Private Sub DataGridView1_DoubleClick(sender As Object, e As EventArgs) Handles DataGridView1.DoubleClick
        BtnFnc01_Click(sender, e)
    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click

        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If GridDT.Rows.Count = 0 Then
            MsgBox("選択できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' Column 0 is 棚番コード and column 1 is 棚番名, matching the SELECT order in DataFind.
        LocCode = DataGridView1.CurrentRow.Cells(0).Value
        LocName = DataGridView1.CurrentRow.Cells(1).Value

        ' 終了する
        Me.Close()
    End Sub

    Private Sub BtnFnc04_Click(sender As Object, e As EventArgs) Handles BtnFnc04.Click

        If GridDT Is Nothing Then

            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If GridDT.Rows.Count = 0 Then

            MsgBox("発行できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' The printer name comes from the LABEL/PRINTER entry of Zaiko10.Ini; a blank or
        ' whitespace-only value stops before any print job starts.
        If Trim(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")) = "" Then
            MsgBox("ラベルプリンタが選択されていません", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If MsgBox("ラベルを印刷します。" & vbCrLf & vbCrLf &
                            "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then

            TextBox1.Focus()
            Exit Sub
        End If

        Dim Label_Printer As String = getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "LABEL", "PRINTER")
        Dim RtnCode As Integer
        Dim CrPrt As New MdlCoReports.CCoPrint(FrmPro01.AxCrDraw1)
        Try
            ' The job runs as iPrintStart, open and fill the form, PrintOut, then iPrintEnd; any
            ' nonzero code throws into the Catch, which aborts the job.
            RtnCode = CrPrt.iPrintStart(0, Label_Printer, "", "CoReports Document")
            If RtnCode <> 0 Then
                Throw New ApplicationException("Print Start Error. (" & RtnCode.ToString & ")")
            End If

            Dim form As CoReports.CrForm = FrmPro01.AxCrDraw1.OpenForm(strAppRunPathName & "\Crf\060-040-BL.Crf")
            form.ClearAllFields()
            ' The code is written into two fields of the label and the name into one.
            form.CrObjects("MEI01_01").Text = DataGridView1.CurrentRow.Cells(0).Value
            form.CrObjects("MEI02_01").Text = DataGridView1.CurrentRow.Cells(0).Value
            form.CrObjects("MEI03_01").Text = DataGridView1.CurrentRow.Cells(1).Value

            'プリントアウト
            RtnCode = form.PrintOut()
            If RtnCode <> 0 Then
                Throw New Exception("Err:PrintOut(" + CrPrt.sGetErrMessage(RtnCode))
            End If
            'Print終了
            RtnCode = CrPrt.iPrintEnd(0, FrmPro01)
            If RtnCode <> 0 Then
                Throw New ApplicationException("Print End Error. " & RtnCode.ToString & ")")
            End If
        Catch ex As Exception
            ' Err.Description carries the caught exception's message, such as the error text built
            ' from RtnCode above.
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
            CrPrt.vPrintAbort(0)
            Exit Sub
        End Try

    End Sub

    Private Sub BtnFnc05_Click(sender As Object, e As EventArgs) Handles BtnFnc05.Click

        LocCode = ""
        LocName = ""
        ' 終了する
        Me.Close()
    End Sub

    Private Sub DataFind()

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        Dim  SqlStr As String

        ' The always-present condition lets each optional filter be appended with AND; for
        ' example, typing A'1 in TextBox1 adds AND 棚番コード LIKE '%A''1%'.
        SqlStr = "SELECT 棚番コード, 棚番名 FROM 棚番マスタ WHERE 棚番コード IS NOT NULL"

        If Trim(TextBox1.Text) <> "" Then
            SqlStr = SqlStr & " AND 棚番コード LIKE '%" & Replace(Trim(TextBox1.Text), "'", "''") & "%'"
        End If

        If Trim(TextBox2.Text) <> "" Then
            SqlStr = SqlStr & " AND 棚番名 LIKE '%" & Replace(Trim(TextBox2.Text), "'", "''") & "%'"
        End If

        SqlStr = SqlStr & " ORDER BY 棚番コード"

        GridDT = CDbCtrl.SelectDbByCmdTable(SqlStr)

        ' GridDT was cleared above, so after a failed query it stays Nothing and the buttons
        ' report that no search has run, while the grid still shows the previous table.
        If GridDT Is Nothing Then

            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT
        ' Only the first header is renamed; the second keeps the field name 棚番名.
        DataGridView1.Columns(0).HeaderText = "棚番CD　"

        For ii As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ii).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(ii).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        ' Sizes columns to their visible cells once, stores each width in Tag, then turns
        ' autosizing off and restores those widths, so columns start fitted but stay
        ' user-resizable.
        DataGridView1.AutoSizeColumnsMode =
                System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells

        For ii As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ii).Tag = DataGridView1.Columns(ii).Width
        Next

        DataGridView1.AutoSizeColumnsMode =
                System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None

        For ii As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ii).Width = DataGridView1.Columns(ii).Tag
        Next

        DataGridView1.AllowUserToResizeColumns = True
    End Sub
End Class
