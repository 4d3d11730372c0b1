' Sends the six master tables (物品, 棚番, 仕入先, 出荷先, 担当者 and 設定データ) from the database to the handheld
' side, either one table or all six depending on ComboBox1. When FileSearchProc finds Connect.Txt,
' each table is written as a quoted comma-separated Shift-JIS text file under C:\Zaiko10.Data and
' a batch file in the program folder is run, hidden, to pass it on. Otherwise a modal FrmProHt is
' opened with the table index and row count. AllMasterSend repeats the single-table flow for
' indexes 0 to 5. Double-clicking Label1 writes all six tables as fixed-width .ZAI files into a
' folder the user types in. Every path opens a fresh ClassDbCtrl in CDbCtrl before it queries.
Imports System.IO

Public Class FrmPro94

    ''' <summary>
    ''' Database access object shared by every handler on this form; each send path replaces it with
    ''' a new instance before querying, and closing the form drops the reference.
    ''' </summary>
    Private CDbCtrl As ClassDbCtrl = Nothing

    Private Sub FrmPro94_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '■データベース制御クラス実体化
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl
    End Sub

    Private Sub FrmPro94_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '■キーボードフォーカスセット
        Me.ComboBox1.SelectedIndex = 6
        Me.ComboBox1.Focus()
    End Sub

    Private Sub FrmPro94_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        '■データベース制御クラス解放
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
    End Sub

    Private Sub FrmPro94_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        '■イベント抑止条件判定
        Select Case e.KeyCode
            Case Keys.Enter
                '■フォーカス移動
                Me.SelectNextControl(Me.ActiveControl, e.Modifiers <> Keys.Shift, True, True, True)
        End Select
    End Sub

    Private Sub BtnFnc01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc01.Click

        Dim com As String
        Dim DsRecord As Collection = Nothing
        Dim FILE_TEXT As String
        Dim REC As String

        '■確認
        If MsgBox("送信を実行します。" & vbNewLine & vbNewLine & _
                  "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
            Me.ComboBox1.Focus()
            Exit Sub
        End If

        '■全てのマスタを送信する
        If Me.ComboBox1.SelectedIndex = 6 Then
            ' AllMasterSend handles its own confirmation of completion and errors, so this handler
            ' ends here and ignores its Boolean result.
            AllMasterSend()
            Exit Sub
        End If

        '■データベース制御クラス実体化
        If Not (CDbCtrl Is Nothing) Then
            CDbCtrl = Nothing
        End If
        CDbCtrl = New ClassDbCtrl

        '■マスタ読込
        Select Case Me.ComboBox1.SelectedIndex
            Case 0  '★物品マスタ
                com = "SELECT COUNT(物品コード) 件数 FROM 物品マスタ"
            Case 1  '★棚番マスタ
                com = "SELECT COUNT(棚番コード) 件数 FROM 棚番マスタ"
            Case 2  '★仕入先マスタ
                com = "SELECT COUNT(仕入先コード) 件数 FROM 仕入先マスタ"
            Case 3  '★出荷先マスタ
                com = "SELECT COUNT(出荷先コード) 件数 FROM 出荷先マスタ"
            Case 4  '★担当者マスタ
                com = "SELECT COUNT(担当者コード) 件数 FROM 担当者マスタ"
            Case 5  '★設定データ
                com = "SELECT COUNT(システムキー) 件数 FROM 設定データ"
            Case Else
                com = ""
        End Select
        If Not (DsRecord Is Nothing) Then
            DsRecord = Nothing
        End If
        DsRecord = CDbCtrl.SelectDbByCmdArray(com)
        ' Comparing the Integer Count with Nothing compares it with 0, so this catches a query
        ' that returned no rows at all.
        If DsRecord.Count = Nothing Then
            MsgBox("送信するデータが存在しません。", MsgBoxStyle.Information, "確認")
            Me.ComboBox1.Focus()
            Exit Sub
        End If
        ' The Collection is 1-based, so item 1 is the single row of the COUNT query. A table with
        ' zero records stops here with the same message as an empty result.
        If DsRecord(1).Item("件数") = 0 Then
            MsgBox("送信するデータが存在しません。", MsgBoxStyle.Information, "確認")
            Me.ComboBox1.Focus()
            Exit Sub
        End If

        '■ＦＴＰマスタ転送用ディレクトリ作成
        My.Computer.FileSystem.CreateDirectory("C:\Zaiko10.Data")

        '■マスタテキストを作成
        If FileSearchProc("\Zaiko10.Data\Connect.Txt") > 0 Then
            FILE_TEXT = ""
            ' Each index pairs an output file name with a SELECT whose column list must match the
            ' fields that the record loop below reads by name. Adding a column means changing both
            ' places.
            Select Case Me.ComboBox1.SelectedIndex
                Case 0  '★物品マスタ
                    FILE_TEXT = "C:\Zaiko10.Data\HinMst.Txt"
                    com = "SELECT 物品コード, 物品名, 管理区分, 仕入先コード, 受入単価, 払出単価, 棚番コード " & _
                          "FROM 物品マスタ ORDER BY 物品コード"
                Case 1  '★棚番マスタ
                    FILE_TEXT = "C:\Zaiko10.Data\LocMst.Txt"
                    com = "SELECT 棚番コード, 棚番名 " & _
                          "FROM 棚番マスタ ORDER BY 棚番コード"
                Case 2  '★仕入先マスタ
                    FILE_TEXT = "C:\Zaiko10.Data\SiiMst.Txt"
                    com = "SELECT 仕入先コード, 仕入先名 " & _
                          "FROM 仕入先マスタ ORDER BY 仕入先コード"
                Case 3  '★出荷先マスタ
                    FILE_TEXT = "C:\Zaiko10.Data\TokMst.Txt"
                    com = "SELECT 出荷先コード, 出荷先名 " & _
                          "FROM 出荷先マスタ ORDER BY 出荷先コード"
                Case 4  '★担当者マスタ
                    FILE_TEXT = "C:\Zaiko10.Data\SyaMst.Txt"
                    com = "SELECT 担当者コード, 担当者名, 有効3, 有効4, 有効5, 有効6 " & _
                          "FROM 担当者マスタ ORDER BY 担当者コード"
                Case 5  '★設定データ
                    FILE_TEXT = "C:\Zaiko10.Data\SysMst.Txt"
                    com = "SELECT システムキー, ロット入力扱い, 担当者入力扱い, 仕入先入力扱い, 受入単価入力扱い, " & _
                                "出荷先入力扱い, 払出単価入力扱い, 入庫理由入力扱い, 出庫理由入力扱い, 棚番区分, ロット区分 " & _
                          "FROM 設定データ"
            End Select
            '■以前の通信テキストが残っていた場合は削除
            If System.IO.File.Exists(FILE_TEXT) Then
                System.IO.File.Delete(FILE_TEXT)
            End If

            ' Append is False, so the file is recreated even if the delete above did not run.
            ' Shift-JIS keeps the Japanese names in the multibyte encoding expected on the
            ' receiving side.
            Dim objWriter As New System.IO.StreamWriter(FILE_TEXT, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            If Not (DsRecord Is Nothing) Then
                DsRecord = Nothing
            End If
            DsRecord = CDbCtrl.SelectDbByCmdArray(com)
            ' With no rows the file is left empty and closed, and no batch runs and no message is
            ' shown.
            If DsRecord.Count = Nothing Then
                objWriter.Close()
            Else
                Dim WaitDlg As MdlWaitDialog = New MdlWaitDialog
                WaitDlg.MainMsg = "ＨＴ通信中"
                WaitDlg.Show()
                For Each RecMeisai As Collection In DsRecord
                    ' Lets the wait dialog repaint during long tables, because the loop runs on
                    ' the UI thread.
                    Application.DoEvents()
                    REC = ""
                    ' Codes and names are wrapped in double quotes, while flags and prices are
                    ' written bare. For example, code ABC, name X, 管理区分 1, supplier S1, prices 100
                    ' and 120, and shelf L1 give the line "ABC","X",1,"S1",100,120,"L1". Quotes
                    ' inside a value are not escaped.
                    Select Case Me.ComboBox1.SelectedIndex
                        Case 0  '★物品マスタ
                            REC = REC & """" & RecMeisai.Item("物品コード") & """" & ","
                            REC = REC & """" & RecMeisai.Item("物品名") & """" & ","
                            REC = REC & RecMeisai.Item("管理区分") & ","
                            REC = REC & """" & RecMeisai.Item("仕入先コード") & """" & ","
                            REC = REC & RecMeisai.Item("受入単価") & ","
                            REC = REC & RecMeisai.Item("払出単価") & ","
                            REC = REC & """" & RecMeisai.Item("棚番コード") & """"
                        Case 1  '★棚番マスタ
                            REC = REC & """" & RecMeisai.Item("棚番コード") & """" & ","
                            REC = REC & """" & RecMeisai.Item("棚番名") & """"
                        Case 2  '★仕入先マスタ
                            REC = REC & """" & RecMeisai.Item("仕入先コード") & """" & ","
                            REC = REC & """" & RecMeisai.Item("仕入先名") & """"
                        Case 3  '★出荷先マスタ
                            REC = REC & """" & RecMeisai.Item("出荷先コード") & """" & ","
                            REC = REC & """" & RecMeisai.Item("出荷先名") & """"
                        Case 4  '★担当者マスタ
                            REC = REC & """" & RecMeisai.Item("担当者コード") & """" & ","
                            REC = REC & """" & RecMeisai.Item("担当者名") & """" & ","
                            REC = REC & RecMeisai.Item("有効3") & ","
                            REC = REC & RecMeisai.Item("有効4") & ","
                            REC = REC & RecMeisai.Item("有効5") & ","
                            REC = REC & RecMeisai.Item("有効6")
                        ' The settings line omits システムキー even though the query selects it, so the
                        ' file holds the ten flag columns only.
                        Case 5  '★設定データ
                            REC = REC & RecMeisai.Item("ロット入力扱い") & ","
                            REC = REC & RecMeisai.Item("担当者入力扱い") & ","
                            REC = REC & RecMeisai.Item("仕入先入力扱い") & ","
                            REC = REC & RecMeisai.Item("受入単価入力扱い") & ","
                            REC = REC & RecMeisai.Item("出荷先入力扱い") & ","
                            REC = REC & RecMeisai.Item("払出単価入力扱い") & ","
                            REC = REC & RecMeisai.Item("入庫理由入力扱い") & ","
                            REC = REC & RecMeisai.Item("出庫理由入力扱い") & ","
                            REC = REC & RecMeisai.Item("棚番区分") & ","
                            REC = REC & RecMeisai.Item("ロット区分")
                    End Select
                    objWriter.WriteLine(REC)
                Next
                objWriter.Close()
                '■現在のディレクトリＨＤＤ
                Dim CurDir As String = System.IO.Directory.GetCurrentDirectory()
                '■プログラム格納先へカレントディレクトリ変更
                System.IO.Directory.SetCurrentDirectory(strAppRunPathName)
                Dim PB As New ProcessStartInfo
                Select Case Me.ComboBox1.SelectedIndex
                    Case 0  '★物品マスタ
                        ' Each table has its own batch file, keyed by the same index as the text
                        ' file chosen above.
                        PB.FileName = strAppRunPathName & "\pPutHinMst.Bat"
                    Case 1  '★棚番マスタ
                        PB.FileName = strAppRunPathName & "\pPutLocMst.Bat"
                    Case 2  '★仕入先マスタ
                        PB.FileName = strAppRunPathName & "\pPutSiiMst.Bat"
                    Case 3  '★出荷先マスタ
                        PB.FileName = strAppRunPathName & "\pPutTokMst.Bat"
                    Case 4  '★担当者マスタ
                        PB.FileName = strAppRunPathName & "\pPutSyaMst.Bat"
                    Case 5  '★設定データ
                        PB.FileName = strAppRunPathName & "\pPutSysMst.Bat"
                End Select
                PB.WindowStyle = ProcessWindowStyle.Hidden
                ' WaitForExit blocks the UI thread until the batch finishes, so the completion
                ' message is shown only after the transfer step has ended.
                System.Diagnostics.Process.Start(PB).WaitForExit()
                '■カレントディレクトリ復旧
                System.IO.Directory.SetCurrentDirectory(CurDir)
                ' Brings this form back to the front after the hidden process and before the wait
                ' dialog closes, so the message box appears over it.
                Me.Activate()
                WaitDlg.Close()
                MsgBox("ＨＴ送信が完了しました。", MsgBoxStyle.Information, "確認")
            End If
        Else
            Dim ObjFrmProHt As FrmProHt = New FrmProHt
            ' The handheld form receives mode 2, the table index and the record count from the
            ' COUNT query. Its Status property is read after the modal dialog closes to choose
            ' between the success and the error message.
            ObjFrmProHt.ComMode = 2
            ObjFrmProHt.ProcMode = Me.ComboBox1.SelectedIndex
            ObjFrmProHt.PutRecCnt = DsRecord(1).Item("件数")
            ObjFrmProHt.ShowDialog()
            If ObjFrmProHt.Status = True Then
                MsgBox("送信が完了しました。", MsgBoxStyle.Information, "確認")
            Else
                MsgBox("ハンディが接続されていないか。通信が行えない状態です。", MsgBoxStyle.Critical, "異常")
            End If
            ObjFrmProHt.Dispose()
        End If

    End Sub

    Private Sub BtnFnc04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFnc04.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the single-table flow for indexes 0 to 5 in order, without a per-table confirmation. It
    ''' returns True after the batch route finishes index 5 with rows, or when the handheld route
    ''' fails and stops the loop. It returns False when the loop runs to the end, including a
    ''' handheld run that succeeds on all six tables.
    ''' </summary>
    Private Function AllMasterSend() As Boolean

        Dim com As String
        Dim DsRecord As Collection = Nothing
        Dim FILE_TEXT As String
        Dim REC As String

        For Ctr As Integer = 0 To 5
            '■データベース制御クラス実体化
            If Not (CDbCtrl Is Nothing) Then
                CDbCtrl = Nothing
            End If
            ' A new ClassDbCtrl is created for every table in the loop, and it replaces the
            ' form-level instance.
            CDbCtrl = New ClassDbCtrl

            '■マスタ読込
            Select Case Ctr
                Case 0  '★物品マスタ
                    com = "SELECT COUNT(物品コード) 件数 FROM 物品マスタ"
                Case 1  '★棚番マスタ
                    com = "SELECT COUNT(棚番コード) 件数 FROM 棚番マスタ"
                Case 2  '★仕入先マスタ
                    com = "SELECT COUNT(仕入先コード) 件数 FROM 仕入先マスタ"
                Case 3  '★出荷先マスタ
                    com = "SELECT COUNT(出荷先コード) 件数 FROM 出荷先マスタ"
                Case 4  '★担当者マスタ
                    com = "SELECT COUNT(担当者コード) 件数 FROM 担当者マスタ"
                Case 5  '★設定データ
                    com = "SELECT COUNT(システムキー) 件数 FROM 設定データ"
                Case Else
                    com = ""
            End Select
            If Not (DsRecord Is Nothing) Then
                DsRecord = Nothing
            End If
            ' Unlike the single-table handler, this count is not checked for zero. Empty tables
            ' continue, and the count is used only in the handheld branch below.
            DsRecord = CDbCtrl.SelectDbByCmdArray(com)

            '■ＦＴＰマスタ転送用ディレクトリ作成
            My.Computer.FileSystem.CreateDirectory("C:\Zaiko10.Data")

            '■マスタテキストを作成
            If FileSearchProc("\Zaiko10.Data\Connect.Txt") > 0 Then
                FILE_TEXT = ""
                Select Case Ctr
                    Case 0  '★物品マスタ
                        FILE_TEXT = "C:\Zaiko10.Data\HinMst.Txt"
                        com = "SELECT 物品コード, 物品名, 管理区分, 仕入先コード, 受入単価, 払出単価, 棚番コード " & _
                              "FROM 物品マスタ ORDER BY 物品コード"
                    Case 1  '★棚番マスタ
                        FILE_TEXT = "C:\Zaiko10.Data\LocMst.Txt"
                        com = "SELECT 棚番コード, 棚番名 " & _
                              "FROM 棚番マスタ ORDER BY 棚番コード"
                    Case 2  '★仕入先マスタ
                        FILE_TEXT = "C:\Zaiko10.Data\SiiMst.Txt"
                        com = "SELECT 仕入先コード, 仕入先名 " & _
                              "FROM 仕入先マスタ ORDER BY 仕入先コード"
                    Case 3  '★出荷先マスタ
                        FILE_TEXT = "C:\Zaiko10.Data\TokMst.Txt"
                        com = "SELECT 出荷先コード, 出荷先名 " & _
                              "FROM 出荷先マスタ ORDER BY 出荷先コード"
                    Case 4  '★担当者マスタ
                        FILE_TEXT = "C:\Zaiko10.Data\SyaMst.Txt"
                        com = "SELECT 担当者コード, 担当者名, 有効3, 有効4, 有効5, 有効6 " & _
                              "FROM 担当者マスタ ORDER BY 担当者コード"
                    Case 5  '★設定データ
                        FILE_TEXT = "C:\Zaiko10.Data\SysMst.Txt"
                        com = "SELECT システムキー, ロット入力扱い, 担当者入力扱い, 仕入先入力扱い, 受入単価入力扱い, " & _
                                    "出荷先入力扱い, 払出単価入力扱い, 入庫理由入力扱い, 出庫理由入力扱い, 棚番区分, ロット区分 " & _
                              "FROM 設定データ"
                End Select
                '■以前の通信テキストが残っていた場合は削除
                If System.IO.File.Exists(FILE_TEXT) Then
                    System.IO.File.Delete(FILE_TEXT)
                End If

                Dim objWriter As New System.IO.StreamWriter(FILE_TEXT, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                If Not (DsRecord Is Nothing) Then
                    DsRecord = Nothing
                End If
                DsRecord = CDbCtrl.SelectDbByCmdArray(com)
                ' An empty table leaves an empty file and no batch run, and the loop moves on to
                ' the next index.
                If DsRecord.Count = Nothing Then
                    objWriter.Close()
                Else
                    Dim WaitDlg As MdlWaitDialog = New MdlWaitDialog
                    WaitDlg.MainMsg = "ＨＴ通信中"
                    WaitDlg.Show()
                    For Each RecMeisai As Collection In DsRecord
                        Application.DoEvents()
                        REC = ""
                        Select Case Ctr
                            Case 0  '★物品マスタ
                                REC = REC & """" & RecMeisai.Item("物品コード") & """" & ","
                                REC = REC & """" & RecMeisai.Item("物品名") & """" & ","
                                REC = REC & RecMeisai.Item("管理区分") & ","
                                REC = REC & """" & RecMeisai.Item("仕入先コード") & """" & ","
                                REC = REC & RecMeisai.Item("受入単価") & ","
                                REC = REC & RecMeisai.Item("払出単価") & ","
                                REC = REC & """" & RecMeisai.Item("棚番コード") & """"
                            Case 1  '★棚番マスタ
                                REC = REC & """" & RecMeisai.Item("棚番コード") & """" & ","
                                REC = REC & """" & RecMeisai.Item("棚番名") & """"
                            Case 2  '★仕入先マスタ
                                REC = REC & """" & RecMeisai.Item("仕入先コード") & """" & ","
                                REC = REC & """" & RecMeisai.Item("仕入先名") & """"
                            Case 3  '★出荷先マスタ
                                REC = REC & """" & RecMeisai.Item("出荷先コード") & """" & ","
                                REC = REC & """" & RecMeisai.Item("出荷先名") & """"
                            Case 4  '★担当者マスタ
                                REC = REC & """" & RecMeisai.Item("担当者コード") & """" & ","
                                REC = REC & """" & RecMeisai.Item("担当者名") & """" & ","
                                REC = REC & RecMeisai.Item("有効3") & ","
                                REC = REC & RecMeisai.Item("有効4") & ","
                                REC = REC & RecMeisai.Item("有効5") & ","
                                REC = REC & RecMeisai.Item("有効6")
                            Case 5  '★設定データ
                                REC = REC & RecMeisai.Item("ロット入力扱い") & ","
                                REC = REC & RecMeisai.Item("担当者入力扱い") & ","
                                REC = REC & RecMeisai.Item("仕入先入力扱い") & ","
                                REC = REC & RecMeisai.Item("受入単価入力扱い") & ","
                                REC = REC & RecMeisai.Item("出荷先入力扱い") & ","
                                REC = REC & RecMeisai.Item("払出単価入力扱い") & ","
                                REC = REC & RecMeisai.Item("入庫理由入力扱い") & ","
                                REC = REC & RecMeisai.Item("出庫理由入力扱い") & ","
                                REC = REC & RecMeisai.Item("棚番区分") & ","
                                REC = REC & RecMeisai.Item("ロット区分")
                        End Select
                        objWriter.WriteLine(REC)
                    Next
                    objWriter.Close()
                    '■現在のディレクトリＨＤＤ
                    Dim CurDir As String = System.IO.Directory.GetCurrentDirectory()
                    '■プログラム格納先へカレントディレクトリ変更
                    System.IO.Directory.SetCurrentDirectory(strAppRunPathName)
                    Dim PB As New ProcessStartInfo
                    ' The same pPutAllMst.Bat runs after every table with rows, rather than a
                    ' per-table batch, so it runs up to six times in one call.
                    PB.FileName = strAppRunPathName & "\pPutAllMst.Bat"
                    PB.WindowStyle = ProcessWindowStyle.Hidden
                    System.Diagnostics.Process.Start(PB).WaitForExit()
                    '■カレントディレクトリ復旧
                    System.IO.Directory.SetCurrentDirectory(CurDir)
                    Me.Activate()
                    WaitDlg.Close()
                    ' Only the last table produces the completion message and the True result. If
                    ' table 5 has no rows, the loop ends without a message and returns False.
                    If Ctr = 5 Then
                        MsgBox("ＨＴ送信が完了しました。", MsgBoxStyle.Information, "確認")
                        Return (True)
                    End If
                End If
            Else
                Dim ObjFrmProHt As FrmProHt = New FrmProHt
                ObjFrmProHt.ComMode = 2
                ObjFrmProHt.ProcMode = Ctr
                ObjFrmProHt.PutRecCnt = DsRecord(1).Item("件数")
                ObjFrmProHt.ShowDialog()
                If ObjFrmProHt.Status = True Then
                    ' Success on earlier tables is silent. Only a successful index 5 shows the
                    ' completion message.
                    If Ctr = 5 Then
                        MsgBox("送信が完了しました。", MsgBoxStyle.Information, "確認")
                    End If
                Else
                    MsgBox("ハンディが接続されていないか。通信が行えない状態です。", MsgBoxStyle.Critical, "異常")
                    ' The first handheld failure aborts the remaining tables and returns True.
                    Return (True) '中断
                End If
                ObjFrmProHt.Dispose()
            End If

        Next
        Return (False)

    End Function

    ''' <summary>
    ''' Wraps FIND_DATA.FindDataProc and passes its return value through unchanged. Any exception is
    ''' turned into -1, so callers only test whether the result is greater than 0. DoEvents runs
    ''' before and after the lookup to keep the form responsive.
    ''' </summary>
    Private Function FileSearchProc(ByVal FileName As String) As Integer

        Dim FindDt As New FIND_DATA
        Dim ReturnCode As Integer = -1

        Application.DoEvents()
        Try
            ReturnCode = FindDt.FindDataProc(FileName)
        Catch ex As Exception
            ReturnCode = -1
        End Try
        Application.DoEvents()

        Return (ReturnCode)

    End Function


    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick

        Dim StrOutDirCtrl As String

        Dim com As String
        Dim DsRecord As Collection = Nothing
        Dim FILE_TEXT As String
        Dim REC As String

        ' InputBox returns an empty string on Cancel or on blank input, and either one skips the
        ' whole export. The default folder is pre-filled.
        StrOutDirCtrl = InputBox("ＦＴＰ通信用のマスタテキストを作成します。" & vbNewLine & _
                                 vbNewLine & "作成するフォルダを入力して下さい。", "ＦＴＰ通信用マスタテキスト作成", "C:\Ftp.Server\Zaiko10")
        If StrOutDirCtrl <> "" Then
            '■ＦＴＰマスタ転送用ディレクトリ作成
            My.Computer.FileSystem.CreateDirectory(StrOutDirCtrl)

            '■マスタテキストを作成
            If True Then
                DsRecord = Nothing
                ' Writes all six tables as fixed-width files with a .ZAI extension into the chosen
                ' folder. There is no Connect.Txt check, no batch file and no handheld dialog, so
                ' this is a file-only export.
                For IndexCtr As Integer = 0 To 5
                    '■データベース制御クラス実体化
                    If Not (CDbCtrl Is Nothing) Then
                        CDbCtrl = Nothing
                    End If
                    CDbCtrl = New ClassDbCtrl

                    '■マスタ読込
                    Select Case IndexCtr
                        Case 0  '★物品マスタ
                            com = "SELECT COUNT(物品コード) 件数 FROM 物品マスタ"
                        Case 1  '★棚番マスタ
                            com = "SELECT COUNT(棚番コード) 件数 FROM 棚番マスタ"
                        Case 2  '★仕入先マスタ
                            com = "SELECT COUNT(仕入先コード) 件数 FROM 仕入先マスタ"
                        Case 3  '★出荷先マスタ
                            com = "SELECT COUNT(出荷先コード) 件数 FROM 出荷先マスタ"
                        Case 4  '★担当者マスタ
                            com = "SELECT COUNT(担当者コード) 件数 FROM 担当者マスタ"
                        Case 5  '★設定データ
                            com = "SELECT COUNT(システムキー) 件数 FROM 設定データ"
                        Case Else
                            com = ""
                    End Select
                    If Not (DsRecord Is Nothing) Then
                        DsRecord = Nothing
                    End If
                    DsRecord = CDbCtrl.SelectDbByCmdArray(com)

                    FILE_TEXT = ""
                    Select Case IndexCtr
                        Case 0  '★物品マスタ
                            ' The file names here use a different naming scheme from the transfer
                            ' texts, and the settings file is DAT_SYS.ZAI rather than following
                            ' the *_MST pattern.
                            FILE_TEXT = StrOutDirCtrl & "\HIN_MST.ZAI"
                            com = "SELECT 物品コード, 物品名, 管理区分, 仕入先コード, 受入単価, 払出単価, 棚番コード " & _
                                  "FROM 物品マスタ ORDER BY 物品コード"
                        Case 1  '★棚番マスタ
                            FILE_TEXT = StrOutDirCtrl & "\LOC_MST.ZAI"
                            com = "SELECT 棚番コード, 棚番名 " & _
                                  "FROM 棚番マスタ ORDER BY 棚番コード"
                        Case 2  '★仕入先マスタ
                            FILE_TEXT = StrOutDirCtrl & "\SII_MST.ZAI"
                            com = "SELECT 仕入先コード, 仕入先名 " & _
                                  "FROM 仕入先マスタ ORDER BY 仕入先コード"
                        Case 3  '★出荷先マスタ
                            FILE_TEXT = StrOutDirCtrl & "\TOK_MST.ZAI"
                            com = "SELECT 出荷先コード, 出荷先名 " & _
                                  "FROM 出荷先マスタ ORDER BY 出荷先コード"
                        Case 4  '★担当者マスタ
                            FILE_TEXT = StrOutDirCtrl & "\SYA_MST.ZAI"
                            com = "SELECT 担当者コード, 担当者名, 有効3, 有効4, 有効5, 有効6 " & _
                                  "FROM 担当者マスタ ORDER BY 担当者コード"
                        Case 5  '★設定データ
                            FILE_TEXT = StrOutDirCtrl & "\DAT_SYS.ZAI"
                            com = "SELECT システムキー, ロット入力扱い, 担当者入力扱い, 仕入先入力扱い, 受入単価入力扱い, " & _
                                        "出荷先入力扱い, 払出単価入力扱い, 入庫理由入力扱い, 出庫理由入力扱い, 棚番区分, ロット区分 " & _
                                  "FROM 設定データ"
                    End Select
                    '■以前の通信テキストが残っていた場合は削除
                    If System.IO.File.Exists(FILE_TEXT) Then
                        System.IO.File.Delete(FILE_TEXT)
                    End If

                    Dim objWriter As New System.IO.StreamWriter(FILE_TEXT, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    If Not (DsRecord Is Nothing) Then
                        DsRecord = Nothing
                    End If
                    DsRecord = CDbCtrl.SelectDbByCmdArray(com)
                    ' As in the other paths, an empty table produces an empty file and no wait
                    ' dialog, and it is the only case where index 5 ends without the completion
                    ' message.
                    If DsRecord.Count = Nothing Then
                        objWriter.Close()
                    Else
                        Dim WaitDlg As MdlWaitDialog = New MdlWaitDialog
                        WaitDlg.MainMsg = "ＦＴＰ通信用マスタテキスト作成"
                        WaitDlg.Show()
                        For Each RecMeisai As Collection In DsRecord
                            REC = ""
                            Select Case IndexCtr
                                Case 0  '★物品マスタ
                                    ' spaceSet is called with the field widths of this layout (20,
                                    ' 30, 8 and so on). Fields follow each other with no
                                    ' separator, so each width set here fixes the column positions
                                    ' that the reader of the file depends on.
                                    REC = REC & spaceSet(RecMeisai.Item("物品コード"), 20)
                                    REC = REC & spaceSet(RecMeisai.Item("物品名"), 30)
                                    ' An alignment of -1 left-aligns with a minimum width of 1. A
                                    ' one-character flag takes exactly one column, while a longer
                                    ' value is written in full and shifts the later fields.
                                    REC = REC & String.Format("{0, -1}", RecMeisai.Item("管理区分"))
                                    REC = REC & spaceSet(RecMeisai.Item("仕入先コード"), 8)
                                    ' A zero price becomes ten spaces. Any other price is
                                    ' left-aligned and padded to at least ten characters, so 120
                                    ' becomes "120" followed by seven spaces, and both cases keep
                                    ' the same width.
                                    If RecMeisai.Item("受入単価") = 0 Then
                                        REC = REC & "          "
                                    Else
                                        REC = REC & String.Format("{0, -10}", RecMeisai.Item("受入単価"))
                                    End If
                                    If RecMeisai.Item("払出単価") = 0 Then
                                        REC = REC & "          "
                                    Else
                                        REC = REC & String.Format("{0, -10}", RecMeisai.Item("払出単価"))
                                    End If
                                    REC = REC & spaceSet(RecMeisai.Item("棚番コード"), 8)
                                Case 1  '★棚番マスタ
                                    REC = REC & spaceSet(RecMeisai.Item("棚番コード"), 8)
                                    REC = REC & spaceSet(RecMeisai.Item("棚番名"), 20)
                                Case 2  '★仕入先マスタ
                                    REC = REC & spaceSet(RecMeisai.Item("仕入先コード"), 8)
                                    REC = REC & spaceSet(RecMeisai.Item("仕入先名"), 40)
                                Case 3  '★出荷先マスタ
                                    REC = REC & spaceSet(RecMeisai.Item("出荷先コード"), 8)
                                    REC = REC & spaceSet(RecMeisai.Item("出荷先名"), 40)
                                Case 4  '★担当者マスタ
                                    REC = REC & spaceSet(RecMeisai.Item("担当者コード"), 5)
                                    REC = REC & spaceSet(RecMeisai.Item("担当者名"), 20)
                                    REC = REC & String.Format("{0, -1}", RecMeisai.Item("有効3"))
                                    REC = REC & String.Format("{0, -1}", RecMeisai.Item("有効4"))
                                    REC = REC & String.Format("{0, -1}", RecMeisai.Item("有効5"))
                                    REC = REC & String.Format("{0, -1}", RecMeisai.Item("有効6"))
                                Case 5  '★設定データ
                                    ' Unlike the comma-separated transfer files, this layout
                                    ' starts with システムキー.
                                    REC = REC & String.Format("{0, -1}", RecMeisai.Item("システムキー"))
                                    ' Each settings flag is written inverted: a stored 0 is
                                    ' written as "1" and any other value as "0". For example,
                                    ' ロット入力扱い = 0 and 担当者入力扱い = 2 produce "10" at those two
                                    ' positions.
                                    If RecMeisai.Item("ロット入力扱い") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                                    If RecMeisai.Item("担当者入力扱い") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                                    If RecMeisai.Item("仕入先入力扱い") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                                    If RecMeisai.Item("受入単価入力扱い") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                                    If RecMeisai.Item("出荷先入力扱い") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                                    If RecMeisai.Item("払出単価入力扱い") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                                    If RecMeisai.Item("入庫理由入力扱い") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                                    If RecMeisai.Item("出庫理由入力扱い") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                                    If RecMeisai.Item("棚番区分") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                                    If RecMeisai.Item("ロット区分") = 0 Then
                                        REC = REC & "1"
                                    Else
                                        REC = REC & "0"
                                    End If
                            End Select
                            ' There is no DoEvents in this loop, so the wait dialog may not
                            ' repaint while a large table is being written.
                            objWriter.WriteLine(REC)
                        Next
                        objWriter.Close()
                        Me.Activate()
                        WaitDlg.Close()
                        ' The message appears only after the settings table, the last of the six,
                        ' is written with at least one row.
                        If IndexCtr = 5 Then
                            MsgBox("ＦＴＰ通信用マスタテキストを作成しました。", MsgBoxStyle.Information, "確認")
                        End If
                    End If
                Next
            End If
        End If

    End Sub

End Class
