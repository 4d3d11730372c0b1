' Loads category names from the first column of an Excel sheet or a Shift_JIS CSV file into this
' terminal's Tempカテゴリ staging table, storing an error message beside any blank or over-long entry,
' and then calls DataRead. The three update routines walk DataGridView1 and copy each accepted row
' into 物品マスタ, 在庫マスタ or 棚番マスタ: they insert when the key is absent and update when it exists. Each
' copied row is then deleted from its Temp table by 連番. Staging tables carry gTerminalNo as three
' digits, so terminal 7 uses Tempカテゴリ007.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False on a failed delete or insert, or when Excel cannot be created; otherwise True.
    ''' Exceptions while reading the workbook are rethrown after Excel is released.
    ''' </summary>
    Private Function ExcelImportCat(ByVal XlsFileName As String) As Boolean
        Dim Sql As String
        Dim tStr As String
        Dim Kiz As String
        Dim Flg_error As Boolean = False
        Dim Cnt As Integer

        '入力用テーブルを初期化する
        Sql = "DELETE FROM Tempカテゴリ" & String.Format("{0:D3}", gTerminalNo)
        ' The staging table is emptied before Excel is started, so a failure here returns before
        ' any COM object exists.
        If CDbCtrl.QueryDbByCmdExecute(Sql) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
            Return False
        End If

        tStr = ""                                                       '変数を初期化する
        Flg_error = False                                               'エラー検出フラグを初期化する

        '*****************************************************
        '***         物品Excelファイルの読み込み処理       ***
        '*****************************************************
        Cnt = 1                                                         '行数ｶｳﾝﾀにセットする
        Dim app As Object
        Dim ocFs As Object
        Dim ObjBook As Object
        Dim objSheet As Object

        'Excelオブジェクト
        Try
            ' Late binding through CreateObject means Excel is needed only at run time; any
            ' failure to create it is reported as Excel not being installed.
            app = CreateObject("Excel.Application")
        Catch ex As Exception
            MsgBox("Microsoft Excel インストールされていません。", vbOKOnly + vbCritical, "異常")
            Return False
        End Try

        Try
        ' Every COM object from here on must be released on each exit path: normal end, insert
        ' failure, or an exception in the Catch below.
        ocFs = app.Workbooks                                            'http://msdn.microsoft.com/ja-jp/library/cc313120(v=office.12).aspx
        ObjBook = ocFs.Open(XlsFileName)
        objSheet = ObjBook.Worksheets(1)
        ' DisplayAlerts is turned off so that the later Close and Quit calls run without stopping
        ' on Excel prompts.
        app.DisplayAlerts = False
        app.Visible = False                                             'Excel表示しない

        Do
            ' Cnt starts at 1 and is raised before each read, so row 1 is skipped as a header and
            ' reading begins at row 2. Cnt also becomes 連番, so the first data row is stored with
            ' 連番 = 2.
            Cnt = Cnt + 1                                               '行数ｶｳﾝﾀを１行上げる。

            'データーが無くなったら終了する
            If Trim(objSheet.Cells(Cnt, 1).Text.ToString) = "" Then
                'Excelファイルを解放する
                ObjBook.Close()
                ' The loop ends at the first row whose displayed Text in column 1 is blank. Rows
                ' after a gap are never read. Because of this, the empty-category check below
                ' fires only when Value trims to empty while Text did not.
                app.Quit()
                objSheet = Nothing
                ObjBook = Nothing
                app = Nothing

                ' DataRead runs only after Excel has been released and every row is staged. Rows
                ' flagged with errors are still staged; the warning below only tells the user to
                ' review them.
                DataRead()

                If Flg_error Then
                    tStr = "Excel取込中に異常を発見しました。" & vbCrLf & vbCrLf & _
                           "異常内容を確認して下さい。"
                    MsgBox(tStr, vbOKOnly + vbExclamation, "警告")
                End If

                Return True
            End If

            ' Shows the running count of data rows, which is one less than the sheet row. Sheet
            ' row 2 shows as 000001.
            Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", Cnt - 1)

            ' tStr is cleared for each row, so a message belongs only to its own row, while
            ' Flg_error stays set once any row fails.
            tStr = ""

            'カテゴリーを取得する
            Kiz = Trim(objSheet.Cells(Cnt, 1).Value).ToUpper

            'カテゴリーの未入力チェックをする
            If Kiz = "" Then tStr = "異常:「カテゴリ」未入力"

            '桁数チェックをする
            If chkLength(Kiz) > 30 Then
                ' An over-long category is cut to the 30 limit and still inserted, with the
                ' message stored in Excel取込, so the user sees both the cut value and the reason.
                tStr = "異常:「カテゴリ」桁溢れ"
                Kiz = getMidB(Kiz, 0, 30)
            End If

            ' One error on any row is enough to raise the closing warning after DataRead.
            If tStr <> "" Then Flg_error = True

            'データーを入力用テーブルに書き込む
            Sql = "INSERT INTO Tempカテゴリ" & String.Format("{0:D3}", gTerminalNo) & _
                  " (連番, カテゴリ, Excel取込) " & _
                  "VALUES(  " & _
                      Cnt.ToString & ",'" & _
                      Trim(Kiz).Replace("'", "''") & "','" & _
                      Trim(tStr) & "' )"

            ' Single quotes in the category are doubled before going into the literal; the message
            ' text is one of the fixed strings set above.
            If CDbCtrl.QueryDbByCmdExecute(Sql) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", vbOKOnly + vbCritical, "異常")

                'Excelファイルを解放する
                ObjBook.Close()
                ' An insert failure releases Excel and returns False, so DataRead is not called
                ' and the rows already staged stay in the table.
                app.Quit()
                objSheet = Nothing
                ObjBook = Nothing
                app = Nothing
                Return False
            End If
        Loop
        Catch
            'Excelファイルを解放する
            If ObjBook IsNot Nothing Then ObjBook.Close()
            ' The checks guard against an exception thrown before Open or Worksheets assigned the
            ' objects. Throw then passes the original exception to the caller.
            If app IsNot Nothing Then app.Quit()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same staging rules as ExcelImportCat, but read from a comma-delimited Shift_JIS text file. A
    ''' missing file returns False before the staging table is touched.
    ''' </summary>
    Private Function CsvImportCat(ByVal CsvFileName As String) As Boolean
        Dim Sql As String
        Dim tStr As String
        Dim Raw As String()
        Dim Kiz As String
        Dim Flg_error As Boolean = False
        Dim Cnt As Integer

        tStr = ""                                                       '変数を初期化する
        Flg_error = False                                               'エラー検出フラグを初期化する

        '*****************************************************
        '***            データーファイルの存在チェック     ***
        '*****************************************************
        If File.Exists(CsvFileName) = False Then
            MsgBox("指定されたファイルが存在しませんでした。" & vbCrLf & vbCrLf & _
                   "もう一度確認して下さい。", vbOKOnly + vbExclamation, "警告")
            Return False
        End If
        ' The staging table is cleared only after the file is known to exist, so a wrong path
        ' leaves the previous import in place.
        If CDbCtrl.QueryDbByCmdExecute("DELETE FROM Tempカテゴリ" & String.Format("{0:D3}", gTerminalNo)) < 0 Then
            MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
            Return False
        End If

        ' TextFieldParser handles quoted fields, so a category holding a comma inside quotes stays
        ' one field.
        Dim parser As New TextFieldParser(CsvFileName, System.Text.Encoding.GetEncoding("Shift_Jis"))
        parser.TextFieldType = FieldType.Delimited
        parser.SetDelimiters(",")
        ' Finally closes the parser on every exit, including the early Return False on an insert
        ' failure.
        Try

        '*****************************************************
        '***         物品Excelファイルの読み込み処理       ***
        '*****************************************************
        Cnt = 0                                                         '行数ｶｳﾝﾀにセットする
        While Not parser.EndOfData
            'Readすると次の行に移ります。最後の行で行うとEndOfDataがTrueになります。
            Raw = parser.ReadFields                                     'フィールドから行を読み込む
            ' Cnt counts the records returned by ReadFields. The first record is the header, so
            ' the first data record gets 連番 = 2, the same numbering as the Excel import.
            Cnt = Cnt + 1                                               '行数ｶｳﾝﾀを１行上げる。

            '１行目ならタイトル行をスキップする
            If Cnt = 1 Then
                Continue While
            End If

            ' The count shown is Cnt − 1, the number of data records read so far.
            Me.Text = "棚番１０  件数:" & String.Format("{0:D6}", Cnt - 1)

            '読み込んだレコード数が１以上ならば、各項目に分けレコード毎の処理に移る
            If Raw.Length < 1 Then
                ' A record with no fields is skipped but still counted, so later 連番 values keep
                ' their gaps.
                Continue While
            End If

            tStr = ""

            'カテゴリーを取得する
            Kiz = Trim(Raw(0).ToString).ToUpper

            'カテゴリーの未入力チェックをする
            If Kiz = "" Then tStr = "異常:「カテゴリ」未入力"

            '桁数チェックをする
            If chkLength(Kiz) > 30 Then
                tStr = "異常:「カテゴリ」桁溢れ"
                ' Rows over the limit are cut and stored with a message, exactly as in the Excel
                ' import.
                Kiz = getMidB(Kiz, 0, 30)
            End If

            If tStr <> "" Then Flg_error = True

            'データーを入力用テーブルに書き込む
            Sql = "INSERT INTO Tempカテゴリ" & String.Format("{0:D3}", gTerminalNo) & _
                  " (連番, カテゴリ, Excel取込) " & _
                  "VALUES(  " & _
                      Cnt.ToString & ",'" & _
                      Trim(Kiz).Replace("'", "''") & "','" & _
                      Trim(tStr) & "' )"

            If CDbCtrl.QueryDbByCmdExecute(Sql) < 0 Then
                MsgBox("入力用テーブル登録でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                ' Returning from inside the Try still runs the Finally, but DataRead and the
                ' warning are skipped.
                Return False
            End If
        End While
        Finally
            parser.Close()
        End Try

        ' DataRead is called only after the parser is closed and every record has been staged.
        DataRead()

        If Flg_error Then
            tStr = "Csv File取込中に異常を発見しました。" & vbCrLf & vbCrLf & _
                   "異常内容を確認して下さい。"
            MsgBox(tStr, vbOKOnly + vbExclamation, "警告")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Copies each accepted grid row into 物品マスタ and then removes that row from Temp物品. A row is
    ''' accepted when its status cell (index 17) is empty or starts with a warning. Rows with any
    ''' other message are skipped and stay in the staging table. An early return leaves earlier rows
    ''' already written and deleted, so a rerun handles only what is left.
    ''' </summary>
    Private Function DataUpdateHin() As Boolean
        Dim Sql As String
        Dim DbRecs As Collection = Nothing
        Dim mSeq As Integer
        Dim mHin As String
        Dim mKei As String
        Dim mKata As String
        Dim mKazu As String
        Dim mMak As String
        Dim mIri As Integer
        Dim mTan As String
        Dim mTanka1 As Double
        Dim mTanka2 As Double
        Dim mSaiteisu As Integer
        Dim mTana As String
        Dim mSire As String
        Dim mKubun As String
        Dim mSono1 As String
        Dim mSono2 As String
        Dim mSono3 As String

        If CDbPost IsNot Nothing Then CDbPost = Nothing
        ' A new ClassDbCtrl is made for each run. Master-table reads and writes go through
        ' CDbPost, while staging deletes go through CDbCtrl.
        CDbPost = New ClassDbCtrl

        For i = 0 To DataGridView1.RowCount - 1

            ' Setting CurrentCell moves CurrentRow to row i, which the reads below depend on.
            DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)

            ' Or evaluates both sides, so getMidB is called on the status even when it is empty.
            If DataGridView1.CurrentRow.Cells(17).Value = "" Or _
               getMidB(DataGridView1.CurrentRow.Cells(17).Value, 0, 4) = "警告" Then

                ' The grid columns must follow this order: 連番, then code (cell 1), then the master
                ' fields, with the status in cell 17.
                mSeq = DataGridView1.CurrentRow.Cells(0).Value
                mHin = DataGridView1.CurrentRow.Cells(1).Value
                mKei = DataGridView1.CurrentRow.Cells(2).Value
                mKata = DataGridView1.CurrentRow.Cells(3).Value
                mKazu = DataGridView1.CurrentRow.Cells(4).Value
                mMak = DataGridView1.CurrentRow.Cells(5).Value
                mIri = DataGridView1.CurrentRow.Cells(6).Value
                mTan = DataGridView1.CurrentRow.Cells(7).Value
                mTanka1 = DataGridView1.CurrentRow.Cells(8).Value
                mTanka2 = DataGridView1.CurrentRow.Cells(9).Value
                mSaiteisu = DataGridView1.CurrentRow.Cells(10).Value
                mTana = DataGridView1.CurrentRow.Cells(11).Value
                mSire = DataGridView1.CurrentRow.Cells(12).Value
                mKubun = DataGridView1.CurrentRow.Cells(13).Value
                mSono1 = DataGridView1.CurrentRow.Cells(14).Value
                mSono2 = DataGridView1.CurrentRow.Cells(15).Value
                mSono3 = DataGridView1.CurrentRow.Cells(16).Value

                '物品マスタの検索処理
                Sql = "SELECT 物品コード FROM 物品マスタ WHERE 物品コード = '" & Trim(mHin).Replace("'", "''") & "'"
                If DbRecs IsNot Nothing Then DbRecs = Nothing
                DbRecs = CDbPost.SelectDbByCmdArray(Sql)
                ' An empty result means the code is new, so the row is inserted rather than
                ' updated.
                If DbRecs.Count = 0 Then
                    'デモンストレーション版
                    If gDemoMode = 0 Then
                        If Not HinCount() Then
                            MsgBox("試用版の為、３０件までしか登録できません。", vbOKOnly + vbExclamation, "警告")
                            Return True
                        End If
                    End If


                    '物品マスタにレコードを書き込む（新規）
                    Sql = "INSERT INTO 物品マスタ " & _
                            "(物品コード, 物品名, 型式, 形状寸法, メーカー, " & _
                            "入数, 単位, 受入単価, 払出単価, 最低在庫数, " & _
                            "在庫数, 棚番コード, 仕入先コード, 管理区分, その他1, " & _
                            "その他2, その他3, 備考, 写真1, 写真2, 写真3, " & _
                            "登録日付, 更新日付, 更新時刻, 更新日時) " & _
                          "VALUES( '" & _
                              Trim(mHin).Replace("'", "''") & "','" & _
                              Trim(mKei).Replace("'", "''") & "','" & _
                              Trim(mKata).Replace("'", "''") & "','" & _
                              Trim(mKazu).Replace("'", "''") & "','" & _
                              Trim(mMak).Replace("'", "''") & "', " & _
                              mIri.ToString & ",'" & _
                              Trim(mTan).Replace("'", "''") & "', " & _
                              mTanka1.ToString & ", " & _
                              mTanka2.ToString & ", " & _
                              mSaiteisu.ToString & ", " & _
                              "0, '" & _
                              Trim(mTana).Replace("'", "''") & "', '" & _
                              Trim(mSire).Replace("'", "''") & "', '" & _
                              Trim(mKubun).Replace("'", "''") & "','" & _
                              Trim(mSono1).Replace("'", "''") & "','" & _
                              Trim(mSono2).Replace("'", "''") & "','" & _
                              Trim(mSono3).Replace("'", "''") & "','','','','','" & _
                              Format(DateTime.Now, "yyyy/MM/dd") & "','" & _
                              Format(DateTime.Now, "yyyy/MM/dd") & "','" & _
                              Format(DateTime.Now, "HH:mm:ss") & "','" & _
                              Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' )"

                    If CDbPost.QueryDbByCmdExecute(Sql) < 0 Then
                        MsgBox("物品マスタ書込でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                        Return False
                    End If
                Else
                    '物品マスタにレコードを書き込む（更新）
                    Sql = "UPDATE 物品マスタ SET " & _
                            "物品名 = '" & Trim(mKei).Replace("'", "''") & "'," & _
                            "型式 = '" & Trim(mKata).Replace("'", "''") & "'," & _
                            "形状寸法 = '" & Trim(mKazu).Replace("'", "''") & "'," & _
                            "メーカー = '" & Trim(mMak).Replace("'", "''") & "'," & _
                            "入数 = " & mIri.ToString & "," & _
                            "単位 = '" & Trim(mTan).Replace("'", "''") & "'," & _
                            "受入単価 = " & mTanka1.ToString & "," & _
                            "払出単価 = " & mTanka2.ToString & "," & _
                            "最低在庫数 = " & mSaiteisu.ToString & "," & _
                            "棚番コード = '" & Trim(mTana).Replace("'", "''") & "'," & _
                            "仕入先コード = '" & Trim(mSire).Replace("'", "''") & "'," & _
                            "管理区分 = '" & Trim(mKubun).Replace("'", "''") & "'," & _
                            "その他1 = '" & Trim(mSono1).Replace("'", "''") & "'," & _
                            "その他2 = '" & Trim(mSono2).Replace("'", "''") & "'," & _
                            "その他3 = '" & Trim(mSono3).Replace("'", "''") & "'," & _
                            "更新日付 = '" & Format(DateTime.Now, "yyyy/MM/dd") & "'," & _
                            "更新時刻 = '" & Format(DateTime.Now, "HH:mm:ss") & "'," & _
                            "更新日時 = '" & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' " & _
                          "WHERE 物品コード = '" & Trim(mHin).Replace("'", "''") & "'"
                    If CDbPost.QueryDbByCmdExecute(Sql) < 0 Then
                        MsgBox("物品マスタ書込でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                        Return False
                    End If
                End If

                'カテゴリーテーブルの追加・更新処理
                If Not HinUpdate(mHin) Then Return False

                '入力用テーブルから読込済みのデーターを削除する
                Sql = "DELETE FROM Temp物品" & String.Format("{0:D3}", gTerminalNo) & " WHERE 連番 = " & mSeq.ToString
                ' The staging row is deleted only after the master write and HinUpdate have both
                ' succeeded.
                If CDbCtrl.QueryDbByCmdExecute(Sql) < 0 Then
                    MsgBox("入力用テーブル削除でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                    Return False
                End If
            End If

        Next

        Return True
    End Function

    ''' <summary>
    ''' Copies accepted grid rows into 在庫マスタ, keyed on item code, location code and lot number
    ''' together. The status is in cell 7. The same item in another location or lot becomes a
    ''' separate record.
    ''' </summary>
    Private Function DataUpdateZai() As Boolean
        Dim Sql As String
        Dim DbRecs As Collection = Nothing
        Dim mSeq As Integer
        Dim mTana As String
        Dim mHin As String
        Dim mLot As String
        Dim mSire As String
        Dim mSuryo As Double
        Dim mZaiko As Integer

        If CDbPost IsNot Nothing Then CDbPost = Nothing
        CDbPost = New ClassDbCtrl

        For i = 0 To DataGridView1.RowCount - 1

            DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)

            If DataGridView1.CurrentRow.Cells(7).Value = "" Or _
               getMidB(DataGridView1.CurrentRow.Cells(7).Value, 0, 4) = "警告" Then

                mSeq = DataGridView1.CurrentRow.Cells(0).Value
                mTana = DataGridView1.CurrentRow.Cells(1).Value
                mHin = DataGridView1.CurrentRow.Cells(2).Value
                mLot = DataGridView1.CurrentRow.Cells(3).Value
                mSire = DataGridView1.CurrentRow.Cells(4).Value
                ' The value in cell 5 goes into the 受入単価 column in both the insert and the update.
                mSuryo = DataGridView1.CurrentRow.Cells(5).Value
                mZaiko = DataGridView1.CurrentRow.Cells(6).Value

                '在庫マスタの検索処理
                Sql = "SELECT 物品コード, 棚番コード, ロット番号 FROM 在庫マスタ " & _
                      "WHERE 物品コード = '" & Trim(mHin).Replace("'", "''") & "' AND 棚番コード = '" & Trim(mTana).Replace("'", "''") & "' AND ロット番号 = '" & Trim(mLot).Replace("'", "''") & "'"

                If DbRecs IsNot Nothing Then DbRecs = Nothing
                DbRecs = CDbPost.SelectDbByCmdArray(Sql)

                '在庫マスタの追加・更新処理
                If DbRecs.Count = 0 Then
                    'レコードが存在しない時
                    Sql = "INSERT INTO 在庫マスタ " & _
                            "(物品コード, 棚番コード, ロット番号, 仕入先コード, 受入単価, " & _
                            "在庫数, 登録日付, 入庫日付, 出庫日付, 返却日付) " & _
                          "VALUES( '" & _
                              Trim(mHin).Replace("'", "''") & "','" & _
                              Trim(mTana).Replace("'", "''") & "','" & _
                              Trim(mLot).Replace("'", "''") & "','" & _
                              Trim(mSire).Replace("'", "''") & "', " & _
                              mSuryo.ToString & ", " & _
                              mZaiko.ToString & ",'" & _
                              Format(DateTime.Now, "yyyy/MM/dd") & "','','','' )"
                    If CDbPost.QueryDbByCmdExecute(Sql) < 0 Then
                        MsgBox("在庫マスタ書込でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                        ' Assigning the function name and then Exit Function returns False, the
                        ' same as Return False elsewhere.
                        DataUpdateZai = False
                        Exit Function
                    End If
                Else
                    'レコードが存在する時
                    Sql = "UPDATE 在庫マスタ SET " & _
                          "仕入先コード = '" & Trim(mSire).Replace("'", "''") & "'," & _
                          "受入単価 = " & mSuryo.ToString & "," & _
                          "在庫数 = " & mZaiko.ToString & " " & _
                          "WHERE 物品コード = '" & Trim(mHin).Replace("'", "''") & "' AND " & _
                                "棚番コード = '" & Trim(mTana).Replace("'", "''") & "' AND " & _
                                "ロット番号 = '" & Trim(mLot).Replace("'", "''") & "'"
                    If CDbPost.QueryDbByCmdExecute(Sql) < 0 Then
                        MsgBox("在庫マスタ書込でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                        DataUpdateZai = False
                        Exit Function
                    End If
                End If

                '物品マスタの追加・更新処理
                If Not HinUpdate(mHin) Then Return False

                '入力用テーブルから読込済みのデーターを削除する
                Sql = "DELETE FROM Temp在庫" & String.Format("{0:D3}", gTerminalNo) & " WHERE 連番 = " & mSeq.ToString
                If CDbCtrl.QueryDbByCmdExecute(Sql) < 0 Then
                    MsgBox("入力用テーブル削除でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                    DataUpdateZai = False
                    Exit Function
                End If
            End If

        Next

        Return True
    End Function

    ''' <summary>
    ''' Copies accepted grid rows into 棚番マスタ keyed on location code. The status is in cell 3. A new
    ''' row inserts the name with timestamps; an existing row has its name and update timestamps
    ''' replaced.
    ''' </summary>
    Private Function DataUpdateLoc() As Boolean
        Dim Sql As String
        Dim DbRecs As Collection = Nothing
        Dim mSeq As Integer
        Dim mLoc As String
        Dim mName As String

        If CDbPost IsNot Nothing Then CDbPost = Nothing
        CDbPost = New ClassDbCtrl

        For i = 0 To DataGridView1.RowCount - 1

            ' CurrentCell is moved so that CurrentRow points at row i, as in the other update
            ' routines.
            DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(1)

            If DataGridView1.CurrentRow.Cells(3).Value = "" Or _
               getMidB(DataGridView1.CurrentRow.Cells(3).Value, 0, 4) = "警告" Then

                mSeq = DataGridView1.CurrentRow.Cells(0).Value
                mLoc = DataGridView1.CurrentRow.Cells(1).Value
                mName = DataGridView1.CurrentRow.Cells(2).Value

                '棚番マスタの検索処理
                Sql = "SELECT 棚番コード FROM 棚番マスタ WHERE 棚番コード = '" & Trim(mLoc).Replace("'", "''") & "'"

                If DbRecs IsNot Nothing Then DbRecs = Nothing
                DbRecs = CDbPost.SelectDbByCmdArray(Sql)

                '棚番マスタの追加・更新処理
                If DbRecs.Count = 0 Then
                    'レコードが存在しない時
                    Sql = "INSERT INTO 棚番マスタ " & _
                            "(棚番コード, 棚番名, " & _
                            "登録日付, 更新日付, 更新時刻, 更新日時) " & _
                          "VALUES( '" & _
                              Trim(mLoc).Replace("'", "''") & "','" & _
                              Trim(mName).Replace("'", "''") & "','" & _
                              Format(DateTime.Now, "yyyy/MM/dd") & "','" & _
                              Format(DateTime.Now, "yyyy/MM/dd") & "','" & _
                              Format(DateTime.Now, "HH:mm:ss") & "','" & _
                              Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' )"
                    If CDbPost.QueryDbByCmdExecute(Sql) < 0 Then
                        MsgBox("棚番マスタ書込でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                        DataUpdateLoc = False
                        Exit Function
                    End If
                Else
                    'レコードが存在する時（必要なし）
                    Sql = "UPDATE 棚番マスタ SET " & _
                            "棚番名 = '" & Trim(mName).Replace("'", "''") & "'," & _
                            "更新日付 = '" & Format(DateTime.Now, "yyyy/MM/dd") & "'," & _
                            "更新時刻 = '" & Format(DateTime.Now, "HH:mm:ss") & "'," & _
                            "更新日時 = '" & Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss") & "' " & _
                          "WHERE 棚番コード = '" & Trim(mLoc).Replace("'", "''") & "'"
                    If CDbPost.QueryDbByCmdExecute(Sql) < 0 Then
                        MsgBox("棚番マスタ書込でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                        DataUpdateLoc = False
                        Exit Function
                    End If
                End If

                '入力用テーブルから読込済みのデーターを削除する
                Sql = "DELETE FROM Temp棚番" & String.Format("{0:D3}", gTerminalNo) & " WHERE 連番 = " & mSeq.ToString
                ' Once a row is deleted from Temp棚番 by 連番, it cannot be applied a second time.
                ' Rows left after an early exit stay staged for the next run.
                If CDbCtrl.QueryDbByCmdExecute(Sql) < 0 Then
                    MsgBox("入力用テーブル削除でエラーが発生しました。", vbOKOnly + vbCritical, "異常")
                    DataUpdateLoc = False
                    Exit Function
                End If
            End If

        Next

        Return True
    End Function

End Class
