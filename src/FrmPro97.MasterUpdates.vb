Option Strict Off
Option Explicit On

Partial Public Class FrmPro97
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares a cell value for use inside a single-quoted SQL literal. Trim removes leading and
    ''' trailing spaces, then each apostrophe is doubled so it stays inside the quotes. For example,
    ''' " O'Hara " becomes "O''Hara". Trim of Nothing gives an empty string, so an empty grid cell
    ''' read through CStr becomes the literal ''.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Trim(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes each eligible grid row into 担当者マスタ, then deletes that row's source record from this
    ''' terminal's Temp担当者 table. A row is inserted when its code in column 1 is new and updated
    ''' when the code already exists. At the first failed write the method shows a message and
    ''' returns False. Rows handled before that stay written and deleted, because the shown code
    ''' opens no transaction. Returns True after every row has been visited.
    ''' </summary>
    Private Function DataUpdateSya() As Boolean
        Dim strSQL As String
        Dim CheckData As Collection = Nothing

        If Not CDbPost Is Nothing Then
            CDbPost = Nothing
        End If

        ' Each call gives the form-level CDbPost a new ClassDbCtrl, and the field keeps it after
        ' the method returns. The master-table select, insert and update run through this
        ' instance. The temp-table delete below runs through the separate CDbCtrl field.
        CDbPost = New ClassDbCtrl

        '更新処理
        With DataGridView1
            ' Visits every row by index. Nothing in the loop adds or removes grid rows, so the
            ' indexes stay valid for the whole walk.
            For ii = 0 To .RowCount - 1
                ' Setting the current cell makes CurrentRow refer to row ii. Every read below goes
                ' through CurrentRow, so without this line each pass would read whichever row was
                ' current before. It also moves the visible selection in the grid.
                .CurrentCell = .Rows(ii).Cells(1)
                ' Column 14 holds the row's check message. A row is written only when that column
                ' is empty or when getMidB of it from 0 with 4 equals "警告". Any other message
                ' skips the row, which stays in the grid and in the temp table. Or does not
                ' short-circuit, so getMidB runs even for empty cells.
                If .CurrentRow.Cells(14).Value = "" Or getMidB(.CurrentRow.Cells(14).Value, 0, 4) = "警告" Then

                    Dim CellData0 As Integer
                    Dim CellData1 As String
                    Dim CellData2 As String
                    Dim CellData3 As String
                    Dim CellData4 As String
                    Dim CellData5 As Integer
                    Dim CellData6 As Integer
                    Dim CellData7 As Integer
                    Dim CellData8 As Integer
                    Dim CellData9 As Integer
                    Dim CellData10 As Integer
                    Dim CellData11 As Integer
                    Dim CellData12 As Integer
                    Dim CellData13 As Integer

                    ' Column 0 is the temp table's 連番, used by the delete below. Columns 1–4 are
                    ' text fields, and columns 5–13 map in order onto 有効1 to 有効9. CInt raises an
                    ' exception on non-numeric text, and nothing here catches it, so such a row
                    ' ends the method with an exception instead of a False result.
                    CellData0 = CInt(.CurrentRow.Cells(0).Value)
                    CellData1 = CStr(.CurrentRow.Cells(1).Value)
                    CellData2 = CStr(.CurrentRow.Cells(2).Value)
                    CellData3 = CStr(.CurrentRow.Cells(3).Value)
                    CellData4 = CStr(.CurrentRow.Cells(4).Value)
                    CellData5 = CInt(.CurrentRow.Cells(5).Value)
                    CellData6 = CInt(.CurrentRow.Cells(6).Value)
                    CellData7 = CInt(.CurrentRow.Cells(7).Value)
                    CellData8 = CInt(.CurrentRow.Cells(8).Value)
                    CellData9 = CInt(.CurrentRow.Cells(9).Value)
                    CellData10 = CInt(.CurrentRow.Cells(10).Value)
                    CellData11 = CInt(.CurrentRow.Cells(11).Value)
                    CellData12 = CInt(.CurrentRow.Cells(12).Value)
                    CellData13 = CInt(.CurrentRow.Cells(13).Value)

                    ' Looks up the staff code from column 1. The value passes through SqlText, the
                    ' same way it does in the insert and update, so the lookup matches the stored
                    ' key form.
                    strSQL = "SELECT 担当者コード " &
                             "FROM 担当者マスタ" &
                             " WHERE 担当者コード = '" & SqlText(CellData1) & "'"
                    If Not CheckData Is Nothing Then
                        CheckData = Nothing
                    End If
                    ' CheckData is cleared and refilled for each row, so the Count test below
                    ' reflects only this row's code.
                    CheckData = CDbPost.SelectDbByCmdArray(strSQL)
                    ' Zero returned rows means the code is new and takes the insert branch. One or
                    ' more rows means it exists and takes the update branch.
                    If CheckData.Count = 0 Then
                        ' The four text fields are quoted and the nine flags are written as bare
                        ' integers. 登録日付 and 更新日付 both get the current date as yyyy/MM/dd. 更新時刻
                        ' gets the time as HH:mm:ss, and 更新日時 gets the date and time joined by a
                        ' space. Each Format call reads Date.Now on its own.
                        strSQL = "INSERT INTO 担当者マスタ (" &
                            "担当者コード, " &
                            "部署, " &
                            "担当者名, " &
                            "担当者パスワード, " &
                            "有効1, " &
                            "有効2, " &
                            "有効3, " &
                            "有効4, " &
                            "有効5, " &
                            "有効6, " &
                            "有効7, " &
                            "有効8, " &
                            "有効9, " &
                            "登録日付, " &
                            "更新日付, " &
                            "更新時刻, " &
                            "更新日時) " &
                            "VALUES( '" &
                            SqlText(CellData1) & "','" &
                            SqlText(CellData2) & "','" &
                            SqlText(CellData3) & "','" &
                            SqlText(CellData4) & "', " &
                            CInt(CellData5).ToString & ", " &
                            CInt(CellData6).ToString & ", " &
                            CInt(CellData7).ToString & ", " &
                            CInt(CellData8).ToString & ", " &
                            CInt(CellData9).ToString & ", " &
                            CInt(CellData10).ToString & ", " &
                            CInt(CellData11).ToString & ", " &
                            CInt(CellData12).ToString & ", " &
                            CInt(CellData13).ToString & ",'" &
                            Format(Date.Now, "yyyy/MM/dd") & "','" &
                            Format(Date.Now, "yyyy/MM/dd") & "','" &
                            Format(Date.Now, "HH:mm:ss") & "','" &
                            Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' )"
                        ' Only a negative return from QueryDbByCmdExecute counts as failure. Zero
                        ' or any positive value continues with the delete.
                        If CDbPost.QueryDbByCmdExecute(strSQL) < 0 Then
                            MsgBox("担当者マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                            Return False
                        End If
                    Else    '　更新
                        ' Every column except the key and 登録日付 is overwritten with the grid
                        ' values. A blank text cell therefore sets its column to '' and does not
                        ' keep the old value. The original registration date is left as it was.
                        strSQL = "UPDATE 担当者マスタ" &
                                " SET 部署 = '" & SqlText(CellData2) &
                                    "',担当者名 = '" & SqlText(CellData3) &
                                    "',担当者パスワード = '" & SqlText(CellData4) &
                                    "',有効1 = " & CInt(CellData5).ToString &
                                    ",有効2 = " & CInt(CellData6).ToString &
                                    ",有効3 = " & CInt(CellData7).ToString &
                                    ",有効4 = " & CInt(CellData8).ToString &
                                    ",有効5 = " & CInt(CellData9).ToString &
                                    ",有効6 = " & CInt(CellData10).ToString &
                                    ",有効7 = " & CInt(CellData11).ToString &
                                    ",有効8 = " & CInt(CellData12).ToString &
                                    ",有効9 = " & CInt(CellData13).ToString &
                                    ",更新日付 = '" & Format(Date.Now, "yyyy/MM/dd") &
                                    "',更新時刻 = '" & Format(Date.Now, "HH:mm:ss") &
                                    "',更新日時 = '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") &
                                    "' WHERE 担当者コード = '" & SqlText(CellData1) & "'"
                        If CDbPost.QueryDbByCmdExecute(strSQL) < 0 Then
                            MsgBox("担当者マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                            Return False
                        End If
                    End If


                    '入力テーブルデータ削除
                    strSQL = "DELETE FROM Temp担当者" & String.Format("{0:D3}", gTerminalNo) & " WHERE 連番 = " & CellData0.ToString
                    ' This delete uses CDbCtrl, not the CDbPost created above, so CDbCtrl must
                    ' already be assigned before this method runs.
                    If CDbCtrl.QueryDbByCmdExecute(strSQL) < 0 Then
                        MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Return False
                    End If
                End If
            Next
        End With


        ' Reached only when no write or delete failed. Skipped rows do not affect the result, so a
        ' grid where every row carries a non-warning message still returns True.
        Return True
    End Function

    ''' <summary>
    ''' 仕入先マスタベース更新
    ''' </summary>
    Private Function DataUpdateSii() As Boolean
        ' Follows the same flow as the staff update with a different column layout. Column 0 is
        ' 連番, column 1 is the supplier code key, columns 2–10 are the nine text fields, and column
        ' 11 is the check message. Every stored field is text, so 連番 is the only value converted
        ' with CInt.
        Dim strSQL As String
        Dim CheckData As Collection = Nothing

        If Not CDbPost Is Nothing Then
            CDbPost = Nothing
        End If

        ' A new ClassDbCtrl is created on each call, the same as in the staff update.
        CDbPost = New ClassDbCtrl

        '更新処理
        With DataGridView1
            For ii = 0 To .RowCount - 1
                .CurrentCell = .Rows(ii).Cells(1)
                ' The check message is in column 11 here. Only rows whose message is empty or
                ' where getMidB of it from 0 with 4 equals "警告" are written.
                If .CurrentRow.Cells(11).Value = "" Or getMidB(.CurrentRow.Cells(11).Value, 0, 4) = "警告" Then

                    Dim CellData1 As Integer
                    Dim CellData2 As String
                    Dim CellData3 As String
                    Dim CellData4 As String
                    Dim CellData5 As String
                    Dim CellData6 As String
                    Dim CellData7 As String
                    Dim CellData8 As String
                    Dim CellData9 As String
                    Dim CellData10 As String
                    Dim CellData11 As String

                    ' Here CellData1 holds 連番 and CellData2 holds the key. The staff method used
                    ' CellData0 and CellData1 for these.
                    CellData1 = CInt(.CurrentRow.Cells(0).Value)
                    CellData2 = CStr(.CurrentRow.Cells(1).Value)
                    CellData3 = CStr(.CurrentRow.Cells(2).Value)
                    CellData4 = CStr(.CurrentRow.Cells(3).Value)
                    CellData5 = CStr(.CurrentRow.Cells(4).Value)
                    CellData6 = CStr(.CurrentRow.Cells(5).Value)
                    CellData7 = CStr(.CurrentRow.Cells(6).Value)
                    CellData8 = CStr(.CurrentRow.Cells(7).Value)
                    CellData9 = CStr(.CurrentRow.Cells(8).Value)
                    CellData10 = CStr(.CurrentRow.Cells(9).Value)
                    CellData11 = CStr(.CurrentRow.Cells(10).Value)

                    strSQL = "SELECT 仕入先コード" &
                             " FROM 仕入先マスタ" &
                             " WHERE 仕入先コード = '" & SqlText(CellData2) & "'"
                    If Not CheckData Is Nothing Then
                        CheckData = Nothing
                    End If
                    CheckData = CDbPost.SelectDbByCmdArray(strSQL)
                    ' The row count from the lookup chooses the branch: zero means insert,
                    ' anything else means update.
                    If CheckData.Count = 0 Then
                        ' All ten grid fields go in as quoted, escaped text, followed by the same
                        ' four timestamp columns the staff insert writes.
                        strSQL = "INSERT INTO 仕入先マスタ (" &
                        "仕入先コード, " &
                        "仕入先名, " &
                        "部署, " &
                        "担当者, " &
                        "郵便番号, " &
                        "住所1, " &
                        "住所2, " &
                        "TEL番号, " &
                        "FAX番号, " &
                        "備考, " &
                        "登録日付, " &
                        "更新日付, " &
                        "更新時刻, " &
                        "更新日時) " &
                           "VALUES( '" &
                        SqlText(CellData2) & "','" &
                        SqlText(CellData3) & "','" &
                        SqlText(CellData4) & "','" &
                        SqlText(CellData5) & "','" &
                        SqlText(CellData6) & "','" &
                        SqlText(CellData7) & "','" &
                        SqlText(CellData8) & "','" &
                        SqlText(CellData9) & "','" &
                        SqlText(CellData10) & "','" &
                        SqlText(CellData11) & "','" &
                        Format(Date.Now, "yyyy/MM/dd") & "','" &
                        Format(Date.Now, "yyyy/MM/dd") & "','" &
                        Format(Date.Now, "HH:mm:ss") & "','" &
                        Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' )"
                        ' A negative result stops the run with a message. Rows already processed
                        ' keep their master writes and temp deletes.
                        If CDbPost.QueryDbByCmdExecute(strSQL) < 0 Then
                            MsgBox("仕入先マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                            Return False
                        End If
                    Else    '　更新
                        ' Overwrites 仕入先名 through 備考 with the grid values, plus the three update
                        ' timestamps. 登録日付 and the key are not changed.
                        strSQL = "UPDATE 仕入先マスタ" &
                                " SET 仕入先名 = '" & SqlText(CellData3) &
                                    "',部署 = '" & SqlText(CellData4) &
                                    "',担当者 = '" & SqlText(CellData5) &
                                    "',郵便番号 = '" & SqlText(CellData6) &
                                    "',住所1 = '" & SqlText(CellData7) &
                                    "',住所2 = '" & SqlText(CellData8) &
                                    "',TEL番号 = '" & SqlText(CellData9) &
                                    "',FAX番号 = '" & SqlText(CellData10) &
                                    "',備考 = '" & SqlText(CellData11) &
                                    "',更新日付 = '" & Format(Date.Now, "yyyy/MM/dd") &
                                    "',更新時刻 = '" & Format(Date.Now, "HH:mm:ss") &
                                    "',更新日時 = '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") &
                                    "' WHERE 仕入先コード = '" & SqlText(CellData2) & "'"
                        If CDbPost.QueryDbByCmdExecute(strSQL) < 0 Then
                            MsgBox("仕入先マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                            Return False
                        End If
                    End If


                    '入力テーブルデータ削除
                    strSQL = "DELETE FROM Temp仕入先" & String.Format("{0:D3}", gTerminalNo) & " WHERE 連番 = " & CellData1.ToString
                    If CDbCtrl.QueryDbByCmdExecute(strSQL) < 0 Then
                        MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Return False
                    End If
                End If
            Next
        End With


        ' True once every row has been visited without a failed write or delete.
        Return True
    End Function

    ''' <summary>
    ''' 出荷先マスタベース更新
    ''' </summary>
    Private Function DataUpdateTok() As Boolean
        ' Matches the supplier update except that it targets 出荷先マスタ and Temp出荷先. It has the same
        ' eleven data columns and the check message in column 11.
        Dim strSQL As String
        Dim CheckData As Collection = Nothing

        If Not CDbPost Is Nothing Then
            CDbPost = Nothing
        End If

        CDbPost = New ClassDbCtrl

        '更新処理
        With DataGridView1
            For ii = 0 To .RowCount - 1
                .CurrentCell = .Rows(ii).Cells(1)
                ' Uses the same eligibility rule: an empty message, or getMidB of it from 0 with 4
                ' equal to "警告".
                If .CurrentRow.Cells(11).Value = "" Or getMidB(.CurrentRow.Cells(11).Value, 0, 4) = "警告" Then

                    Dim CellData1 As Integer
                    Dim CellData2 As String
                    Dim CellData3 As String
                    Dim CellData4 As String
                    Dim CellData5 As String
                    Dim CellData6 As String
                    Dim CellData7 As String
                    Dim CellData8 As String
                    Dim CellData9 As String
                    Dim CellData10 As String
                    Dim CellData11 As String

                    ' Column 0 is 連番 for the delete and column 1 is the 出荷先コード key. The remaining
                    ' columns map in order onto the name, department, contact, postal code, two
                    ' address lines, phone, fax and remarks.
                    CellData1 = CInt(.CurrentRow.Cells(0).Value)
                    CellData2 = CStr(.CurrentRow.Cells(1).Value)
                    CellData3 = CStr(.CurrentRow.Cells(2).Value)
                    CellData4 = CStr(.CurrentRow.Cells(3).Value)
                    CellData5 = CStr(.CurrentRow.Cells(4).Value)
                    CellData6 = CStr(.CurrentRow.Cells(5).Value)
                    CellData7 = CStr(.CurrentRow.Cells(6).Value)
                    CellData8 = CStr(.CurrentRow.Cells(7).Value)
                    CellData9 = CStr(.CurrentRow.Cells(8).Value)
                    CellData10 = CStr(.CurrentRow.Cells(9).Value)
                    CellData11 = CStr(.CurrentRow.Cells(10).Value)

                    strSQL = "SELECT 出荷先コード" &
                             " FROM 出荷先マスタ" &
                             " WHERE 出荷先コード = '" & SqlText(CellData2) & "'"
                    If Not CheckData Is Nothing Then
                        CheckData = Nothing
                    End If
                    CheckData = CDbPost.SelectDbByCmdArray(strSQL)
                    ' Zero matching rows sends the code to the insert branch. Otherwise the
                    ' existing record is updated.
                    If CheckData.Count = 0 Then
                        strSQL = "INSERT INTO 出荷先マスタ (" &
                        "出荷先コード, " &
                        "出荷先名, " &
                        "部署, " &
                        "担当者, " &
                        "郵便番号, " &
                        "住所1, " &
                        "住所2, " &
                        "TEL番号, " &
                        "FAX番号, " &
                        "備考, " &
                        "登録日付, " &
                        "更新日付, " &
                        "更新時刻, " &
                        "更新日時) " &
                           "VALUES( '" &
                        SqlText(CellData2) & "','" &
                        SqlText(CellData3) & "','" &
                        SqlText(CellData4) & "','" &
                        SqlText(CellData5) & "','" &
                        SqlText(CellData6) & "','" &
                        SqlText(CellData7) & "','" &
                        SqlText(CellData8) & "','" &
                        SqlText(CellData9) & "','" &
                        SqlText(CellData10) & "','" &
                        SqlText(CellData11) & "','" &
                        Format(Date.Now, "yyyy/MM/dd") & "','" &
                        Format(Date.Now, "yyyy/MM/dd") & "','" &
                        Format(Date.Now, "HH:mm:ss") & "','" &
                        Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' )"
                        If CDbPost.QueryDbByCmdExecute(strSQL) < 0 Then
                            MsgBox("出荷先マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                            Return False
                        End If
                    Else    '　更新
                        ' Replaces every non-key column except 登録日付, so blank cells clear the
                        ' stored values.
                        strSQL = "UPDATE 出荷先マスタ" &
                                " SET 出荷先名 = '" & SqlText(CellData3) &
                                    "',部署 = '" & SqlText(CellData4) &
                                    "',担当者 = '" & SqlText(CellData5) &
                                    "',郵便番号 = '" & SqlText(CellData6) &
                                    "',住所1 = '" & SqlText(CellData7) &
                                    "',住所2 = '" & SqlText(CellData8) &
                                    "',TEL番号 = '" & SqlText(CellData9) &
                                    "',FAX番号 = '" & SqlText(CellData10) &
                                    "',備考 = '" & SqlText(CellData11) &
                                    "',更新日付 = '" & Format(Date.Now, "yyyy/MM/dd") &
                                    "',更新時刻 = '" & Format(Date.Now, "HH:mm:ss") &
                                    "',更新日時 = '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") &
                                    "' WHERE 出荷先コード = '" & SqlText(CellData2) & "'"
                        If CDbPost.QueryDbByCmdExecute(strSQL) < 0 Then
                            MsgBox("出荷先マスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                            Return False
                        End If
                    End If


                    '入力テーブルデータ削除
                    strSQL = "DELETE FROM Temp出荷先" & String.Format("{0:D3}", gTerminalNo) & " WHERE 連番 = " & CellData1.ToString
                    If CDbCtrl.QueryDbByCmdExecute(strSQL) < 0 Then
                        MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Return False
                    End If
                End If
            Next
        End With

        ' Returns True after all rows have been processed without a failed write or delete.
        Return True
    End Function

    ''' <summary>
    ''' カテゴリマスタベース更新
    ''' </summary>
    Private Function DataUpdateCat() As Boolean
        ' The grid has three columns here: 連番 in column 0, the category name in column 1 and the
        ' check message in column 2. The name is the whole record, so there is no update branch.
        ' An existing category is left untouched, and in both cases the temp row is still deleted.
        Dim strSQL As String
        Dim CheckData As Collection = Nothing

        If Not CDbPost Is Nothing Then
            CDbPost = Nothing
        End If

        CDbPost = New ClassDbCtrl

        '更新処理
        With DataGridView1
            For ii = 0 To .RowCount - 1
                .CurrentCell = .Rows(ii).Cells(1)
                ' The check message is in column 2, and the same empty-or-"警告" rule decides
                ' whether the row is processed.
                If .CurrentRow.Cells(2).Value = "" Or getMidB(.CurrentRow.Cells(2).Value, 0, 4) = "警告" Then

                    Dim CellData1 As Integer
                    Dim CellData2 As String

                    CellData1 = CInt(.CurrentRow.Cells(0).Value)
                    CellData2 = CStr(.CurrentRow.Cells(1).Value)

                    strSQL = "SELECT カテゴリ" &
                             " FROM カテゴリマスタ" &
                             " WHERE カテゴリ = '" & SqlText(CellData2) & "'"
                    If Not CheckData Is Nothing Then
                        CheckData = Nothing
                    End If
                    CheckData = CDbPost.SelectDbByCmdArray(strSQL)
                    ' Only a new category is inserted. A duplicate goes straight to the delete, so
                    ' entering an existing category just clears it from the input table.
                    If CheckData.Count = 0 Then

                        ' Writes the escaped category name and the same four timestamp columns as
                        ' the other inserts.
                        strSQL = "INSERT INTO カテゴリマスタ (" &
                        "カテゴリ, " &
                        "登録日付, " &
                        "更新日付, " &
                        "更新時刻, " &
                        "更新日時) " &
                           "VALUES( '" &
                        SqlText(CellData2) & "','" &
                        Format(Date.Now, "yyyy/MM/dd") & "','" &
                        Format(Date.Now, "yyyy/MM/dd") & "','" &
                        Format(Date.Now, "HH:mm:ss") & "','" &
                        Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' )"
                        If CDbPost.QueryDbByCmdExecute(strSQL) < 0 Then
                            MsgBox("カテゴリマスタ書込でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                            Return False
                        End If
                    End If


                    '入力テーブルデータ削除
                    strSQL = "DELETE FROM Tempカテゴリ" & String.Format("{0:D3}", gTerminalNo) & " WHERE 連番 = " & CellData1.ToString
                    If CDbCtrl.QueryDbByCmdExecute(strSQL) < 0 Then
                        MsgBox("入力用テーブル削除でエラーが発生しました。", MsgBoxStyle.Critical, "異常")
                        Return False
                    End If
                End If
            Next
        End With

        ' Returns True after the last row. A failed insert or delete has already returned False.
        Return True
    End Function

End Class
