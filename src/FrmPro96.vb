''' <summary>
''' Bulk-deletes master tables picked with seven check boxes, using a ClassDbCtrl created on load
''' and released on close. The delete button refuses an empty selection, blocks clearing the product
''' or shelf master while the stock table still has rows and isn't also being cleared, asks for
''' confirmation, then runs the deletes in a fixed order and stops at the first one reporting an
''' error. Enter moves focus between controls.
''' </summary>
Public Class FrmPro96
    '
    ' データベース操作
    '
    Private CDbCtrl As ClassDbCtrl = Nothing

    Private Sub FrmPro96_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
        ' A fresh database control is made on each load and used by every query in the delete
        ' button.
        CDbCtrl = New ClassDbCtrl
    End Sub

    Private Sub FrmPro96_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' All boxes are cleared each time the form is shown, so no selection survives from an
        ' earlier display.
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        CheckBox7.Checked = False
        CheckBox1.Focus()
    End Sub

    Private Sub FrmPro96_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CDbCtrl IsNot Nothing Then CDbCtrl = Nothing
    End Sub

    Private Sub FrmPro96_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' True unless Shift is held, so Enter moves focus forward and Shift+Enter moves it
        ' backward.
        Dim flag As Boolean = CType(e.Modifiers <> Keys.Shift, Boolean)
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, flag, True, True, True)
            Case Else
        End Select
    End Sub

    Private Sub BtnFnc01_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc01.Click
        ' At least one of the seven boxes must be ticked; otherwise nothing runs.
        If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False And
           CheckBox4.Checked = False And CheckBox5.Checked = False And CheckBox6.Checked = False And
           CheckBox7.Checked = False Then
            MsgBox("削除するマスタが選択されていません。", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If

        Dim selCmd As String
        Dim lData As Collection = Nothing
        ' Clearing the product master is blocked while the stock table has rows, unless the stock
        ' table is ticked for deletion too.
        If CheckBox1.Checked = True And CheckBox2.Checked = False Then
            selCmd = "SELECT COUNT(物品コード) 登録件数 FROM 在庫マスタ"
            If lData IsNot Nothing Then lData = Nothing
            lData = CDbCtrl.SelectDbByCmdArray(selCmd)

            ' An empty result collection skips the check; otherwise the count is read from the
            ' first (one-based) row by its alias.
            If lData.Count <> 0 Then
                If Integer.Parse(lData(1).Item("登録件数")) > 0 Then
                    MsgBox("物品マスタに関連する在庫が存在するため削除できません。", MsgBoxStyle.Exclamation, "警告")
                    Exit Sub
                End If
            End If
        End If

        ' Same guard for the shelf master: any stock row blocks it unless the stock table is
        ' ticked as well.
        If CheckBox3.Checked = True And CheckBox2.Checked = False Then
            selCmd = "SELECT COUNT(物品コード) 登録件数 FROM 在庫マスタ"
            If lData IsNot Nothing Then lData = Nothing
            lData = CDbCtrl.SelectDbByCmdArray(selCmd)

            If lData.Count <> 0 Then
                If Integer.Parse(lData(1).Item("登録件数")) > 0 Then
                    MsgBox("棚番マスタに関連する在庫が存在するため削除できません。", MsgBoxStyle.Exclamation, "警告")
                    Exit Sub
                End If
            End If
        End If

        ' Any answer other than Yes cancels before a single statement runs.
        If MsgBox("実行します。" + vbCrLf + vbCrLf + "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
            CheckBox1.Focus()
            Exit Sub
        End If

        Dim serCmd As String
        ' Each delete is a separate call; a negative result ends the method, and statements that
        ' already ran are not undone here.
        If CheckBox1.Checked = True Then
            serCmd = "DELETE FROM 物品マスタ"
            If CDbCtrl.QueryDbByCmdExecute(serCmd) < 0 Then
                MsgBox("物品マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        End If

        ' After the stock rows go, every product's stock count is zeroed so it matches the empty
        ' stock table.
        If CheckBox2.Checked = True Then
            serCmd = "DELETE FROM 在庫マスタ"
            If CDbCtrl.QueryDbByCmdExecute(serCmd) < 0 Then
                MsgBox("在庫マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If

            ' 物品マスタ数量のクリア処理
            serCmd = "UPDATE 物品マスタ SET 在庫数 = 0," +
                     "更新日付 = '" + Format(Date.Now, "yyyy/MM/dd") + "',更新時刻 = '" + Format(Date.Now, "HH:mm:ss") + "'," +
                     "更新日時 = '" + Format(Date.Now, "yyyy/MM/dd HH:mm:ss") + "'"
            ' The UPDATE has no WHERE, so it touches every product row; if the product master was
            ' cleared just before, it finds none.
            If CDbCtrl.QueryDbByCmdExecute(serCmd) < 0 Then
                MsgBox("物品マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        End If

        If CheckBox3.Checked = True Then
            serCmd = "DELETE FROM 棚番マスタ"
            If CDbCtrl.QueryDbByCmdExecute(serCmd) < 0 Then
                MsgBox("棚番マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        End If

        If CheckBox4.Checked = True Then
            ' The row with code '99999' is kept; every other row goes.
            serCmd = "DELETE FROM 担当者マスタ WHERE 担当者コード <> '99999'"
            If CDbCtrl.QueryDbByCmdExecute(serCmd) < 0 Then
                MsgBox("担当者マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        End If

        If CheckBox5.Checked = True Then
            serCmd = "DELETE FROM 仕入先マスタ"
            If CDbCtrl.QueryDbByCmdExecute(serCmd) < 0 Then
                MsgBox("仕入先マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        End If

        If CheckBox6.Checked = True Then
            serCmd = "DELETE FROM 出荷先マスタ"
            If CDbCtrl.QueryDbByCmdExecute(serCmd) < 0 Then
                MsgBox("出荷先マスタ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        End If

        If CheckBox7.Checked = True Then
            ' Only rows whose 処理モード is 99 are removed; other rows in this table stay.
            serCmd = "DELETE FROM 実績データ WHERE 処理モード = 99"
            If CDbCtrl.QueryDbByCmdExecute(serCmd) < 0 Then
                MsgBox("在庫確定データ削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                Exit Sub
            End If
        End If

        ' Shown only when every ticked step returned a non-negative result.
        MsgBox("削除が完了しました。", MsgBoxStyle.Information, "確認")

    End Sub

    Private Sub BtnFnc04_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc04.Click
        Me.Close()
    End Sub

End Class
