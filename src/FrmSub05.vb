' Print-options dialog: Load fills the sort combo with four choices whose first two depend on
' DispMode, and Shown restores all three combo selections from the PRINTER section of Zaiko10.Ini.
' The print button validates the choices, asks for confirmation, copies them into the public
' PrintMode, SortMode, BarMode and ListMode fields, writes them back to the INI and closes. A
' caller sets DispMode before showing the form and reads the public fields after it closes;
' cancelling leaves those fields unchanged.
Option Explicit On
Imports System.Math
Imports Microsoft.Win32
Public Class FrmSub05

    ''' <summary>
    ''' A value of 1 selects order-number sort wording and disables the second and third print
    ''' options.
    ''' </summary>
    Public DispMode As Integer = 0
    Public PrintMode As Integer = 0
    Public SortMode As Integer = 0
    Public BarMode As Integer = 0
    Public ListMode As Integer = 0


    Private Sub FrmSub05_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ComboBox1.Items.Clear()
        If DispMode = 1 Then

            ComboBox1.Items.Add("発注番号 / 入力順")
            ComboBox1.Items.Add("発注番号 / 物品CD順")
            ComboBox1.Items.Add("物品CD / 棚番CD順")
            ComboBox1.Items.Add("棚番CD / 物品CD順")

        Else

            ComboBox1.Items.Add("出荷番号 / 入力順")
            ComboBox1.Items.Add("出荷番号 / 物品CD順")
            ComboBox1.Items.Add("物品CD / 棚番CD順")
            ComboBox1.Items.Add("棚番CD / 物品CD順")

        End If


    End Sub

    Private Sub FrmSub05_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown


        RadioButton1.Checked = True
        ' Integer.Parse throws if the stored text is not an integer, and an index outside the
        ' combo's items also throws.
        ComboBox1.SelectedIndex = Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "PRINTER", "PIC-SORT"))
        ComboBox2.SelectedIndex = Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "PRINTER", "PIC-BAR"))
        ComboBox3.SelectedIndex = Integer.Parse(getIniFileString(strAppRunPathName & "\Zaiko10.Ini", "PRINTER", "PIC-LIST"))
        RadioButton1.Focus()

        If DispMode = 1 Then
            RadioButton2.Enabled = False
            RadioButton3.Enabled = False
        Else
            RadioButton2.Enabled = True
            RadioButton3.Enabled = True
        End If
    End Sub

    Private Sub FrmSub05_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub FrmSub05_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim Shift As Boolean = True
        ' Shift is False while Shift is held, so Enter moves focus backwards then and forwards
        ' otherwise.
        If e.Modifiers <> Keys.Shift Then Shift = True Else Shift = False
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, Shift, True, True, True)
        End Select
    End Sub


    Private Sub BtnFnc01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click

        ' List index 1 cannot be combined with sort index 0 or 1, the two number-order sorts; for
        ' example, list 1 with sort 1 shows the warning and saves nothing.
        If ComboBox3.SelectedIndex = 1 AndAlso (ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 1) Then
            MsgBox("リスト形式がトータルの場合は、" & vbCrLf & vbCrLf & "出荷番号順の指定はできません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        If MsgBox("印刷します。" + vbCrLf + vbCrLf + "よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
            RadioButton1.Focus()
            Exit Sub
        End If


        ' With DispMode 1 only RadioButton1 can be checked, so PrintMode becomes 1.
        If RadioButton1.Checked = True Then PrintMode = 1
        If RadioButton2.Checked = True Then PrintMode = 2
        If RadioButton3.Checked = True Then PrintMode = 3

        SortMode = ComboBox1.SelectedIndex
        BarMode = ComboBox2.SelectedIndex
        ListMode = ComboBox3.SelectedIndex

        ' Saving happens only after confirmation, so the next Shown restores these selections.
        Call putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "PRINTER", "PIC-SORT", ComboBox1.SelectedIndex.ToString())
        Call putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "PRINTER", "PIC-BAR", ComboBox2.SelectedIndex.ToString())
        Call putIniFileString(strAppRunPathName & "\Zaiko10.Ini", "PRINTER", "PIC-LIST", ComboBox3.SelectedIndex.ToString())


        Me.Close()


    End Sub

    Private Sub BtnFnc05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc05.Click

        Me.Close()

    End Sub

End Class
