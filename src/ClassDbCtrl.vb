' Runs parameterized SQL through a ClassDatabase instance and returns results either as a
' DataTable or as a Collection of per-row Collections keyed by column name. When a call fails, the
' error text is built from the shared ClassDatabase members errno and exceptionmsg and stored in
' LastErrorMessage. Create the object, run queries, then call Release; any call after Release
' dereferences Nothing.
Option Strict On
Option Explicit On

Public Class ClassDbCtrl

    Public CDbAccess As ClassDatabase               'データベースアクセスオブジェクト
    ''' <summary>
    ''' Only written on failure and never reset on success, so it holds the most recent failure
    ''' rather than the status of the latest call.
    ''' </summary>
    Public LastErrorMessage As String = ""          'DBアクセス用プロパティー

    Public Sub New()
        CDbAccess = New ClassDatabase
    End Sub
    Public Sub New(ByVal index As Integer, ByVal mode As Integer)
        CDbAccess = New ClassDatabase(index, mode)
    End Sub
    Public Sub Release()
        CDbAccess.Release()
        CDbAccess = Nothing
    End Sub
    ''' <summary>
    ''' Nothing means failure and an empty Collection means no rows. For columns ID and NAME with
    ''' row (1, NULL), the unit collection gives Item("ID")=1 and Item("NAME")="".
    ''' </summary>
    Function SelectDbByCmdArray(ByVal cmdtext As String, ByVal ParamArray values() As Object) As Collection
        Dim collectionHead As Collection = Nothing 'DB検索結果格納用ヘッダコレクション
        Dim collectionUnit As Collection            'DB検索結果格納用単位コレクション
        Dim datatable As DataTable = Nothing        'DBクエリー結果データテーブル

        datatable = CDbAccess.SelectRecord(cmdtext, values)
        If (datatable Is Nothing) Then
            LastErrorMessage = ClassDatabase.CDBERR_MESSAGE(ClassDatabase.errno) + vbCrLf + ClassDatabase.exceptionmsg
            Return Nothing
        End If

        collectionHead = New Collection
        If (datatable.Rows.Count <> 0) Then

            '抽出結果をコレクションに移し変えDB検索リターンコレクションに追加(ヘッダーコレクション直下に単位コレクションを位置づける)
            For row As Integer = 0 To datatable.Rows.Count - 1 Step 1
                '単位コレクションの生成
                collectionUnit = New Collection
                '単位データ(行)を単位コレクションに追加(単位コレクション内は要素が連番である必要あり)
                '単位コレクションをヘッダーコレクションに追加
                For Each cbuf As DataColumn In datatable.Columns
                    ' DBNull becomes an empty string, so callers reading a value by its column key
                    ' never receive DBNull.
                    If (IsDBNull(datatable.Rows(row).Item(cbuf.ColumnName))) Then
                        collectionUnit.Add("", cbuf.ColumnName)
                    Else
                        collectionUnit.Add(datatable.Rows(row).Item(cbuf.ColumnName), cbuf.ColumnName)
                    End If
                Next
                collectionHead.Add(collectionUnit)
            Next
        End If
        ' The values have already been copied into the collections, so the table can be disposed
        ' before returning.
        datatable.Dispose()
        datatable = Nothing
        '【注意】このメソッドの呼び元で『If collectionhead.Count()=0 Then』に相当する処理が必要。0ならレコードなし。
        SelectDbByCmdArray = collectionHead
    End Function
    '◇抽出結果がデータテーブル型で返る
    Function SelectDbByCmdTable(ByVal cmdtext As String, ByVal ParamArray values() As Object) As DataTable
        ' The table is returned as is, so it stays Nothing on failure.
        SelectDbByCmdTable = CDbAccess.SelectRecord(cmdtext, values)
        If (SelectDbByCmdTable Is Nothing) Then
            LastErrorMessage = ClassDatabase.CDBERR_MESSAGE(ClassDatabase.errno) + vbCrLf + ClassDatabase.exceptionmsg
        End If
    End Function
    '◇抽出結果が戻り値で返る
    '＜注意＞
    ' ・SQLiteクエリーの成功は適用行数であって、必ずしも指定された行数とは一致しない。
    '   データの内容によってはゼロも返る。またAs文を使用したときは-1が返ったりもする。
    ' ・よってSQL制御実行結果(SELECT以外)が失敗した行数が返る。
    Function QueryDbByCmdExecute(ByVal cmdtext As String, ByVal ParamArray values() As Object) As Integer
        QueryDbByCmdExecute = CDbAccess.ExecuteNonQueryInsUpdDel(cmdtext, values)
        ' Only a negative count counts as failure, and the count is returned unchanged either way.
        If (QueryDbByCmdExecute < 0) Then
            LastErrorMessage = ClassDatabase.CDBERR_MESSAGE(ClassDatabase.errno) + vbCrLf + ClassDatabase.exceptionmsg
        End If
    End Function

End Class
