''' <summary>
''' Deletes 実績データ rows whose 処理日付 falls within the range picked in the two date pickers. The
''' database helper is created on Load and released on closing. Shown resets both pickers to today.
''' The delete button checks the range and asks for confirmation before running a single DELETE.
''' </summary>
Public Class FrmPro95
    '
    ' データベース操作
    '
    Private CDbCtrl As ClassDbCtrl = Nothing

    Private Sub FrmPro95_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        CDbCtrl = New ClassDbCtrl
    End Sub

    Private Sub FrmPro95_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        DateTimePicker1.Value = Today()
        DateTimePicker2.Value = Today()
        DateTimePicker1.Focus()
    End Sub

    Private Sub FrmPro95_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
    End Sub

    Private Sub FrmPro95_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves forward, and Shift+Enter moves back.
        Dim flag As Boolean = CType(e.Modifiers <> Keys.Shift, Boolean)
        Select Case e.KeyCode
            Case Keys.Enter
                ' flag is False only when Shift is the sole modifier, so Ctrl+Shift+Enter still
                ' moves forward; focus wraps at either end.
                Me.SelectNextControl(Me.ActiveControl, flag, True, True, True)
            Case Else
        End Select
    End Sub

    Private Sub BtnFnc01_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc01.Click
        Dim sFrom As String = Format(DateTimePicker1.Value, "yyyy/MM/dd")
        Dim sTo As String = Format(DateTimePicker2.Value, "yyyy/MM/dd")
        ' Both strings use the zero-padded yyyy/MM/dd form, so text order matches date order;
        ' equal dates pass and delete a single day.
        If sFrom > sTo Then
            MsgBox("実績範囲の指定に誤りがあります。", MsgBoxStyle.Exclamation, "警告")
            DateTimePicker1.Focus()
            Exit Sub
        End If

        If MsgBox("実行します。" + vbCrLf + vbCrLf + "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
            DateTimePicker1.Focus()
            Exit Sub
        End If

        ' The 在庫確定 snapshot (処理モード 99) is kept: マスタ一括削除 deletes it.
        Dim serCmd As String = "DELETE FROM 実績データ WHERE 処理日付 >= ? AND 処理日付 <= ? AND 処理モード <> 99"
        ' Any negative return is treated as failure.
        If CDbCtrl.QueryDbByCmdExecute(serCmd, sFrom, sTo) < 0 Then
            MsgBox("実績データ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Exit Sub
        End If

        MsgBox("削除が完了しました。", MsgBoxStyle.Information, "確認")
    End Sub

    Private Sub BtnFnc04_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc04.Click
        Me.Close()
    End Sub

End Class
