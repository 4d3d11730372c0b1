' Holds the shared constants for a report-printing program (document and form file extensions,
' save-dialog filters, OS names, and status and error texts) and two helper classes. CCoReports
' builds a versioned title bar, decides which extension a document file name still needs, asks for
' an output file through a save dialog, and finds the folder of the running assembly. CCoPrint
' keeps the drawing object passed to its constructor, but its print calls only show a
' trial-version notice and return -1, and its size and metafile getters return zero or Nothing.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Module MdlCoReports
#Region "定数"
    Public Const DOCUMENTEXT = ".cid" 'ドキュメントファイル拡張子
    Public Const DEFAULT_CODOCFILENAME = "CoDoc" 'デフォルトドキュメントファイル名
    Public Const DOCUMENTFORMEXT = ".crf" 'フォームファイル拡張子
    ''' <summary>
    ''' Each filter is made of "description|pattern" pairs, two pairs here, in the format
    ''' SaveFileDialog.Filter expects.
    ''' </summary>
    Public Const DOCUMENTFILLTER = "シーオーレポーツドキュメント (*.cid)|*.cid|すべてのファイル (*.*)|*.*" 'ドキュメントファイルフィルター
    Public Const FORMFILLTER = "フォームファイル(*.crf)|*.crf|すべてのファイル (*.*)|*.*" 'フォームファイルフィルター
    ' ******* Windows API 関連定数定義 *******
    Public Const VER_PLATFORM_WIN32s As Short = 0
    Public Const VER_PLATFORM_WIN32_WINDOWS As Short = 1 'Windows98
    Public Const VER_PLATFORM_WIN32_NT As Short = 2 'WindowsNT
    Public Const SPACE_37 = "                                     " '37byteスペース
    Public Const KATUKO_TOZI = ")" '括弧閉じ
    Public Const CHAR_ENMARK = "\" '円マーク 
    Public Const TXT_COREPORTSDOC = "CoReports Document"
    Public Const TXT_SELECTOUTFILE = "出力ファイル名の指定"
    '*** Added Start ***
    ' フォームファイルフォルダ
    Public Const FORM_FOLDER = "\..\..\Form\"
    ' データベースフォルダ
    Public Const DATA_FOLDER = "\..\..\Data\"
    '*** Added End ***
    'OS名
    Public Const OSWINMENAME As String = "Windows Me"
    Public Const OSWIN98NAME As String = "Windows 98"
    Public Const OSWIN95NAME As String = "Windows 95"
    Public Const OSWINXPNAME As String = "Windows XP"
    Public Const OSWIN20NAME As String = "Windows 2000"
    Public Const OSWINNTNAME As String = "Windows NT"
    '最大データ数
    Public Const LONGMAX As Double = 2147483647
    Private Const InchPerMm As Double = 25.4
#End Region
#Region "状態メッセージ"
    Public Const MSG_END_PRINT = "印刷が終了しました。"
    Public Const MSG_END_DOC = "ドキュメントファイル作成が終了しました。"
    Public Const MSG_NO_PRINTER = "プリンタがインストールされていません。"
    Public Const MSG_NOT_DATE = "日付が不正です。"
    Public Const MSG_CANCEL_PRINT = "印刷を中断しました。"
    Public Const MSG_NOT_PAGE = "ページ数を入力してください。"
    Public Const MSG_NOT_PAPERSIZE = "用紙番号を入力してください。"
    Public Const MSG_NOT_DATA = "出力するデータがありません。"
    Public Const MSG_KAKUNIN = "ファイルが存在しないか、読み取り属性になっていないか確認してください。"
    '*** Added Start ***
    Public Const MSG_INPUT_ERROR = "入力値エラー"
    Public Const MSG_MOJI_1 = "チェックデジットが入力された可能性があります。"
    Public Const MSG_MOJI_2 = "チェックデジットを入力した場合は、"
    Public Const MSG_MOJI_3 = "誤りがないことを確認してください。"
    Public Const MSG_MOJI_4 = "文字が不足しています。"
    Public Const MSG_MOJI_5 = "文字が不足したまま、印刷を行うとエラーが発生します。"
    Public Const MSG_JAN13_ERROR = "JAN13形の桁数が間違っています。"
    Public Const MSG_JAN8_ERROR = "JAN8形の桁数が間違っています。"
    Public Const MSG_NW7_START_ERROR_1 = "NW7形のスタートストップキャラクタが入力されていません。"
    Public Const MSG_NW7_START_ERROR_2 = "文字列の最初と最後に、ＡからＤまでのローマ字を入力してください。"
    Public Const MSG_NW7_MOJI_ERROR_1 = "NW7形に不正な文字が入力されています。"
    Public Const MSG_NW7_MOJI_ERROR_2 = "スタートストップキャラクタは、文字列の最初と最後だけに入力してください。"
    Public Const MSG_YUBIN_ERROR_1 = "郵便カスタマバーコード形の桁数がオーバーしています。"
    Public Const MSG_YUBIN_ERROR_2 = "ローマ字は、1文字を1桁で計算し、20桁以内で入力してください。"
    ' エラーメッセージ
    Public Const ERR_START_PRINT = "Err:StartPrinter("
    Public Const ERR_START_DOC = "Err:StartDocument("
    Public Const ERR_SET_DC = "Err:SetOutputDC("
    Public Const ERR_END_PRINT = "Err:EndPrinter("
    Public Const ERR_END_DOC = "Err:EndDocument("
    Public Const ERR_PRINT_OUT = "Err:PrintOut("
    Public Const ERR_INIT = "Err:Initialize("
    Public Const ERR_SET_FORMSIZE = "Err:SetFormSize("

    ' 状態メッセージ
    Public Const STATE_CLEAR = ""
    Public Const STATE_PROCESS = "                                     処理中・・・"
    Public Const STATE_END_PRINT = "印刷終了"
    Public Const STATE_END_DOC = "作成終了"
    Public Const STATE_NO_ACCESS = "データベースにアクセスできませんでした。"
    Public Const STATE_NO_DATA = "データがありません。"
    Public Const STATE_MOJI = "モードとデータを入力してください。"
    Public Const STATE_PRINT = "印刷設定をしてください。"
    Public Const STATE_LAYER = "出力するレイヤを設定してください。"
    Public Const STATE_TANPYO = "出力するデータを入力してください。"
    Public Const STATE_RENPYO = "入力担当者名・出力条件を入力してください。"
    Public Const STATE_HOKEN = "出力するレコードの条件を入力してください。"
    Public Const STATE_PROGRESS_SPACE = "                                     "
    Public Const STATE_CANCEL = "キャンセルされました。"
    '*** ID19-0051 Added(S)
    Public Const STATE_PAGE = "ページ出力中．．．"
    '*** ID19-0051 Added(E)

#End Region
    Public Class CCoReports
        ''' <summary>
        ''' Trims both parts, joins them with single spaces and appends the assembly's file version,
        ''' with major and minor padded to three digits and build to four; version 1.2.30 gives
        ''' "Ver.001.002.0030". The revision part is not shown.
        ''' </summary>
        Public Function sSetTitleBar(ByRef sCaption As String, ByRef sName As String) As String
            Dim oVer As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            sSetTitleBar = Trim(sCaption) & Space(1) & Trim(sName) & Space(1) & _
                           "Ver." & Format(oVer.FileMajorPart, "000") & "." & Format(oVer.FileMinorPart, "000") & "." & Format(oVer.FileBuildPart, "0000")
        End Function
        ''' <summary>
        ''' Returns the suffix still needed to give the name the document extension: ".cid" when it
        ''' has none, "" when it already ends that way, and "cid" when it ends in a bare dot. Empty
        ''' input gives "".
        ''' </summary>
        Public Function sCheckExt(ByRef sFileNameText As String) As String
            Dim sFileName, sExt As String
            Dim iPos As Short
            sFileName = sFileNameText
            sExt = ""
            ' Each pass cuts the name after its first dot, so "a.b.cid" is tested as ".b.cid",
            ' then ".cid", and gives "". "report.txt" reaches "txt", which has no dot, and gives
            ' ".cid".
            Do While Len(sFileName) > 0
                sExt = DOCUMENTEXT
                iPos = InStr(sFileName, ".")
                If iPos <= 0 Then Exit Do
                ' The whole rest from the dot is compared, without regard to case, so "x.CID"
                ' matches but "x.cidx" does not.
                If StrComp(Mid(sFileName, iPos), DOCUMENTEXT, vbTextCompare) = 0 Then
                    sExt = ""
                    Exit Do
                End If
                If Len(sFileName) > iPos Then
                    sFileName = Trim(Mid(sFileName, iPos + 1))
                Else
                    ' The name already ends in a dot, so only the extension without its dot is
                    ' returned; "report." gives "cid".
                    sExt = Mid(DOCUMENTEXT, 2)
                    Exit Do
                End If
            Loop
            sCheckExt = sExt
        End Function
        ''' <summary>
        ''' Shows a modal save dialog preset with the given title, default extension, filter and
        ''' file name, and returns the chosen path. With its default settings the dialog adds sExt
        ''' when the user types no extension. The Using block disposes the dialog on both return
        ''' paths.
        ''' </summary>
        Public Function sSearch_File(ByRef sTitle As String, ByRef sExt As String, ByRef sFilter As String, ByRef sFile As String) As String
            Using saveFiledlg As New SaveFileDialog() With {
                    .Title = sTitle,
                    .DefaultExt = sExt,
                    .Filter = sFilter,
                    .FileName = sFile
                }

            ' When the dialog is not confirmed with OK, the caller gets back an empty string.
            If saveFiledlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return ""

            Return saveFiledlg.FileName
            End Using

        End Function
        Public Function sGetPath() As String
            Dim sExe_Path As String
            Dim cPos As Integer
            sExe_Path = System.Reflection.Assembly.GetExecutingAssembly().Location

            ' Everything from the last backslash on is removed, so "C:\App\bin\x.exe" gives
            ' "C:\App\bin" with no trailing separator.
            cPos = sExe_Path.LastIndexOf(CHAR_ENMARK)
            sGetPath = sExe_Path.Remove(cPos, sExe_Path.Length - cPos)
        End Function

    End Class
    Public Class CCoPrint
        Dim _AxCrDraw As Object

        Sub New(ByVal AxCrDraw As Object)
            _AxCrDraw = AxCrDraw
        End Sub

        ''' <summary>
        ''' Ignores all of its arguments, shows the trial-version notice and returns -1, the same
        ''' value as corErrNotOpenDocument in the corError enumeration.
        ''' </summary>
        Public Function iPrintStart(ByVal iOut As Integer, ByVal sPrinterName As String, ByVal sCidNameText As String, ByVal sSpoolName As String) As Integer
            MsgBox("印刷機能は試用版では利用できません。", vbInformation, "試用版")
            Return -1
        End Function
        Public Function iOutputDC(ByRef frm As Object) As Integer
            MsgBox("印刷機能は試用版では利用できません。", vbInformation, "試用版")
            Return -1
        End Function
        ''' <summary>
        ''' Returns -1 without any message, unlike the two calls above.
        ''' </summary>
        Public Function iPrintEnd(ByVal iOut As Integer, ByVal preview As Form) As Integer
            Return -1
        End Function

        Public Sub vPrintAbort(ByVal iOut As Integer)
        End Sub
        ''' <summary>
        ''' Ignores iRetval and always returns the same trial-version text.
        ''' </summary>
        Public Function sGetErrMessage(ByRef iRetval As Integer) As String
            Return "試用版では印刷機能は利用できません"
        End Function

        Public Function GetHMetaFile() As Object
            Return Nothing
        End Function
        ''' <summary>
        ''' Callers that size output from these getters receive zero for both width and height.
        ''' </summary>
        Public Function GetFormWidht() As Integer
            Return 0
        End Function
        Public Function GetFormHeight() As Integer
            Return 0
        End Function

    End Class
End Module
