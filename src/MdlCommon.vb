' Shared module for an inventory application. It loads global settings from an INI file, builds
' and seeds the SQLite schema on first run, runs a few stock queries, and exports DataTables
' either to Excel through late-bound COM or to Shift_JIS CSV. getIniFileData fills the
' module-level path, database, BHT and label variables; getSysDataInfo then looks for the settings
' table through ClassDbCtrl, runs CreateTable before InsertTable when it is absent, and reads the
' single settings row. The byte-length helpers (chkLength, getMidB, getStrCut, spaceSet) all count
' Shift_JIS bytes, so LotNew's 10-byte lot numbers and fixed-width padding agree with one another.
' XlsFileMake frees every COM object it touches through MRComObject and subExcelRelease after
' Excel quits, and CheckDemoLimit caps row counts per table while gDemoMode is non-zero.
Imports System.Text
Imports System.Security.Cryptography
Imports System.Data.SQLite
Imports System.IO
Imports System.Text.RegularExpressions

Module MdlCommon

    'アルファベットの文字数
    Private Const NoAC As Integer = 26

    'エクセルセルの基本プロパティを定数定義
    Private Const xlExcel8 As Integer = 56 'Excel97形式
    'セルの罫線定数
    Private Const xlDiagonalDown As Long = 5
    ''' <summary>
    ''' These numbers are the ones Excel uses for its border edges and line styles. XlsFileMake
    ''' passes 7, 9 and 10 to Borders as bare literals, so these names are the key to reading that
    ''' code.
    ''' </summary>
    Private Const xlDiagonalUp As Long = 6
    Private Const xlEdgeLeft As Long = 7
    Private Const xlEdgeTop As Long = 8
    Private Const xlEdgeBottom As Long = 9
    Private Const xlEdgeRight As Long = 10
    Private Const xlInsideVertical As Long = 11
    Private Const xlInsideHorizontal As Long = 12
    '罫線線種
    Private Const xlContinuous As Long = 1
    Private Const xlDashDot As Long = 4
    Private Const xlDashDotDot As Long = 5
    Private Const xlSlantDashDot As Long = 13
    Private Const xlDash As Long = -4115
    Private Const xlDot As Long = -4118
    Private Const xlDouble As Long = -4119
    Private Const xlLineStyleNone As Long = -4142
    '罫線の太さ
    Private Const xlHairline As Long = 1
    Private Const xlThin As Long = 2
    Private Const xlThick As Long = 4
    Private Const xlMedium As Long = -4138

    '----- 定数 -----
    Public Const DEMO_LIMIT_BUHIN As Integer = 20
    ''' <summary>
    ''' These are the row caps CheckDemoLimit applies per table. It compares the current row count
    ''' plus the rows about to be added against them, so a table may reach its cap exactly but not
    ''' go past it.
    ''' </summary>
    Public Const DEMO_LIMIT_NYUKA As Integer = 50
    Public Const DEMO_LIMIT_SYUKA As Integer = 50
    Public Const DEMO_LIMIT_JISSEKI As Integer = 100

    Public Const CRLF1 As String = vbCrLf
    Public Const CRLF2 As String = vbCrLf & vbCrLf

    ''' <summary>
    ''' Each path fragment starts with a backslash because callers append it straight onto
    ''' strAppRunPathName, as getIniFileData does. The folder fragments also end with one, so a file
    ''' name can follow with no separator.
    ''' </summary>
    Public Const INI_FILENAME As String = "\Zaiko10.Ini"
    Public Const TNI_FILENAME As String = "\単位.Txt"
    Public Const CTG_FILENAME As String = "\カテゴリ.Txt"
    Public Const XLS_TEMPLATE As String = "\Template\"
    Public Const CRF_TEMPLATE As String = "\Crf\"
    Public Const CRF_IMAGE As String = "\Image\"
    Public Const KEY_LISENCE As String = "\Zaiko10.Con"

    ''' <summary>
    ''' These are the ASCII control characters SOH, STX, ETX, EOT, ENQ, ACK and NAK, kept as
    ''' one-character strings so they can be concatenated into text.
    ''' </summary>
    Public Const SOH As String = Chr(1)
    Public Const STX As String = Chr(2)
    Public Const ETX As String = Chr(3)
    Public Const EOT As String = Chr(4)
    Public Const ENQ As String = Chr(5)
    Public Const ACK As String = Chr(6)
    Public Const NAK As String = Chr(21)

    '----- 共用変数 -----
    Public gInvDate As DateTime

    ' パス名・サーバー名
    Public strAppRunPathName As String = ""
    Public strDisktopPathName As String = ""
    ''' <summary>
    ''' getIniFileData fills these from the DATABASE section of the INI file, and they stay empty
    ''' strings until it has run. getIniFileString gives DATABASE keys no "0" default, so a missing
    ''' key leaves its variable empty.
    ''' </summary>
    Public strDBServerName As String = ""
    Public strDataBaseName As String = ""
    Public strDBUserName As String = ""
    Public strDBPassName As String = ""

    ' INIファイル項目
    Public gDemoMode As Integer = 0
    ''' <summary>
    ''' getIniFileData loads these with Integer.Parse. SYSTEM and BHT keys that are missing arrive
    ''' as "0" and parse to 0. LABEL keys have no default, so an empty LABEL value reaches
    ''' Integer.Parse unchanged.
    ''' </summary>
    Public gTerminalNo As Integer = 0
    Public gBhtMode As Integer = 0
    Public gBhtPort As Integer = 0
    Public gBhtCsv As Integer = 0
    Public gLabelSelect As Integer = 0
    Public gNyuLabelSuu As Integer = 0
    Public gSyuLabelSuu As Integer = 0
    Public gNykLabelSuu As Integer = 0
    Public gSykLabelSuu As Integer = 0
    Public gLabelSize As Integer = 0
    Public gMaxSize As Integer = 0         ' 写真総容量ＭＢ

    Public gHide As Boolean = False        ' Excel処理中画面非表示フラグ

    ' 設定データ項目
    Public gLoginOnOff As Integer = 0
    Public strLoginSyaCD As String = ""

    ' 不動コレクション
    Public cSelectListNyu As New Collection
    ''' <summary>
    ''' The four collections are created once when the module loads and are shared by every caller.
    ''' Nothing in this module adds to them or clears them.
    ''' </summary>
    Public cSelectListSyu As New Collection
    Public cSelectListZai As New Collection
    Public cSelectListJis As New Collection

    '月記号
    Public MonthMark() As String = New String() {"", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L"}

    '' Iniファイル読込
    '
    Public Function getIniFileString(ByVal IniFileName As String, ByVal SesName As String, ByVal KeyName As String) As String

        ' Reads one key through the Win32 GetPrivateProfileString into a 255-character buffer, so
        ' longer values come back cut short. An absent key or section yields the empty default,
        ' which the branches below may replace.
        Dim ReadInfo As New StringBuilder
        Dim RtInfo As String
        ReadInfo.Capacity = 255
        GetPrivateProfileString(SesName, KeyName, "", ReadInfo, 255, IniFileName)

        ' An empty result becomes "0" for the RUN-MISS key, and for any key in SYSTEM (except
        ' DEF-LOC), BHT, IMP-FILE-TYPE, EXP-FILE-TYPE, TRUNCATE-TYPE or PRINTER, so numeric
        ' callers can parse it. Keys in other sections, such as DATABASE and LABEL, stay empty.
        ' Example: a missing SYSTEM/TERMINAL returns "0", while a missing LABEL/SELECT returns "".
        If KeyName = "RUN-MISS" And ReadInfo.ToString = "" Then
            RtInfo = "0"
        ElseIf SesName = "SYSTEM" And ReadInfo.ToString = "" AndAlso KeyName <> "DEF-LOC" Then
            RtInfo = "0"
        ElseIf SesName = "BHT" And ReadInfo.ToString = "" Then
            RtInfo = "0"
        ElseIf SesName = "IMP-FILE-TYPE" And ReadInfo.ToString = "" Then
            RtInfo = "0"
        ElseIf SesName = "EXP-FILE-TYPE" And ReadInfo.ToString = "" Then
            RtInfo = "0"
        ElseIf SesName = "TRUNCATE-TYPE" And ReadInfo.ToString = "" Then
            RtInfo = "0"
        ElseIf SesName = "PRINTER" And ReadInfo.ToString = "" Then
            RtInfo = "0"
        Else
            RtInfo = ReadInfo.ToString
        End If

        Return (RtInfo)

    End Function

    '' Iniファイル書込
    '
    Public Function putIniFileString(ByVal IniFileName As String, ByVal SesName As String, ByVal KeyName As String, ByVal PutInfo As String) As Integer

        Dim RtInfo As Integer

        ' Returns the Win32 WritePrivateProfileString result unchanged: non-zero on success and
        ' zero on failure. This method does not act on it, so callers that care must test it
        ' themselves.
        RtInfo = WritePrivateProfileString(SesName, KeyName, PutInfo, IniFileName)

        Return (RtInfo)

    End Function

    '' Iniファイル内容取込
    ''
    Public Function getIniFileData() As Boolean

        ' Iniファイル読込
        If File.Exists(strAppRunPathName & INI_FILENAME) = False Then
            ' Without the INI file, nothing is loaded, the globals keep their initial values and
            ' False is returned. strAppRunPathName must already hold the application folder,
            ' because every path here is built from it.
            MsgBox("INIファイルが存在しません。", MsgBoxStyle.Critical, "異常")
            Return (False)
        Else
            ' The NAME value from SYSTEM is shown first, but further down the same label is
            ' overwritten with the fixed trial caption.
            FrmPro01.Label1.Text = getIniFileString(strAppRunPathName & INI_FILENAME, "SYSTEM", "NAME")
            ' TERMINAL and MaxSize sit in SYSTEM, so an empty value becomes "0". Text that is not
            ' a whole number makes Integer.Parse throw FormatException, and that exception leaves
            ' this method uncaught.
            gTerminalNo = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "SYSTEM", "TERMINAL"))
            gMaxSize = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "SYSTEM", "MaxSize"))

            strDBServerName = getIniFileString(strAppRunPathName & INI_FILENAME, "DATABASE", "NAME")
            strDataBaseName = getIniFileString(strAppRunPathName & INI_FILENAME, "DATABASE", "DB")
            strDBUserName = getIniFileString(strAppRunPathName & INI_FILENAME, "DATABASE", "USER")
            strDBPassName = getIniFileString(strAppRunPathName & INI_FILENAME, "DATABASE", "PASS")

            ' BHT keys default to "0" when empty, so BHT-MODE 0 is also what a file without a BHT
            ' section produces.
            gBhtMode = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "BHT", "BHT-MODE"))
            gBhtPort = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "BHT", "BHT-PORT"))
            gBhtCsv = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "BHT", "BHT-CSV"))

            ' LABEL keys get no default, so each of these five values must be present and numeric
            ' or the parse throws.
            gLabelSelect = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "LABEL", "SELECT"))
            gNyuLabelSuu = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "LABEL", "NYU-SUU"))
            gSyuLabelSuu = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "LABEL", "SYU-SUU"))
            gNykLabelSuu = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "LABEL", "NYK-SUU"))
            gSykLabelSuu = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "LABEL", "SYK-SUU"))

            ' gDemoMode is set to 1 on every successful load. From then on, CheckDemoLimit
            ' enforces the DEMO_LIMIT caps.
            gDemoMode = 1

            ' ＨＴモード設定
            FrmPro01.Label1.Text = "在庫管理  ＜＜ 試用版 ＞＞"
            FrmPro01.Label1.ForeColor = Color.Orange
            ' BtnFnc09 is blanked and disabled when BHT-MODE is 0, including when the key is
            ' missing. It is captioned and enabled for any other value.
            If gBhtMode = 0 Then
                FrmPro01.BtnFnc09.Text = ""
                FrmPro01.BtnFnc09.Enabled = False
            Else
                FrmPro01.BtnFnc09.Text = "ＨＴ送信"
                FrmPro01.BtnFnc09.Enabled = True
            End If
        End If

        Return (True)

    End Function

    '' ＳＱＬＩＴＥ設定データ呼込
    ''
    Public Function getSysDataInfo(ByRef ResultList As Collection) As Boolean

        Dim clsDB As ClassDbCtrl = Nothing

        If Not (clsDB Is Nothing) Then
            clsDB = Nothing
        End If
        ' Each call builds its own ClassDbCtrl and uses it for both queries below.
        clsDB = New ClassDbCtrl()

        ' ＳＱＬＩＴＥ設定データ呼込
        ' テーブル存在チェック
        ' テーブル件数取得
        '----- テーブル件数取得 -----
        Dim SqlString As String = "SELECT COUNT(*) CNT FROM sqlite_master WHERE type='table' AND name='設定データ'"

        ' ResultList is ByRef, so the caller's collection is replaced. On success it ends up
        ' holding the single settings row. On an early return it holds either the table-count
        ' result or Nothing.
        If Not (ResultList Is Nothing) Then
            ResultList = Nothing
        End If

        ' Counts entries named 設定データ in sqlite_master, which gives a one-row collection whose CNT
        ' is 0 or 1. A result of Nothing is handled as a failed query.
        ResultList = clsDB.SelectDbByCmdArray(SqlString)
        If ResultList Is Nothing Then
            If False And ((strDBServerName.ToUpper = "(LOCAL)\TANABAN7") Or _
                (strDBServerName.ToUpper = "(LOCAL)\TANABAN8") Or _
                (strDBServerName.ToUpper = "(LOCAL)\TANABAN10")) Then

                If (MsgBox("表領域およびユーザーが存在しない可能性があります。" & CRLF2 &
                           "表領域およびユーザーを作成しますか？", MsgBoxStyle.Exclamation +
                            MsgBoxStyle.YesNo, "警告") = MsgBoxResult.Yes) Then
                    ' セットアップ実行
                    Dim nRunMiss As Integer = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "SYSTEM", "RUN-MISS"))
                    If nRunMiss < 2 Then
                        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("Zaiko10DB.Bat") With {.WindowStyle = ProcessWindowStyle.Hidden})
                        MsgBox("表領域およびユーザーを作成しました。" & CRLF2 & "再度ソフトを起動して下さい。", MsgBoxStyle.Information, "確認")
                        nRunMiss = Integer.Parse(getIniFileString(strAppRunPathName & INI_FILENAME, "SYSTEM", "RUN-MISS"))
                        putIniFileString(strAppRunPathName & INI_FILENAME, "SYSTEM", "RUN-MISS", CStr(nRunMiss + 1))
                    Else
                        ' 失敗時はログを作成する。
                        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("Zaiko10DBLog.Bat") With {.WindowStyle = ProcessWindowStyle.Hidden})
                        System.Threading.Thread.Sleep(5000)
                        System.Windows.Forms.Application.DoEvents()

                        MsgBox("表領域およびユーザーの作成が３回失敗しました。" & CRLF2 & "エラーログを確認して下さい。", MsgBoxStyle.Information, "確認")
                        If File.Exists("C:\TEMP\ERRLOG.TXT") Then
                            System.Threading.Thread.Sleep(5000)
                            System.Windows.Forms.Application.DoEvents()
                            If (MsgBox("エラーログをメモ帳で開きますか？", MsgBoxStyle.Exclamation +
                                MsgBoxStyle.YesNo, "警告") = MsgBoxResult.Yes) Then
                                System.Threading.Thread.Sleep(5000)
                                System.Windows.Forms.Application.DoEvents()
                                System.Diagnostics.Process.Start("Notepad", "C:\TEMP\ERRLOG.TXT")
                            Else
                                Return (False)
                            End If
                        End If
                    End If
                Else
                    Return (False)
                End If
            Else
                ' When the table-count query fails, the user sees the missing-settings message and
                ' the method returns False without touching the schema.
                MsgBox("設定データが存在しません。", MsgBoxStyle.Critical, "異常")
            End If

            If Not (clsDB Is Nothing) Then
                clsDB = Nothing
            End If

            Return (False)
        End If
        ' An empty result collection is treated the same as missing settings.
        If ResultList.Count = 0 Then
            MsgBox("設定データが存在しません。", MsgBoxStyle.Critical, "異常")
            If Not (clsDB Is Nothing) Then
                clsDB = Nothing
            End If

            Return (False)
        End If

        ' 基本テーブルが作成されていない場合は警告表示後、テーブルを作成する。
        If ResultList(1).Item("CNT") = 0 Then
            ' When the settings table is absent, the user is asked before anything is created, and
            ' declining returns False. CreateTable has to run before InsertTable, because the two
            ' seed rows go into tables that CreateTable makes.
            If MsgBox("基本的なテーブルが存在しません。" & CRLF2 & "基本テーブルを作成しますか？", MsgBoxStyle.Question +
                MsgBoxStyle.YesNo, "確認") <> MsgBoxResult.Yes Then
                Return (False)
            End If

            ' テーブル作成
            CreateTable()

            ' テーブル挿入
            InsertTable()
        End If

        '----- 設定データ取得 -----
        SqlString = "SELECT * FROM 設定データ WHERE システムキー = 0"
        If Not (ResultList Is Nothing) Then
            ResultList = Nothing
        End If
        ' Reads the row whose システムキー is 0. This is the only settings row InsertTable seeds, and
        ' the table's primary key allows only one such row.
        ResultList = clsDB.SelectDbByCmdArray(SqlString)
        If ResultList Is Nothing Then
            MsgBox("設定データ読込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            If Not (clsDB Is Nothing) Then
                clsDB = Nothing
            End If

            Return (False)
        End If
        ' If the table exists but holds no key-0 row, the method fails here rather than seeding it
        ' again.
        If ResultList.Count = 0 Then
            MsgBox("設定データが存在しません。", MsgBoxStyle.Critical, "異常")
            If Not (clsDB Is Nothing) Then
                clsDB = Nothing
            End If

            Return (False)
        End If

        ' 設定データ項目設定
        gLoginOnOff = ResultList(1).Item("ログイン入力扱い")

        ' On success, ResultList holds the settings row and gLoginOnOff has been copied from its
        ' ログイン入力扱い column.
        Return (True)

    End Function

    ' テーブル作成
    '
    Public Sub CreateTable()

        ' Issues every CREATE TABLE through one ClassDbCtrl and never inspects the
        ' QueryDbByCmdExecute results, unlike InsertTable, which treats a negative result as an
        ' error. The statements carry no IF NOT EXISTS, so running them against an existing table
        ' depends on how ClassDbCtrl reports a failed statement.
        Dim clsDB As New ClassDbCtrl

        '----- テーブル取得 -----
        Dim SqlString As String = ""

        ' テーブル作成（物品マスタ）
        SqlString = "CREATE TABLE 物品マスタ ( 物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  物品名              VARCHAR(30)   NULL, " & _
                    "  型式                VARCHAR(30)   NULL, " & _
                    "  形状寸法            VARCHAR(30)   NULL, " & _
                    "  メーカー            VARCHAR(30)   NULL, " & _
                    "  入数                NUMERIC(6)    NULL, " & _
                    "  単位                VARCHAR(6)    NULL, " & _
                    "  受入単価            NUMERIC(10,2) NULL, " & _
                    "  払出単価            NUMERIC(10,2) NULL, " & _
                    "  最低在庫数          NUMERIC(6)    NULL, " & _
                    "  在庫数              NUMERIC(6)    NULL, " & _
                    "  棚番コード          VARCHAR(8)    NULL, " & _
                    "  仕入先コード        VARCHAR(8)    NULL, " & _
                    "  管理区分            NUMERIC(1)    NULL, " & _
                    "  その他1             VARCHAR(30)   NULL, " & _
                    "  その他2             VARCHAR(30)   NULL, " & _
                    "  その他3             VARCHAR(30)   NULL, " & _
                    "  備考                VARCHAR(512)  NULL, " & _
                    "  写真1               VARCHAR(128)  NULL, " & _
                    "  写真2               VARCHAR(128)  NULL, " & _
                    "  写真3               VARCHAR(128)  NULL, " & _
                    "  登録日付            VARCHAR(10)   NULL, " & _
                    "  更新日付            VARCHAR(10)   NULL, " & _
                    "  更新時刻            VARCHAR(8)    NULL, " & _
                    "  更新日時            VARCHAR(19)   NULL, " & _
                    "  PRIMARY KEY(物品コード) )"
        ' Dates and times are stored as text. VARCHAR(10) holds yyyy/MM/dd, VARCHAR(8) holds
        ' HH:mm:ss and VARCHAR(19) holds both joined by a space, which are the formats InsertTable
        ' writes. Zero-padded text in this form sorts in date order, which the date comparisons
        ' elsewhere depend on.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（在庫マスタ）
        SqlString = "CREATE TABLE 在庫マスタ ( 物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  棚番コード          VARCHAR(8)    NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NOT NULL, " & _
                    "  仕入先コード        VARCHAR(8)    NULL, " & _
                    "  受入単価            NUMERIC(10,2) NULL, " & _
                    "  在庫数              NUMERIC(6)    NULL, " & _
                    "  登録日付            VARCHAR(10)   NULL, " & _
                    "  入庫日付            VARCHAR(10)   NULL, " & _
                    "  出庫日付            VARCHAR(10)   NULL, " & _
                    "  返却日付            VARCHAR(10)   NULL, " & _
                    "  PRIMARY KEY(物品コード, 棚番コード, ロット番号) )"
        ' The three-column key allows one stock row per item, shelf and lot. View在庫数 adds the 在庫数
        ' of all such rows to get an item's total stock.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（仕入先マスタ）
        SqlString = "CREATE TABLE 仕入先マスタ ( 仕入先コード        VARCHAR(8)    NOT NULL, " & _
                    "  仕入先名            VARCHAR(40)   NULL, " & _
                    "  部署                VARCHAR(40)   NULL, " & _
                    "  担当者              VARCHAR(20)   NULL, " & _
                    "  郵便番号            VARCHAR(8)    NULL, " & _
                    "  住所1               VARCHAR(40)   NULL, " & _
                    "  住所2               VARCHAR(40)   NULL, " & _
                    "  TEL番号             VARCHAR(15)   NULL, " & _
                    "  FAX番号             VARCHAR(15)   NULL, " & _
                    "  備考                VARCHAR(512)  NULL, " & _
                    "  登録日付            VARCHAR(10)   NULL, " & _
                    "  更新日付            VARCHAR(10)   NULL, " & _
                    "  更新時刻            VARCHAR(8)    NULL, " & _
                    "  更新日時            VARCHAR(19)   NULL, " & _
                    "  PRIMARY KEY(仕入先コード) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（出荷先マスタ）
        SqlString = "CREATE TABLE 出荷先マスタ ( 出荷先コード        VARCHAR(8)    NOT NULL, " & _
                    "  出荷先名            VARCHAR(40)   NULL, " & _
                    "  部署                VARCHAR(40)   NULL, " & _
                    "  担当者              VARCHAR(20)   NULL, " & _
                    "  郵便番号            VARCHAR(8)    NULL, " & _
                    "  住所1               VARCHAR(40)   NULL, " & _
                    "  住所2               VARCHAR(40)   NULL, " & _
                    "  TEL番号             VARCHAR(15)   NULL, " & _
                    "  FAX番号             VARCHAR(15)   NULL, " & _
                    "  備考                VARCHAR(512)  NULL, " & _
                    "  登録日付            VARCHAR(10)   NULL, " & _
                    "  更新日付            VARCHAR(10)   NULL, " & _
                    "  更新時刻            VARCHAR(8)    NULL, " & _
                    "  更新日時            VARCHAR(19)   NULL, " & _
                    "  PRIMARY KEY(出荷先コード) )"
        ' The ship-to master has the same columns as the supplier master, with the code and name
        ' columns renamed.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（棚番マスタ）
        SqlString = "CREATE TABLE 棚番マスタ ( 棚番コード          VARCHAR(8)    NOT NULL, " & _
                    "  棚番名              VARCHAR(20)   NULL, " & _
                    "  登録日付            VARCHAR(10)   NULL, " & _
                    "  更新日付            VARCHAR(10)   NULL, " & _
                    "  更新時刻            VARCHAR(8)    NULL, " & _
                    "  更新日時            VARCHAR(19)   NULL, " & _
                    "  PRIMARY KEY(棚番コード) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（担当者マスタ）
        SqlString = "CREATE TABLE 担当者マスタ ( 担当者コード        VARCHAR(5)    NOT NULL, " & _
                    "  部署                VARCHAR(40)   NULL, " & _
                    "  担当者名            VARCHAR(20)   NULL, " & _
                    "  担当者パスワード    VARCHAR(10)   NULL, " & _
                    "  有効1               NUMERIC(1)    NULL, " & _
                    "  有効2               NUMERIC(1)    NULL, " & _
                    "  有効3               NUMERIC(1)    NULL, " & _
                    "  有効4               NUMERIC(1)    NULL, " & _
                    "  有効5               NUMERIC(1)    NULL, " & _
                    "  有効6               NUMERIC(1)    NULL, " & _
                    "  有効7               NUMERIC(1)    NULL, " & _
                    "  有効8               NUMERIC(1)    NULL, " & _
                    "  有効9               NUMERIC(1)    NULL, " & _
                    "  登録日付            VARCHAR(10)   NULL, " & _
                    "  更新日付            VARCHAR(10)   NULL, " & _
                    "  更新時刻            VARCHAR(8)    NULL, " & _
                    "  更新日時            VARCHAR(19)   NULL, " & _
                    "  PRIMARY KEY(担当者コード) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（カテゴリマスタ）
        SqlString = "CREATE TABLE カテゴリマスタ ( 連番                INTEGER PRIMARY KEY AUTOINCREMENT, " & _
                            "  カテゴリ            VARCHAR(30)   NULL, " & _
                            "  登録日付            VARCHAR(10)   NULL, " & _
                            "  更新日付            VARCHAR(10)   NULL, " & _
                            "  更新時刻            VARCHAR(8)    NULL, " & _
                            "  更新日時            VARCHAR(19)   NULL)"
        ' This is the only table here whose key SQLite assigns itself: 連番 is INTEGER PRIMARY KEY
        ' AUTOINCREMENT, so inserts can omit it.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（入荷データ）
        SqlString = "CREATE TABLE 入荷データ ( 入荷日付            VARCHAR(10)   NOT NULL, " & _
                    "  発注番号            VARCHAR(10)   NULL, " & _
                    "  棚番コード          VARCHAR(8)    NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NOT NULL, " & _
                    "  入庫数              NUMERIC(6)    NULL, " & _
                    "  受入単価            NUMERIC(10,2) NULL, " & _
                    "  仕入先コード        VARCHAR(8)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  PRIMARY KEY(入荷日付, 物品コード, ロット番号) )"
        ' The key is date, item and lot, so a second receipt of the same item and lot on the same
        ' date violates the primary key.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（出荷データ）
        SqlString = "CREATE TABLE 出荷データ ( 出荷日付            VARCHAR(10)   NOT NULL, " & _
                    "  出荷番号            VARCHAR(10)   NULL, " & _
                    "  棚番コード          VARCHAR(8)    NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NOT NULL, " & _
                    "  出庫数              NUMERIC(6)    NULL, " & _
                    "  払出単価            NUMERIC(10,2) NULL, " & _
                    "  出荷先コード        VARCHAR(8)    NOT NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  PRIMARY KEY(出荷日付, 物品コード, ロット番号, 出荷先コード) )"
        ' Adding 出荷先コード to the key lets one lot go to several destinations on the same date, but
        ' it must then be NOT NULL.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（実績データ）
        SqlString = "CREATE TABLE 実績データ ( 実績日付            VARCHAR(10)   NOT NULL, " & _
                    "  実績時刻            VARCHAR(8)    NOT NULL, " & _
                    "  実績日時            VARCHAR(19)   NULL, " & _
                    "  実績順序            NUMERIC(4)    NOT NULL, " & _
                    "  端末番号            NUMERIC(4)    NOT NULL, " & _
                    "  処理日付            VARCHAR(10)   NULL, " & _
                    "  処理モード          NUMERIC(2)    NULL, " & _
                    "  物品コード          VARCHAR(20)   NULL, " & _
                    "  棚番コード          VARCHAR(8)    NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  仕入先コード        VARCHAR(8)    NULL, " & _
                    "  出荷先コード        VARCHAR(8)    NULL, " & _
                    "  受入単価            NUMERIC(10,2) NULL, " & _
                    "  払出単価            NUMERIC(10,2) NULL, " & _
                    "  入庫数              NUMERIC(6)    NULL, " & _
                    "  出庫数              NUMERIC(6)    NULL, " & _
                    "  返却数              NUMERIC(6)    NULL, " & _
                    "  入庫回数            NUMERIC(6)    NULL, " & _
                    "  出庫回数            NUMERIC(6)    NULL, " & _
                    "  返却回数            NUMERIC(6)    NULL, " & _
                    "  出庫理由            VARCHAR(50)   NULL, " & _
                    "  発注番号            VARCHAR(10)   NULL, " & _
                    "  出荷番号            VARCHAR(10)   NULL, " & _
                    "  備考                VARCHAR(512)  NULL, " & _
                    "  PRIMARY KEY(実績日付, 実績時刻, 実績順序, 端末番号) )"
        ' The key combines date, time, sequence and terminal number. 実績順序 separates several
        ' records written by one terminal within the same second.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（設定データ）
        SqlString = "CREATE TABLE 設定データ ( システムキー        NUMERIC(1)    NOT NULL, " & _
                    "  在庫数扱い          NUMERIC(1)    NULL, " & _
                    "  在庫単価扱い        NUMERIC(1)    NULL, " & _
                    "  棚番区分            NUMERIC(1)    NULL, " & _
                    "  ロット区分          NUMERIC(1)    NULL, " & _
                    "  ロット入力扱い      NUMERIC(1)    NULL, " & _
                    "  担当者入力扱い      NUMERIC(1)    NULL, " & _
                    "  仕入先入力扱い      NUMERIC(1)    NULL, " & _
                    "  受入単価入力扱い    NUMERIC(1)    NULL, " & _
                    "  出荷先入力扱い      NUMERIC(1)    NULL, " & _
                    "  払出単価入力扱い    NUMERIC(1)    NULL, " & _
                    "  ログイン入力扱い    NUMERIC(1)    NULL, " & _
                    "  入庫理由入力扱い    NUMERIC(1)    NULL, " & _
                    "  出庫理由入力扱い    NUMERIC(1)    NULL, " & _
                    "  登録日付            VARCHAR(10)   NULL, " & _
                    "  更新日付            VARCHAR(10)   NULL, " & _
                    "  更新時刻            VARCHAR(8)    NULL, " & _
                    "  更新日時            VARCHAR(19)   NULL, " & _
                    "  PRIMARY KEY(システムキー) )"
        ' Each 入力扱い and 区分 column is a one-digit flag. The key システムキー holds the single value 0
        ' that InsertTable writes and getSysDataInfo reads.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（画像データ）
        SqlString = "CREATE TABLE 画像データ ( 物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  画像1               BLOB          NULL, " & _
                    "  画像2               BLOB          NULL, " & _
                    "  画像3               BLOB          NULL, " & _
                    "  PRIMARY KEY(物品コード) )"
        ' Holds up to three images per item as BLOBs, at most one row per 物品コード.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ入荷登録）
        SqlString = "CREATE TABLE Temp入荷登録 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  入荷日付            VARCHAR(10)   NULL, " & _
                    "  発注番号            VARCHAR(10)   NULL, " & _
                    "  棚番コード          VARCHAR(8)    NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  入庫数              NUMERIC(6)    NULL, " & _
                    "  受入単価            NUMERIC(10,2) NULL, " & _
                    "  仕入先コード        VARCHAR(8)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  Excel取込           VARCHAR(100)  NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        ' Like the other Temp tables below, this one is keyed by terminal number plus a serial, so
        ' work rows from different terminals do not collide.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ出荷登録）
        SqlString = "CREATE TABLE Temp出荷登録 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  出荷日付            VARCHAR(10)   NULL, " & _
                    "  出荷番号            VARCHAR(10)   NULL, " & _
                    "  棚番コード          VARCHAR(8)    NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  出庫数              NUMERIC(6)    NULL, " & _
                    "  払出単価            NUMERIC(10,2) NULL, " & _
                    "  出荷先コード        VARCHAR(8)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  Excel取込           VARCHAR(100)  NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ入庫登録）
        SqlString = "CREATE TABLE Temp入庫登録 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  入庫日付            VARCHAR(10)   NULL, " & _
                    "  発注番号            VARCHAR(10)   NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  棚番コード          VARCHAR(8)    NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  入庫数              NUMERIC(6)    NULL, " & _
                    "  受入単価            NUMERIC(10,2) NULL, " & _
                    "  仕入先コード        VARCHAR(8)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  入庫理由            VARCHAR(50)   NULL, " & _
                    "  Excel取込           VARCHAR(100)  NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ出庫登録）
        SqlString = "CREATE TABLE Temp出庫登録 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  出庫日付            VARCHAR(10)   NULL, " & _
                    "  出荷番号            VARCHAR(10)   NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  棚番コード          VARCHAR(8)    NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  出庫数              NUMERIC(6)    NULL, " & _
                    "  払出単価            NUMERIC(10,2) NULL, " & _
                    "  出荷先コード        VARCHAR(8)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  出庫理由            VARCHAR(50)   NULL, " & _
                    "  Excel取込           VARCHAR(100)  NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ返却登録）
        SqlString = "CREATE TABLE Temp返却登録 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  返却日付            VARCHAR(10)   NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  棚番コード          VARCHAR(8)    NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  返却数              NUMERIC(6)    NULL, " & _
                    "  在庫単価            NUMERIC(10,2) NULL, " & _
                    "  出荷先コード        VARCHAR(8)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  返却理由            VARCHAR(50)   NULL, " & _
                    "  Excel取込           VARCHAR(100)  NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ移動登録）
        SqlString = "CREATE TABLE Temp移動登録 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  移動日付            VARCHAR(10)   NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  移動元コード        VARCHAR(8)    NOT NULL, " & _
                    "  移動先コード        VARCHAR(8)    NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  移動数              NUMERIC(6)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  Excel取込           VARCHAR(100)  NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ棚卸登録）
        SqlString = "CREATE TABLE Temp棚卸登録 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  棚卸日付            VARCHAR(10)   NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  棚番コード          VARCHAR(8)    NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  棚卸数              NUMERIC(6)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  Excel取込           VARCHAR(100)  NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ棚卸判定）
        SqlString = "CREATE TABLE Temp棚卸判定 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  判定                VARCHAR(2)    NOT NULL, " & _
                    "  棚卸日付            VARCHAR(10)   NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  棚番コード          VARCHAR(8)    NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  在庫数              NUMERIC(6)    NULL, " & _
                    "  棚卸数              NUMERIC(6)    NULL, " & _
                    "  差異数              NUMERIC(6)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ入出登録）
        SqlString = "CREATE TABLE Temp入出登録 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  入出庫日付          VARCHAR(10)   NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  入庫数              NUMERIC(6)    NULL, " & _
                    "  受入単価            NUMERIC(10,2) NULL, " & _
                    "  出庫数              NUMERIC(6)    NULL, " & _
                    "  払出単価            NUMERIC(10,2) NULL, " & _
                    "  仕入先コード        VARCHAR(8)    NULL, " & _
                    "  出荷先コード        VARCHAR(8)    NULL, " & _
                    "  担当者コード        VARCHAR(5)    NULL, " & _
                    "  出庫理由            VARCHAR(50)   NULL, " & _
                    "  Excel取込           VARCHAR(100)  NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ発行登録）
        SqlString = "CREATE TABLE Temp発行登録 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  発行日付            VARCHAR(10)   NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  棚番コード          VARCHAR(8)    NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  数量                NUMERIC(6)    NULL, " & _
                    "  受入単価            NUMERIC(10,2) NULL, " & _
                    "  発行枚数            NUMERIC(6)    NULL, " & _
                    "  Excel取込           VARCHAR(100)  NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ回転率リスト）
        SqlString = "CREATE TABLE Temp回転率リスト ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  物品コード          VARCHAR(20)   NOT NULL, " & _
                    "  回転率              NUMERIC(10,2) NULL, " & _
                    "  出庫数              NUMERIC(8)    NULL, " & _
                    "  平均在庫数          NUMERIC(8)    NULL, " & _
                    "  開始日在庫数        NUMERIC(8)    NULL, " & _
                    "  終了日在庫数        NUMERIC(8)    NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番, 物品コード) )"
        ' Unlike the other Temp tables, the rotation-rate list adds 物品コード to its key, so one
        ' serial may carry several items.
        clsDB.QueryDbByCmdExecute(SqlString)

        ' テーブル作成（Ｔｅｍｐ商品出納）
        SqlString = "CREATE TABLE Temp商品出納 ( 端末番号            NUMERIC(3)    NOT NULL, " & _
                    "  連番                NUMERIC(5)    NOT NULL, " & _
                    "  区分                VARCHAR(4)    NULL, " & _
                    "  入出庫日付          VARCHAR(10)   NULL, " & _
                    "  ロット番号          VARCHAR(10)   NULL, " & _
                    "  伝票番号            VARCHAR(10)   NULL, " & _
                    "  入庫数              NUMERIC(6)    NULL, " & _
                    "  仕入先名            VARCHAR(40)   NULL, " & _
                    "  出庫数              NUMERIC(6)    NULL, " & _
                    "  出荷先名            VARCHAR(40)   NULL, " & _
                    "  在庫数              NUMERIC(6)    NULL, " & _
                    "  PRIMARY KEY(端末番号, 連番) )"
        clsDB.QueryDbByCmdExecute(SqlString)

    End Sub

    ' テーブル挿入
    '
    Public Sub InsertTable()

        Dim clsDB As ClassDbCtrl = Nothing

        If Not (clsDB Is Nothing) Then
            clsDB = Nothing
        End If
        ' Writes the two seed rows that getSysDataInfo expects after CreateTable has made an empty
        ' database.
        clsDB = New ClassDbCtrl()

        ' テーブル挿入（担当者マスタ）
        Dim SqlString As String = "INSERT INTO 担当者マスタ (担当者コード, 部署, 担当者名, 担当者パスワード, 有効1, 有効2, 有効3, 有効4, 有効5, 有効6, 有効7, 有効8, 有効9, 登録日付, 更新日付, 更新時刻, 更新日時) " & _
                    "VALUES( '99999','','システム管理者','9999999999', 1, 1, 1, 1, 1, 1, 1, 1, 1," & _
                    "'" & Format(DateTime.Now, "yyyy/MM/dd") & "'," & _
                    "'" & Format(DateTime.Now, "yyyy/MM/dd") & "'," & _
                    "'" & Format(DateTime.Now, "HH:mm:ss") & "'," & _
                    "'" & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' )"
        ' Seeds one administrator row with every 有効 flag set to 1. If the insert returns a
        ' negative value, the method stops before the settings row is written.
        If clsDB.QueryDbByCmdExecute(SqlString) < 0 Then
            MsgBox("担当者マスタ登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return
        End If

        ' テーブル挿入（設定データ）
        SqlString = "INSERT INTO 設定データ (システムキー, 在庫数扱い, 在庫単価扱い, 棚番区分, ロット区分, ロット入力扱い, 担当者入力扱い, 仕入先入力扱い, 受入単価入力扱い, 出荷先入力扱い, 払出単価入力扱い, ログイン入力扱い, 入庫理由入力扱い, 出庫理由入力扱い, 登録日付, 更新日付 ,更新時刻 ,更新日時) " & _
                    "VALUES( 0, 0, 0, 0, 0, 1, 1, 1, 1, 1, 1, 0, 1, 1," & _
                    "'" & Format(DateTime.Now, "yyyy/MM/dd") & "'," & _
                    "'" & Format(DateTime.Now, "yyyy/MM/dd") & "'," & _
                    "'" & Format(DateTime.Now, "HH:mm:ss") & "'," & _
                    "'" & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' )"
        ' The settings row takes key 0, with ログイン入力扱い 0, so gLoginOnOff starts at 0 after
        ' getSysDataInfo reads it. The four timestamps each read DateTime.Now separately, in the
        ' same formats CreateTable sized its columns for.
        If clsDB.QueryDbByCmdExecute(SqlString) < 0 Then
            MsgBox("設定データ登録でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
        End If

    End Sub

    ' ビュー作成
    '
    Public Sub CreateView()

        ' Builds the two views that getMinZaikoChk joins. They have no IF NOT EXISTS, so
        ' getMinZaikoChk calls this only after finding View在庫数 missing.
        Dim clsDB As New ClassDbCtrl

        '----- テーブル取得 -----
        Dim SqlString As String = ""

        ' ビュー作成（在庫数）
        SqlString = "CREATE VIEW View在庫数 AS SELECT A.物品コード, SUM(IFNULL(B.在庫数, 0)) 在庫数 " & _
                    "FROM 物品マスタ A LEFT OUTER JOIN 在庫マスタ B ON (A.物品コード = B.物品コード) " & _
                    "GROUP BY A.物品コード"
        ' The LEFT OUTER JOIN keeps every item in 物品マスタ, and IFNULL turns missing stock into 0.
        ' Example: an item with no 在庫マスタ rows appears with 在庫数 0 instead of being dropped.
        clsDB.QueryDbByCmdExecute(SqlString)

        SqlString = "CREATE VIEW View入荷数 AS SELECT 物品コード, SUM(入庫数) 入荷数 " & _
                    "FROM 入荷データ GROUP BY 物品コード"
        ' Totals 入庫数 per item over all of 入荷データ. Items never received have no row here, and the
        ' query in getMinZaikoChk covers them with IFNULL.
        clsDB.QueryDbByCmdExecute(SqlString)

    End Sub

    ' 管理区分使用時の最低在庫数チェック
    '
    Public Function getMinZaikoChk() As Boolean

        Dim clsDB As ClassDbCtrl = Nothing

        If Not (clsDB Is Nothing) Then
            clsDB = Nothing
        End If
        clsDB = New ClassDbCtrl()

        ' ビュー存在チェック
        Dim SqlString As String
        Dim ResultList As Collection = Nothing
        ' Checks sqlite_master for View在庫数. Only that view is looked for, so the check assumes
        ' both views were created together by CreateView.
        SqlString = "SELECT COUNT(*) CNT FROM sqlite_master WHERE type='view' AND name='View在庫数'"
        If Not (ResultList Is Nothing) Then
            ResultList = Nothing
        End If
        ResultList = clsDB.SelectDbByCmdArray(SqlString)
        If ResultList Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return (False)
        End If
        If ResultList.Count = 0 Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            ' When the view is missing, both views are created and False is returned for this
            ' call, so the shortage query only runs on a later call.
            Return (False)
        ElseIf ResultList(1).Item("CNT") = 0 Then
            ' ビュー作成
            CreateView()

            ' ビューを作成したばかりなので、Falseを返す。
            Return (False)
        End If

        ' Returns the items whose stock plus received quantity is below 最低在庫数. Example: minimum
        ' 10, stock 4 and received 3 gives 7 < 10, so the item is listed; with 6 received the sum
        ' is 10, which is not below 10, so it is not. A NULL 最低在庫数 makes the comparison NULL, so
        ' such items are never listed.
        SqlString = "SELECT A.物品コード, A.最低在庫数, IFNULL(B.在庫数, 0) 在庫数, IFNULL(C.入荷数, 0) 入荷数 " & _
                    "FROM 物品マスタ A LEFT OUTER JOIN View在庫数 B ON (A.物品コード = B.物品コード) " & _
                    "LEFT OUTER JOIN View入荷数 C ON (B.物品コード = C.物品コード) " & _
                    "WHERE A.物品コード IS NOT NULL AND (IFNULL(B.在庫数, 0) + IFNULL(C.入荷数, 0)) < A.最低在庫数"
        If Not (ResultList Is Nothing) Then
            ResultList = Nothing
        End If
        ResultList = clsDB.SelectDbByCmdArray(SqlString)
        If ResultList Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return (False)
        End If
        If ResultList.Count = 0 Then
            ' True means at least one item is short; False covers both a clean result and a read
            ' error.
            Return (False)
        End If

        Return (True)

    End Function

    ' 入力済の入荷データの該当物品コードが存在しないかチェック
    '
    Public Function getNyuDateChk() As Boolean

        Dim clsDB As New ClassDbCtrl

        Dim SqlString As String
        Dim ResultList As Collection = Nothing
        ' True when any 入荷データ row is dated today or earlier. The date test compares text, which
        ' orders correctly only because dates are stored as zero-padded yyyy/MM/dd.
        SqlString = "SELECT 物品コード, 入荷日付 FROM 入荷データ WHERE 物品コード IS NOT NULL AND 入荷日付 <= '" & Format(DateTime.Now, "yyyy/MM/dd") & "'"
        If Not (ResultList Is Nothing) Then
            ResultList = Nothing
        End If
        ResultList = clsDB.SelectDbByCmdArray(SqlString)
        If ResultList Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return (False)
        ElseIf ResultList.Count = 0 Then
            Return (False)
        End If

        Return (True)

    End Function

    ' 入力済の出荷データの該当物品コードが存在しないかチェック
    '
    Public Function getSyuDateChk() As Boolean

        Dim clsDB As New ClassDbCtrl

        Dim SqlString As String
        Dim ResultList As Collection = Nothing
        ' Same test as getNyuDateChk, applied to 出荷データ and its 出荷日付.
        SqlString = "SELECT 物品コード, 出荷日付 FROM 出荷データ WHERE 物品コード IS NOT NULL AND 出荷日付 <= '" & Format(DateTime.Now, "yyyy/MM/dd") & "'"
        If Not (ResultList Is Nothing) Then
            ResultList = Nothing
        End If
        ResultList = clsDB.SelectDbByCmdArray(SqlString)
        If ResultList Is Nothing Then
            MsgBox("読取エラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return (False)
        ElseIf ResultList.Count = 0 Then
            Return (False)
        End If

        Return (True)

    End Function


    ' エクセルファイル作成
    '   PutMode = 0 全てを出力
    '           = 1 選択項目を出力
    '
    Public Sub XlsFileMake(ByVal DataTbl As DataTable, ByVal XlsFileName As String, ByVal PutMode As Integer)

        '----- 処理 -----
        If DataTbl.Rows.Count = 0 Then
            ' An empty table returns before Excel is started, so no file and no message are
            ' produced.
            Return
        End If

        '1行目、1列目 : Row[0](1),Col[0](1)   2行目、2列目 : Row[1](2),Col[1](2)
        Dim i As Integer
        Dim j As Integer

        'CreateObjectを使用する方法
        '------- step1 -------
        ' Excelを変数に割り付ける
        Dim xlApp As Object

        Try
            ' Late-bound CreateObject. Any failure to start the COM server is reported as Excel
            ' not being installed, and nothing is written.
            xlApp = CreateObject("Excel.Application")
        Catch ex As Exception
            MsgBox("Microsoft Excel インストールされていません。", MsgBoxStyle.Critical, "異常")
            Return
        End Try

        ' ワークブックを追加します
        Dim xlBook As Object = xlApp.Workbooks.Add

        'Sheet1のワークシートを選択します
        Dim xlSheet As Object = xlBook.Worksheets(1)

        ' Turning off alerts lets SaveAs overwrite an existing file without a confirmation prompt.
        ' Keeping Excel invisible keeps the work off screen.
        xlApp.DisplayAlerts = False
        xlApp.Visible = False

        '列設定
        Dim ColCount As Integer = 0
        ' Columns captioned 非表示 are skipped, and ColCount counts only the visible ones. Each
        ' header is still written at position j+1, so a hidden column leaves an empty header cell
        ' where it sits rather than shifting later columns left.
        For j = 0 To DataTbl.Columns.Count - 1
            If DataTbl.Columns(j).Caption = "非表示" Then
                Continue For
            Else
                ColCount = ColCount + 1
                xlSheet.Cells(1, j + 1).Interior.ColorIndex = 44
                xlSheet.Cells(1, j + 1).Value = DataTbl.Columns(j).Caption
            End If
        Next j

        '行設定
        Dim RowCount As Integer = 0
        ' The array is sized for every row and column. Rows filtered out leave trailing array rows
        ' unset, and hidden columns leave unset slots, both of which appear as empty cells.
        Dim PutDataT(DataTbl.Rows.Count - 1, DataTbl.Columns.Count - 1) As String
        For i = 0 To DataTbl.Rows.Count - 1
            If Not PutMode = 1 Then
                GoTo Put1
            Else
                ' With PutMode 1, a row is dropped when columns 4, 6 and 8 all equal 0. Example:
                ' values 0, 0 and 5 keep the row, while 0, 0 and 0 skip it. These columns must
                ' hold values that compare with 0.
                If DataTbl.Rows(i).Item(4) = 0 And DataTbl.Rows(i).Item(6) = 0 And DataTbl.Rows(i).Item(8) = 0 Then
                    GoTo NoPut1
                End If
            End If
Put1:
            For j = 0 To DataTbl.Columns.Count - 1
                If DataTbl.Columns(j).Caption = "非表示" Then
                    Continue For
                Else
                    If DataTbl.Columns(j).DataType.ToString = "System.String" Then
                        PutDataT(RowCount, j) = DataTbl.Rows(i).Item(j).ToString
                    Else
                        PutDataT(RowCount, j) = DataTbl.Rows(i).Item(j).ToString
                    End If
                End If
            Next j
            ' RowCount counts only the rows actually copied, which is why PutDataT is filled from
            ' its top down with no gaps between kept rows.
            RowCount = RowCount + 1
NoPut1:
        Next i

        'Excelの基本オブジェクトを定義
        Dim xlRange As Object = Nothing
        Dim xlCellStart As Object = Nothing
        Dim xlCellEnd As Object = Nothing

        ' The names are crossed in the Cells calls: po_Column (2) is passed as the row and po_Row
        ' (1) as the column, so the data starts at A2, just under the header.
        Dim po_Row As Integer = 1
        Dim po_Column As Integer = 2

        'セル範囲を指定し、複数セルに配列を転記
        xlCellStart = xlSheet.Cells(po_Column, po_Row)
        ' The end cell is row 2 plus the array's first upper bound and column 1 plus its second.
        ' Example: 3 rows and 5 columns give bounds 2 and 4, so the range is A2:E4 and the whole
        ' array is written in a single COM call.
        xlCellEnd = xlSheet.Cells(po_Column + UBound(PutDataT, 1), po_Row + UBound(PutDataT, 2))
        xlRange = xlSheet.Range(xlCellStart, xlCellEnd)
        xlRange.Value = PutDataT

        ' Each range reference is released as soon as it has been used, so Excel holds no
        ' outstanding objects when it quits.
        Call MRComObject(Of Object)(xlRange)
        Call MRComObject(Of Object)(xlCellStart)
        Call MRComObject(Of Object)(xlCellEnd)

        '列幅設定
        For j = 1 To DataTbl.Columns.Count  'フィールドループ
            ' Columns whose type is not String are right-aligned from the header down to row
            ' Rows.Count+1. ColumnName builds the letter; example: column 3 with 10 rows gives
            ' "C1:C11".
            If Not DataTbl.Columns(j - 1).DataType.ToString = "System.String" Then
                xlRange = xlSheet.Range(ColumnName(j) & "1:" & ColumnName(j) & CStr(DataTbl.Rows.Count + 1))
                xlRange.HorizontalAlignment = -4152 '右寄せ
                Call MRComObject(Of Object)(xlRange)
            End If

            xlSheet.Cells(1, j).EntireColumn.AutoFit() '列幅自動調節
        Next j

        ' 罫線を描く
        Dim xlCellTemp As Object = xlSheet.Range("A1:" & ColumnName(ColCount) & CStr(RowCount + 1))
        ' The border box runs from A1 to the ColCount-th column letter and RowCount+1 rows,
        ' covering the header plus the rows written. Example: 4 visible columns and 7 written rows
        ' give A1:D8.
        Dim xlBorders As Object = xlCellTemp.Borders
        Dim xlTarget As Object

        'すべての罫線を実線にします
        xlBorders.LineStyle = 1

        '下罫線を取得し、実線にします
        xlTarget = xlBorders(9)
        ' Indices 9, 10 and 7 are the bottom, right and left edges, as in the xlEdge constants at
        ' the top of the module.
        xlTarget.LineStyle = 1
        Call MRComObject(Of Object)(xlTarget)

        '右罫線を取得し、実線にします
        xlTarget = xlBorders(10)
        xlTarget.LineStyle = 1
        Call MRComObject(Of Object)(xlTarget)

        '左罫線を取得し、実線にします
        xlTarget = xlBorders(7)
        xlTarget.LineStyle = 1
        Call MRComObject(Of Object)(xlTarget)

        ' Borders and the range are released here, before saving, so subExcelRelease only has
        ' sheets and books left to free.
        Call MRComObject(Of Object)(xlBorders)
        Call MRComObject(Of Object)(xlCellTemp)

        'ブック出力（Excel2013・Excel2010・Excel2007はxlsx・それ以前はxls）
        Try
            xlSheet = xlBook.Worksheets(1)
            xlSheet.Select()

            ' Val reads the leading number of the version string, so "16.0" becomes 16 and falls
            ' into the last branch. Versions 9 to 11 save with no FileFormat. From 12 on, a .XLS
            ' extension (in any case) saves in Excel 97 format through xlExcel8, and any other
            ' extension leaves the format to Excel.
            Dim version As Double = Val(xlApp.Version)
            If version = 9 Then
                xlBook.SaveAs(Filename:=XlsFileName)
            ElseIf version = 10 Then
                xlBook.SaveAs(Filename:=XlsFileName)
            ElseIf version = 11 Then
                xlBook.SaveAs(Filename:=XlsFileName)
            ElseIf version = 12 Then
                If Path.GetExtension(XlsFileName).ToUpper = ".XLS" Then
                    xlBook.SaveAs(Filename:=XlsFileName, FileFormat:=xlExcel8)
                Else
                    xlBook.SaveAs(Filename:=XlsFileName)
                End If
            ElseIf version = 14 Then
                If Path.GetExtension(XlsFileName).ToUpper = ".XLS" Then
                    xlBook.SaveAs(Filename:=XlsFileName, FileFormat:=xlExcel8)
                Else
                    xlBook.SaveAs(Filename:=XlsFileName)
                End If
            Else
                If Path.GetExtension(XlsFileName).ToUpper = ".XLS" Then
                    xlBook.SaveAs(Filename:=XlsFileName, FileFormat:=xlExcel8)
                Else
                    xlBook.SaveAs(Filename:=XlsFileName)
                End If
            End If

        Catch ex2 As Exception
            ' Any exception from SaveAs, such as the target file being open, is shown with its
            ' message. Finally still quits Excel.
            MsgBox("Excelが使用中です。" & CRLF1 & ex2.Message, MsgBoxStyle.Critical, "異常")

        Finally
            xlApp.Quit()

        End Try

        ' Quitting comes first, then subExcelRelease frees every book and sheet. The sheet, the
        ' book and finally the application object with force True are released after that.
        Call subExcelRelease(xlApp)
        Call MRComObject(Of Object)((xlSheet))
        Call MRComObject(Of Object)((xlBook))
        Call MRComObject(Of Object)((xlApp), True)

        xlSheet = Nothing
        xlBook = Nothing
        xlApp = Nothing

        MsgBox("Excel出力が完了しました。", MsgBoxStyle.Information, "完了")

    End Sub

    ' エクセルプロセス完全終了
    '
    Public Sub subExcelRelease(ByRef xlApp As Object)

        Dim xlBooks As Object
        ' Walks every workbook and worksheet through 1-based COM indexing and releases each
        ' reference once, then releases the Workbooks collection and the application object.
        xlBooks = xlApp.Workbooks
        Dim intLoopBook As Integer
        Dim xlSheets As Object
        Dim intLoopSheet As Integer
        Dim xlSheet As Object
        Dim cntBook As Integer = xlBooks.Count
        For intLoopBook = 1 To cntBook
            xlSheets = xlBooks(intLoopBook).Worksheets
            Dim cntSheets As Integer = xlSheets.Count
            For intLoopSheet = 1 To cntSheets
                xlSheet = xlSheets(intLoopSheet)
                Call MRComObject(Of Object)(xlSheet)
            Next
            Call MRComObject(Of Object)((xlSheets))
            ' Indexing xlBooks again yields a fresh reference to the book, and that reference is
            ' the one released here.
            Call MRComObject(Of Object)(xlBooks(intLoopBook))
        Next

        Call MRComObject(Of Object)((xlBooks))
        ' The extra parentheses pass a temporary, so MRComObject clears only that copy and the
        ' caller's xlApp stays set. This lets XlsFileMake pass xlApp to MRComObject again
        ' afterwards.
        Call MRComObject(Of Object)((xlApp))

    End Sub

    ' ＣＳＶファイル作成
    '   PutMode = 0 全てを出力
    '           = 1 選択項目を出力
    Public Sub CsvFileMake(ByVal DataTbl As DataTable, ByVal CsvFileName As String, ByVal PutMode As Integer)

        Dim objStreamWriter As StreamWriter

        '----- 処理 -----
        If DataTbl.Rows.Count = 0 Then
            Return
        End If

        '1行目、1列目 : Row[0](1),Col[0](1)   2行目、2列目 : Row[1](2),Col[1](2)
        Dim i As Integer
        Dim j As Integer

        ' The file is created or overwritten (append is False) in Shift-JIS. The header and data
        ' lines follow the same 非表示 skipping and PutMode filter as XlsFileMake.
        objStreamWriter = New StreamWriter(CsvFileName, _
                                           False, _
                                           System.Text.Encoding.GetEncoding("Shift-JIS"))

        Dim stLine As String = ""
        ' Visible captions are joined with commas. Example: captions A, 非表示 and B produce the
        ' header line A,B.
        For j = 0 To DataTbl.Columns.Count - 1
            If DataTbl.Columns(j).Caption = "非表示" Then
                Continue For
            Else
                If Not stLine = "" Then
                    stLine = stLine & ","
                End If
                stLine = stLine & DataTbl.Columns(j).Caption
            End If
        Next j
        objStreamWriter.WriteLine(stLine)

        For i = 0 To DataTbl.Rows.Count - 1
            If Not PutMode = 1 Then
                GoTo Put2
            Else
                ' With PutMode 1, rows whose columns 4, 6 and 8 are all 0 are skipped, exactly as
                ' in XlsFileMake.
                If DataTbl.Rows(i).Item(4) = 0 And DataTbl.Rows(i).Item(6) = 0 And DataTbl.Rows(i).Item(8) = 0 Then
                    GoTo NoPut2
                End If
            End If
Put2:
            stLine = ""
            For j = 0 To DataTbl.Columns.Count - 1
                If DataTbl.Columns(j).Caption = "非表示" Then
                    Continue For
                Else
                    If Not stLine = "" Then
                        stLine = stLine & ","
                    End If
                    ' String columns are wrapped in double quotes, and other types are appended
                    ' through default string conversion. Example: "ABC" and 12 produce "ABC",12.
                    If DataTbl.Columns(j).DataType.ToString = "System.String" Then
                        stLine = stLine & """" & DataTbl.Rows(i).Item(j) & """"
                    Else
                        stLine = stLine & DataTbl.Rows(i).Item(j)
                    End If
                End If
            Next j
            objStreamWriter.WriteLine(stLine)
NoPut2:
        Next i

        objStreamWriter.Close()

        MsgBox("Csv出力が完了しました。", MsgBoxStyle.Information, "完了")

    End Sub

    ' テキストボックスの最大長さチェック（バイト数）
    '
    Public Function chkMaxLength(ByRef chkTextBox As TextBox) As Boolean

        ' A box that is blank after trimming always passes, whatever MaxLength is.
        If Trim(chkTextBox.Text) = "" Then
            Return True
        End If
        ' MaxLength is compared against Shift_JIS bytes, not characters. Example: with MaxLength
        ' 10, five full-width characters (10 bytes) pass and six (12 bytes) fail.
        If chkTextBox.MaxLength < chkLength(Trim(chkTextBox.Text)) Then
            Return False
        End If

        Return True

    End Function

    ' 渡された文字列の長さをバイト数で返す
    '
    Public Function chkLength(ByRef chkText As String) As Integer

        Dim MojiLen As Integer
        Dim Jis As System.Text.Encoding
        ' The text is trimmed before counting, so leading and trailing spaces never count.
        ' Full-width characters take two bytes and ASCII takes one; example: "ABあ" gives 4.
        Jis = System.Text.Encoding.GetEncoding("Shift_JIS")
        MojiLen = Jis.GetBytes(Trim(chkText)).Length
        Jis = Nothing

        Return MojiLen

    End Function

    ''' <summary>
    ''' A new lot for the item and date: yy + MonthMark(month) + dd + a 5-digit serial one past the
    ''' highest such lot in 入荷データ, 実績データ and 在庫マスタ (as FrmPro10's LastLotGet).
    ''' </summary>
    Public Function LotNew(ByVal HinCode As String, ByVal LotDate As Date) As String
        ' MonthMark has an empty entry at index 0, so months 1 to 12 map to A to L. Example: day 5
        ' of month 3 gives the two-digit year, then "C", then "05", a 5-byte prefix.
        Dim sLot As String = Format(LotDate, "yy") & MonthMark(LotDate.Month) & Format(LotDate, "dd")
        Dim LastNo As Integer = 0
        For Each sTable As String In New String() {"入荷データ", "実績データ", "在庫マスタ"}
            ' The two ? placeholders bind the trimmed item code and the prefix followed by %, so
            ' only this item's lots sharing this date prefix are searched. MAX here compares text,
            ' which matches numeric order because the serial is zero-padded to a fixed width.
            Dim RecG As Collection = New ClassDbCtrl().SelectDbByCmdArray("SELECT MAX(ロット番号) 最大ロット FROM " & sTable & " WHERE 物品コード = ? AND ロット番号 LIKE ?", Trim(HinCode), sLot & "%")
            ' Only a maximum lot that is exactly 10 bytes is used, which makes bytes 5 to 9 the
            ' serial. Example: highest serials of 7, 12 and 3 across the three tables give LastNo
            ' 12, so the new lot ends in 00013.
            If RecG.Count <> 0 AndAlso chkLength(RecG(1).Item("最大ロット")) = 10 Then
                LastNo = Math.Max(LastNo, Integer.Parse(getMidB(RecG(1).Item("最大ロット"), 5, 5)))
            End If
        Next
        Return sLot & String.Format("{0:00000}", LastNo + 1)
    End Function

    'バイト指定の部分文字列を返す
    '
    Public Function getMidB(strText As String, Start As Integer, Length As Integer) As String
        ' Nothing and empty input both return "" before any encoding work is done.
        If strText Is Nothing Then
            Return ""
        ElseIf strText = "" Then
            Return ""
        End If
        ' Start is a 0-based Shift_JIS byte offset, as chkLength and getStrCut count.
        Try
            'バイト数の確認
            Dim sourceByte As Byte() = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strText)

            'バイト数に変換した部分を切り出すのが目的
            Dim substringByte As String = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(sourceByte, Start, Length)

            ' GetString decodes bytes Start through Start+Length-1, and getStrCut then pads or
            ' trims the result to Length bytes. Example: "ABCDEFG" with Start 2 and Length 3 gives
            ' "CDE".
            Return getStrCut(substringByte, Length)
        Catch ex As ArgumentOutOfRangeException
            ' 範囲が０より小さいか、初期位置が文字列の長さを超えると例外が発生します
            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A range outside the byte array, such as Start 5 on the two-byte "AB", shows the
            ' exception message and returns "".
            Return ""
        End Try
    End Function

    '文字列から文字列までカットする関数
    'Mystring : 文字列
    'nLen     : バイト数
    '
    Public Function getStrCut(ByVal Mystring As String, ByVal nLen As Integer) As String
        'Shift-JISで取得
        Dim cod As Encoding
        cod = System.Text.Encoding.GetEncoding("Shift_JIS")
        '出力文字のバイト数
        Dim byte_count As Integer
        byte_count = cod.GetByteCount(Mystring)
        'エラー処理および一般処理
        If nLen < 1 Or Mystring.Length < 1 Then
            Return Mystring
        Else
            If byte_count <= nLen Then
                ' PadRight counts characters, so the target width is reduced by the extra bytes of
                ' double-byte characters. Example: "あA" is 3 bytes and 2 characters; with nLen 6,
                ' PadRight(5) adds three spaces, giving 6 bytes.
                Return Mystring.PadRight(nLen - (byte_count - Mystring.Length), " ")
            End If
            Dim Rt As String
            '文字列取得
            Dim wkBytes As Byte() = cod.GetBytes(Mystring)
            Rt = cod.GetString(wkBytes, 0, nLen)
            ' When the decoded cut ends in a null or ・, it is decoded again one byte shorter and a
            ' space is appended. This keeps the result nLen bytes wide when the dropped byte
            ' belonged to a two-byte character.
            If Rt.EndsWith(vbNullChar) Or Rt.EndsWith("・") Then
                Rt = cod.GetString(wkBytes, 0, nLen - 1) & " "
            End If

            Return Rt
        End If
    End Function


    ' 渡された文字列がTextBoxの長さを満たすように半角スペースを加えて返す
    '
    Public Function spaceSet(ByRef chkText As String, ByVal SetLength As Integer) As String

        Dim i As Integer
        Dim wkSpace As String = ""
        ' The loop runs SetLength minus the byte count times. Example: "AB" with SetLength 5 adds
        ' three spaces. Text already at or past SetLength gets no spaces and is returned trimmed
        ' but not cut.
        For i = 0 To SetLength - chkLength(chkText) - 1
            wkSpace = wkSpace & " "
        Next i

        wkSpace = Trim(chkText) & wkSpace
        Return wkSpace

    End Function

    ' キープログラム用のIPアドレス取得
    '
    Public Function getKeyIp() As String

        ' idx stays 0, so each address overwrites ips(0) and the last address GetHostAddresses
        ' returns is the one used. Each address is also written to the console.
        Dim ips(5) As String
        Dim idx As Integer = 0
        Dim hostname = System.Net.Dns.GetHostName()
        Dim inets = System.Net.Dns.GetHostAddresses(hostname)

        For Each inet As Net.IPAddress In inets
            Console.WriteLine(inet.ToString())
            ips(idx) = inet.ToString
        Next

        Dim IP = ips(0)
        ' Returns the text after the last dot, which for a dotted IPv4 address is its final group
        ' of digits. When the text has no dot, LastIndexOf gives -1, so sttpos is 0, lenpos is the
        ' full length, and the whole string comes back.
        Dim sttpos As Integer = IP.LastIndexOf(".") + 1
        Dim lenpos As Integer = IP.Length - IP.LastIndexOf(".") - 1
        ' IPアドレスの最後のセグメント
        Return (IP.Substring(sttpos, lenpos))

    End Function

    'COMインターフェースの確実な開放
    'Excelのプロセス自体を終了するのに必要（rlsObj.Quit で済ます場合は不要）
    'エラー処理（Dispose)も兼ねる
    'usage: Call MRComObject(rlsObj)
    Public Sub MRComObject(Of T As Class)(ByRef objCom As T, _
        Optional force As Boolean = False)

        ' Acts only on a non-Nothing reference, and releases only objects that Marshal reports as
        ' COM objects. Plain .NET objects are simply set to Nothing.
        If objCom Is Nothing <> True Then
            Try
                'usage: If＜COMオブジェクト＞ Is Nothing <> True Then _
                'COMオブジェクト の型はオブジェクト /
                'TypeName / TypeOf / GetType での判定が確実
                If System.Runtime.InteropServices.Marshal. _
                    IsComObject(objCom) = True Then
                    ' With force, FinalReleaseComObject drops every reference the runtime holds on
                    ' the object, which XlsFileMake uses for the application object. Otherwise the
                    ' reference count drops by one.
                    If force = True Then
                        System.Runtime.InteropServices. _
                            Marshal.FinalReleaseComObject(objCom)
                    Else
                        System.Runtime.InteropServices. _
                            Marshal.ReleaseComObject(objCom)
                    End If
                End If
            Finally
                ' Finally clears the ByRef variable even if a release throws, though the exception
                ' still propagates. Callers that wrap the argument in extra parentheses keep their
                ' own variable.
                objCom = Nothing
            End Try
        End If

    End Sub

    '指定した列番号に対応する列名を返す
    '
    Public Function ColumnName(ByVal column As Integer) As String

        ' Converts a 1-based column number to Excel letters, building them from the right. The
        ' value is kept in an Object, so the arithmetic below is late-bound.
        Dim ret As String = String.Empty

        Dim col As Object = column

        Do
            ' Traces: 27 gives "A" and then col 1, so "AA"; 52 gives "Z" and col 1, so "AZ"; 53
            ' gives "A" and col 2, so "BA"; 703 gives "AAA". A column of 0 gives Chr(64), "@".
            ret = Chr(65 + ((col - 1) Mod NoAC)) & ret
            If col <= NoAC Then Exit Do
            col = CInt(Math.Ceiling((col - NoAC) / NoAC))
        Loop

        Return ret

    End Function

    ''' <summary>デモモード時の件数制限チェック（新規追加前に呼ぶ）</summary>
    ''' <param name="tableName">対象テーブル名（物品マスタ、入荷データ、出荷データ、実績データ）</param>
    ''' <returns>True: 追加可能, False: 上限に達している</returns>
    Public Function CheckDemoLimit(ByVal tableName As String) As Boolean
        ' This overload checks room for a single new row and passes the work to the overload that
        ' takes a count.
        CheckDemoLimit = CheckDemoLimit(tableName, 1)
    End Function

    ''' <summary>デモモード時の件数制限チェック（行追加前に呼ぶ。CSV一括登録対応）</summary>
    ''' <param name="tableName">対象テーブル名（物品マスタ、入荷データ、出荷データ、実績データ）</param>
    ''' <param name="addCount">追加予定件数</param>
    ''' <returns>True: 追加可能, False: 上限に達している</returns>
    Public Function CheckDemoLimit(ByVal tableName As String, ByVal addCount As Integer) As Boolean

        ' Outside demo mode, the database is not queried and every addition is allowed.
        If gDemoMode = 0 Then Return True

        Dim clsDB As New ClassDbCtrl()
        Dim strSql As String
        Dim resultList As Collection = Nothing
        Dim currentCount As Integer = 0
        Dim limit As Integer = 0

        ' 現在件数取得
        strSql = "SELECT COUNT(*) AS CNT FROM [" & tableName.Replace("]", "]]") & "]"
        ' The table name is wrapped in brackets with any ] doubled, so a name containing ] stays a
        ' single identifier in the query.
        resultList = clsDB.SelectDbByCmdArray(strSql)
        ' A failed or empty count leaves currentCount at 0, so the caps are then checked as if the
        ' table were empty.
        If resultList IsNot Nothing AndAlso resultList.Count > 0 Then
            currentCount = CInt(Val(resultList.Item(1).Item("CNT")))
        End If

        ' テーブル別の上限設定
        Select Case tableName
            ' Only the four named tables have caps. Any other name returns True, after the count
            ' query has already run.
            Case "物品マスタ"
                limit = DEMO_LIMIT_BUHIN
            Case "入荷データ"
                limit = DEMO_LIMIT_NYUKA
            Case "出荷データ"
                limit = DEMO_LIMIT_SYUKA
            Case "実績データ"
                limit = DEMO_LIMIT_JISSEKI
            Case Else
                Return True
        End Select

        ' 追加後の件数が上限を超える場合NG
        If addCount < 1 Then addCount = 1
        ' Example for 物品マスタ with 18 rows: adding 2 gives 20, which is allowed, while adding 3
        ' gives 21, which exceeds the cap of 20, so the message is shown and False is returned.
        If currentCount + addCount > limit Then
            MsgBox("試用版では" & tableName & "は" & limit & "件までです。" & _
                   CRLF2 & _
                   "現在" & currentCount & "件登録されているため、これ以上追加できません。", _
                   MsgBoxStyle.Information, "試用版")
            Return False
        End If

        Return True

    End Function

End Module
