' Shows delivery destination rows in a grid that is filtered as the user types, and returns the
' chosen code and name in the public fields. Load creates the database helper, and Shown clears
' the filters and runs the first search. Each text change reruns DataFind while the helper exists;
' DataFind rebuilds the parameterized query and rebinds the grid. The pick button and a
' double-click copy the current row and close, while the cancel button empties both fields and
' closes.
Option Strict Off
Option Explicit On
''' <summary>
''' Delivery destination lookup dialog. The pick is returned through TokCode and TokName, which the caller reads
''' after the form closes; empty strings mean nothing was picked.
''' </summary>
Public Class FrmWin36

    ''' <summary>
    ''' Created in Load and set to Nothing in FormClosing; TextChanged checks for Nothing to decide
    ''' whether a search may run.
    ''' </summary>
    Dim CDbCtrl As ClassDbCtrl = Nothing
    Dim GridDT As DataTable
    Public TokCode As String = ""
    Public TokName As String = ""

    Private Sub FrmWin36_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl()
    End Sub

    Private Sub FrmWin36_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Clearing a box that held text raises TextChanged and runs a search. DataFind below runs
        ' in every case, so the grid is filled even when both boxes were already empty.
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox1.Focus()

        DataGridView1.RowHeadersVisible = False

        ' Fill then sets the grid's bounds from its container again, replacing the height of 50.
        DataGridView1.Dock = System.Windows.Forms.DockStyle.None
        DataGridView1.Height = 50
        DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill

        DataFind()
    End Sub

    Private Sub FrmWin36_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        If CDbCtrl IsNot Nothing Then
            CDbCtrl = Nothing
        End If
    End Sub

    Private Sub FrmWin36_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' True unless Shift is the only modifier held. Enter moves forward and Shift+Enter moves
        ' back. Ctrl+Shift+Enter gives Modifiers of Control Or Shift, which is not equal to Shift,
        ' so it still moves forward.
        Dim KeyShift As Boolean = (e.Modifiers <> System.Windows.Forms.Keys.Shift)

        Select Case e.KeyCode
            Case Keys.Enter
                ' Moves to the next tab stop, going into nested containers and wrapping past the
                ' last control.
                Me.SelectNextControl(Me.ActiveControl, KeyShift, True, True, True)
        End Select
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged,
            TextBox2.TextChanged

        ' Skips the search before Load creates the DbCtrl or after FormClosing releases it.
        If CDbCtrl Is Nothing Then
            Exit Sub
        End If

        DataFind()
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown

        ' Swallows Enter so the grid does not move to the next row.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    Private Sub DataGridView1_DoubleClick(sender As Object, e As EventArgs) Handles DataGridView1.DoubleClick
        ' Uses the grid's current row, by the same path as the pick button.
        BtnFnc01_Click(sender, e)
    End Sub

    Private Sub BtnFnc01_Click(sender As Object, e As EventArgs) Handles BtnFnc01.Click

        ' GridDT is Nothing before the first search or after a failed one, because DataFind clears
        ' it before querying.
        If GridDT Is Nothing Then
            MsgBox("検索が実行されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If GridDT.Rows.Count = 0 Then
            MsgBox("選択できるデータが存在しません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        ' Cells 0 and 1 follow the SELECT column order: the code, then the name (which may be NULL).
        TokCode = DataGridView1.CurrentRow.Cells(0).Value
        ' Concatenating with an empty string turns a DBNull name into "". The code needs no such
        ' step, because the WHERE clause excludes NULL codes.
        TokName = DataGridView1.CurrentRow.Cells(1).Value & ""

        ' 終了する
        Me.Close()
    End Sub

    Private Sub BtnFnc05_Click(sender As Object, e As EventArgs) Handles BtnFnc05.Click

        TokCode = ""
        TokName = ""
        ' 終了する
        Me.Close()
    End Sub

    Private Sub DataFind()

        ' Dropping the old table first means a failed query leaves GridDT as Nothing, while the
        ' grid still shows the previous rows.
        If GridDT IsNot Nothing Then
            GridDT = Nothing
        End If

        Dim SqlStr As String
        Dim Values As New List(Of Object)

        SqlStr = "SELECT 出荷先コード, 出荷先名 FROM 出荷先マスタ WHERE 出荷先コード IS NOT NULL"

        ' Each nonblank box adds one LIKE condition and one parameter, in the same order as the ?
        ' placeholders, and matches anywhere in the column. For example, a code box of " 12 " with
        ' a blank name box gives the single parameter "%12%". With both boxes blank there are no
        ' parameters, and every row that has a code is returned.
        If Trim(TextBox1.Text) <> "" Then
            SqlStr = SqlStr & " AND 出荷先コード LIKE ?"
            Values.Add("%" & Trim(TextBox1.Text) & "%")
        End If

        If Trim(TextBox2.Text) <> "" Then
            SqlStr = SqlStr & " AND 出荷先名 LIKE ?"
            Values.Add("%" & Trim(TextBox2.Text) & "%")
        End If

        SqlStr = SqlStr & " ORDER BY 出荷先コード"

        GridDT = CDbCtrl.SelectDbByCmdTable(SqlStr, Values.ToArray())

        If GridDT Is Nothing Then
            MsgBox("検索実行でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        DataGridView1.DataSource = GridDT
        ' Only the code column is retitled; the name column keeps the header taken from the
        ' query's column name.
        DataGridView1.Columns(0).HeaderText = "出荷先CD　"

        For ii As Integer = 0 To DataGridView1.ColumnCount - 1
            ' Sorting is turned off so the rows stay in the ORDER BY order.
            DataGridView1.Columns(ii).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns(ii).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        ' The columns are fitted once to the displayed cells and their widths saved in Tag.
        ' Autosizing is then switched off and the widths restored. The columns keep the fitted
        ' size but the user can still resize them, which autosized columns would not allow.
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
