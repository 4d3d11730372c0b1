''' <summary>
''' Label layout chooser. The caller sets gLabelSize to 0 and LabelType before ShowDialog; a choice
''' sets gLabelSize, and a gLabelSize still 0 afterwards means cancel.
''' </summary>
Public Class FrmProLb

    ''' <summary>
    ''' 0 item labels (layouts 2 to 11); 1 code sheets of a master (2 list sheet, 3 barcode sheet,
    ''' 4 QR sheet). Read in Load, so set it before showing the form.
    ''' </summary>
    Public LabelType As Integer

    Private Sub FrmProLb_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ListBox1.Items.Clear()
        If LabelType = 0 Then
            ' The names of [LABEL] SELECT 2 to 10 in システム設定, then layout 11.
            ListBox1.Items.AddRange(New Object() {"標準書式:１次元(60mm×40mm)", "標準書式:２次元(55mm×15mm)",
                "標準書式:２次元(60mm×40mm)", "標準書式:２次元(60mm×30mm)", "標準書式:２次元(70mm×25mm)",
                "標準書式:２次元(70mm×30mm)", "標準書式:１次元(70mm×25mm)", "テプラ書式:流し込み機能（１次元）",
                "テプラ書式:流し込み機能（２次元）", "標準書式:２次元(Letter-Q1)"})
        Else
            ListBox1.Items.AddRange(New Object() {"バーコード一覧表(15件/頁)", "タックシール:バーコード(18面)",
                "タックシール:ＱＲコード(18面)"})
        End If
        ListBox1.SelectedIndex = 0
    End Sub

    Private Sub FrmProLb_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves forward, and Shift+Enter moves back.
        Select Case e.KeyCode
            Case Keys.Enter
                Me.SelectNextControl(Me.ActiveControl, e.Modifiers <> Keys.Shift, True, True, True)
        End Select
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListBox1.DoubleClick
        BtnFnc01_Click(sender, e)
    End Sub

    Private Sub BtnFnc01_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc01.Click
        ' Both lists start at layout 2.
        gLabelSize = ListBox1.SelectedIndex + 2
        Me.Close()
    End Sub

    Private Sub BtnFnc04_Click(sender As System.Object, e As System.EventArgs) Handles BtnFnc04.Click
        ' gLabelSize stays as the caller set it (0), which the caller takes as cancel.
        Me.Close()
    End Sub

End Class
