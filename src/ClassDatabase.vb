' Wraps SQLite access behind a shared pool of open connections and a parallel array of per-slot
' transactions. Connect stores the database name and fills the pool through ConnectAll, and
' ConnectDB opens each connection from that name. Each instance then takes one slot in its
' constructor, or a private connection when the index is -1, and builds a command and adapter
' bound to that connection. SelectRecord, ExecuteNonQuery, ExecuteNonQueryInsUpdDel and
' Transaction run on that command and report failure through the shared errno and exceptionmsg
' instead of throwing. Release closes what the instance owns, and DisConnectAll closes the whole
' pool.
Imports System.Data.SqlClient
Imports System.Data.SQLite

Public Class ClassDatabase
    '----- �T�v -----
    'SQlite �̐ڑ��� Close ���Ȃ����߁A�v���[���Ă����B
    'SQLite�i���������f�[�^�x�[�X�ł͕s�v�Ȃ̂ŁA�����͗������悤�Ɏc���Ă���j
    'WINCE �̏ꍇ�A�S�Ă� oledb �̐ڑ������v�[�����Ă���B


#Region "DB�A�N�Z�X�N���X"

    ''' <summary>
    ''' Each member's value is used as errno and also indexes CDBERR_MESSAGE, so a member and its
    ''' message share a position; END_ERRDEFINE is one past the last error code and indexes the
    ''' final array entry.
    ''' </summary>
    Enum CDBERR_ENUM As Integer
        END_NORMAL = 0

        EX_DB_OPERATION = 1             'DB����ŗ�O����
        NO_DB_SERVERNAME = 2            '�f�[�^�x�[�X�T�[�o�[������
        NO_DB_NAME = 3                  '�f�[�^�x�[�X��������
        EX_TRANSACTION = 4              '�w��̃g�����U�N�V�������������s�ŗ�O����

        EXIST_TRANSACTION = 5           '���Ƀg�����U�N�V�����J�n�ς�
        NOEXIST_TRANSACTION = 6         '�g�����U�N�V�����J�n�쐬���Ă��Ȃ�
        CONNECT_CLOSE = 7               '�ڑ��̐ؒf�ŗ�O����
        EX_CONNECT = 8                  '�ڑ��̍쐬�ŗ�O����
        EX_DATAOPR_QUERY = 9            '�f�[�^����̃N�G���ŗ�O����
        EX_NOTDATAOPR_QUERY = 10        '�f�[�^����ȊO�̃N�G���ŗ�O����
        EX_SELECT_QUERY = 11            '�f�[�^�I���N�G���ŗ�O����
        EX_CHK_CONNECT = 12             '�������m�F�ŗ�O

        END_ERRDEFINE = 13
    End Enum

    ''' <summary>
    ''' Ordered to match CDBERR_ENUM: the message for a code is CDBERR_MESSAGE(errno), so adding a
    ''' code means inserting its text at the same position before the last entry.
    ''' </summary>
    Public Shared CDBERR_MESSAGE As String() = _
        {"����ɏI�����܂����B", _
        "�f�[�^�x�[�X����ŗ�O���������܂����B", _
        "�f�[�^�x�[�X�T�[�o�[�����w�肳��Ă��܂���B", _
        "�f�[�^�x�[�X���̂��w�肳��Ă��܂���B", _
        "�g�����U�N�V��������ŗ�O���������܂����B", _
        "�g�����U�N�V�����͊��ɊJ�n����Ă��܂��B", _
        "���s���̃g�����U�N�V����������܂���B", _
        "DB�ڑ��̐ؒf�����ŗ�O���������܂����B", _
        "DB�̐ڑ������ŗ�O���������܂����B", _
        "�f�[�^����N�G���ŗ�O���������܂����B", _
        "�f�[�^����ȊO�̃N�G���ŗ�O���������܂����B", _
        "�f�[�^��SELECT����ŗ�O���������܂����B", _
        "DB�̐ڑ��m�F�ŗ�O���������܂����B", _
        ""}

    '�N���X�Ŏg�p����Ă���ϐ�
    ' �G���[NO
    Public Shared errno As Integer
    '"�O������
    Public Shared exceptionmsg As String
    '���݂̏�Ԓl 
    Public ConnectMode As Integer = 0
    ''' <summary>
    ''' -1 means the instance owns a private connection outside the pool; any other value is the
    ''' slot it uses in _connectionPool and _SqlTransPool. Together with ConnectMode it decides what
    ''' Release closes.
    ''' </summary>
    Public ConnectionIndex As Integer
    '�g�����U�N�V������� 
    Public _connection As SQLiteConnection = Nothing
    ''' <summary>
    ''' Instance copy of the transaction. For pooled instances it is taken from _SqlTransPool once
    ''' in the constructor, and Transaction writes its changes back to the slot.
    ''' </summary>
    Public _SqlTrans As SQLiteTransaction = Nothing

    '�ڑ��v�[���̌� 
    Public Shared _ConnectionPoolCount As Integer = 1
    '�g�����U�N�V�������x��
    Private Shared IsolationLevel As IsolationLevel = System.Data.IsolationLevel.ReadCommitted
    '�ڑ��v�[��
    Public Shared _connectionPool As SQLiteConnection() = Nothing
    ''' <summary>
    ''' Kept the same length as _connectionPool: every ReDim of one is paired with the other, and
    ''' DisConnectAll drops both together.
    ''' </summary>
    Public Shared _SqlTransPool As SQLiteTransaction() = Nothing

    'DB�ڑ��� PC�Ƌ@��Ő؂�ւ��邽�߂̕ϐ�
    Private _DataSetDBAccess As DataSet
    ''' <summary>
    ''' Created once per instance and reused by every query method, so each call overwrites its
    ''' text, parameters and transaction.
    ''' </summary>
    Private _CommandDBAccess As SQLiteCommand
    ''' <summary>
    ''' Its SelectCommand is the shared command above, so it always runs whatever text SelectRecord
    ''' last set.
    ''' </summary>
    Public _AdpDBAccess As SQLiteDataAdapter

    '�g�����U�N�V������Ԃ̕�����
    Public Shared strBEGINTRANS As String = "BeginTrans"
    ''' <summary>
    ''' Transaction compares its argument against these exact strings; any other text matches no
    ''' case.
    ''' </summary>
    Public Shared strROLLBACKTRANS As String = "RollBackTrans"
    Public Shared strCOMMITTRANS As String = "CommitTrans"

    '=================================================================
    '�N���X�Ŏg�p����Ă�����
    '=================================================================
    '3/1 �ȈՉ��p�ɒǉ�
    '!!!! 
    '�Ǘ��҂������킸�ڑ�����̂ŁA�R�l�N�V�����v�[���͂Ȃ�
    '�g�����U�N�V�����̃Z�b�g�͏o��悤�ɂ���
    Public Function Transaction(cmd As String) As Integer

        ' Stays -1 unless a branch succeeds; why it failed is left in errno, which is END_NORMAL
        ' when cmd matches none of the three strings.
        Transaction = -1

        Try
            errno = CDBERR_ENUM.END_NORMAL

            Select Case cmd
                Case strBEGINTRANS      '�g�����U�N�V�����J�n
                    If _SqlTrans Is Nothing Then
                        ' Throws if the constructor could not connect and _connection is Nothing;
                        ' the Catch then reports EX_TRANSACTION.
                        _SqlTrans = _connection.BeginTransaction(IsolationLevel)

                        '�ڑ��v�[������ђ����Ă���\�������邽�߁A�C���f�b�N�X���肶��Ȃ��Ƃ��̂݃Z�b�g����
                        If ConnectionIndex <> -1 Then
                            ' Publishing to the slot lets an instance built later on the same
                            ' index adopt this transaction in its constructor. A private
                            ' connection (-1) has no slot.
                            _SqlTransPool(ConnectionIndex) = _SqlTrans
                        End If

                        Transaction = 0
                    Else
                        '��ɊJ�n�ς�
                        errno = CDBERR_ENUM.EXIST_TRANSACTION
                    End If
                Case strROLLBACKTRANS   '�g�����U�N�V�������[���o�b�N
                    If _SqlTrans Is Nothing Then
                        '�J�n���Ă��Ȃ�
                        errno = CDBERR_ENUM.NOEXIST_TRANSACTION
                    Else
                        _SqlTrans.Rollback()
                        ' Clearing the field is what allows the next BeginTrans; without it the
                        ' instance would report EXIST_TRANSACTION forever.
                        _SqlTrans = Nothing

                        '�ڑ��v�[������ђ����Ă���\�������邽�߁A�C���f�b�N�X���肶��Ȃ��Ƃ��̂݃Z�b�g����
                        If ConnectionIndex <> -1 Then
                            _SqlTransPool(ConnectionIndex) = Nothing
                        End If

                        Transaction = 0
                    End If
                Case strCOMMITTRANS   '�g�����U�N�V�������[���o�b�N
                    If _SqlTrans Is Nothing Then
                        '�J�n���Ă��Ȃ�
                        errno = CDBERR_ENUM.NOEXIST_TRANSACTION
                    Else
                        _SqlTrans.Commit()
                        ' Same bookkeeping as rollback: clear the field, then the pool slot, so
                        ' neither this instance nor a later one sees the finished transaction.
                        _SqlTrans = Nothing

                        '�ڑ��v�[������ђ����Ă���\�������邽�߁A�C���f�b�N�X���肶��Ȃ��Ƃ��̂݃Z�b�g����
                        If ConnectionIndex <> -1 Then
                            _SqlTransPool(ConnectionIndex) = Nothing
                        End If

                        Transaction = 0
                    End If
            End Select

        Catch ex As Exception
            errno = CDBERR_ENUM.EX_TRANSACTION
            exceptionmsg = ex.Message
        End Try

        Return Transaction

    End Function

    '=================================================================
    '�N���X�Ŏg�p����Ă�����
    '=================================================================
    '�ڑ��`�F�b�N
    Public Shared Function isConnect() As Boolean
        errno = CDBERR_ENUM.END_NORMAL
        ' False when the pool was never built or was torn down by DisConnectAll.
        If _connectionPool Is Nothing Then
            Return False
        Else
            '�N���X�l�����킩��Ȃ����߁A�S�Ẵv�[���̏�Ԃ��`�F�b�N
            Try
                ' Every slot must be present and Open. Example: with three slots and slot 1
                ' closed, all three are closed, the arrays are dropped and False is returned, so
                ' the caller must run Connect again.
                For index As Integer = 0 To _ConnectionPoolCount - 1
                    If _connectionPool(index) Is Nothing OrElse _connectionPool(index).State <> ConnectionState.Open Then
                        DisConnectAll()
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                errno = CDBERR_ENUM.EX_CHK_CONNECT
                exceptionmsg = ex.Message
                Return False
            End Try
        End If
    End Function

    '�f�[�^����̃N�G��---------------------------------------------------------------------------
    Public Function SelectRecord(command As String, ParamArray values() As Object) As DataTable

        ' Returns the first result table, or Nothing on failure with EX_SELECT_QUERY in errno.
        SelectRecord = Nothing

        Try
            errno = CDBERR_ENUM.END_NORMAL

            ' Each call fills a new DataSet, so a table returned earlier is left untouched and
            ' carries no columns from a previous query.
            _DataSetDBAccess = New DataSet

            '�p�����[�^�[�Ƀf�[�^���Z�b�g
            _CommandDBAccess.Transaction = _SqlTrans
            _CommandDBAccess.CommandText = command
            SetValues(values)
            _CommandDBAccess.CommandType = CommandType.Text
            _AdpDBAccess.SelectCommand = _CommandDBAccess

            'DataAdapter �ŃX�g�A�h�v���V�W�����s
            _AdpDBAccess.Fill(_DataSetDBAccess)

            ' Only the first result set is returned. A statement that yields no rows still gives a
            ' table with its columns, and a statement with no result set leaves the DataSet empty,
            ' so this throws and the method returns Nothing.
            SelectRecord = _DataSetDBAccess.Tables(0)

        Catch ex As Exception
            SelectRecord = Nothing
            errno = CDBERR_ENUM.EX_SELECT_QUERY
            exceptionmsg = ex.Message

        End Try

        Return SelectRecord
    End Function
    '�f�[�^����ȊO�̃N�G��
    ' Binds the values in order to the ? placeholders of the command text (none: no parameters).
    Private Sub SetValues(values() As Object)
        ' Clearing is needed because the command is reused; without it a call would also bind the
        ' previous call's values. Example: values ("a", 3) bind "a" to the first ? and 3 to the
        ' second, and an empty ParamArray binds nothing.
        _CommandDBAccess.Parameters.Clear()
        For Each v As Object In values
            _CommandDBAccess.Parameters.Add(New SQLiteParameter With {.Value = v})
        Next
    End Sub
    ''' <summary>
    ''' Returns the affected row count from ExecuteNonQuery, or -1 on failure with EX_DATAOPR_QUERY.
    ''' </summary>
    Public Function ExecuteNonQueryInsUpdDel(command As String, ParamArray values() As Object) As Integer

        ExecuteNonQueryInsUpdDel = -1

        Try
            errno = CDBERR_ENUM.END_NORMAL
            ' Unlike SelectRecord and ExecuteNonQuery, this detaches the command from _SqlTrans
            ' before running.
            _CommandDBAccess.Transaction = Nothing
            _CommandDBAccess.CommandText = command
            SetValues(values)
            ExecuteNonQueryInsUpdDel = _CommandDBAccess.ExecuteNonQuery()
        Catch ex As Exception
            errno = CDBERR_ENUM.EX_DATAOPR_QUERY
            exceptionmsg = ex.Message
        End Try

        Return ExecuteNonQueryInsUpdDel

    End Function
    '�f�[�^����i���s�j	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function ExecuteNonQuery(command As String) As Integer

        ' Returns 0 on success whatever the row count, and -1 on failure with EX_NOTDATAOPR_QUERY.
        ' The parameter collection is not reset here.
        ExecuteNonQuery = -1

        Try
            errno = CDBERR_ENUM.END_NORMAL

            _CommandDBAccess.Transaction = _SqlTrans
            _CommandDBAccess.CommandText = command

            ExecuteNonQuery = _CommandDBAccess.ExecuteNonQuery()

            ' Overwrites the row count just returned, so callers cannot tell how many rows
            ' changed.
            ExecuteNonQuery = CDBERR_ENUM.END_NORMAL

        Catch ex As Exception
            errno = CDBERR_ENUM.EX_NOTDATAOPR_QUERY
            exceptionmsg = ex.Message
        End Try

        Return ExecuteNonQuery

    End Function

    '***************************************************************************
    ' �@�\     �F DB�ڑ��w��Connect
    '            �w��Index�Őڑ��Ɏ��s�����ꍇ�S�Ă̐ڑ��𔲂���
    '            DB������DB�������w��ȊO�̂��̂ɕς�����ꍇ�Ȃǂ͐ؒf
    ' �������@ :  [IN]DB�C���f�b�N�X   
    ' ****************************************************************************
    Public Shared Function Connect(index As Integer, _
                                strServerName As String, strDBName As String) As Integer


        ' Only strDataBaseName reaches the connection string; the server name is stored and
        ' compared but not used to connect.
        errno = CDBERR_ENUM.END_NORMAL

        ' DB�g�p���~�A�v���̏������Ɉ�x�̂݌Ă΂�Ă��܂����A
        ' �����܂���Connect���Ăяo���ꂽ��ڑ�����
        If _connectionPool IsNot Nothing AndAlso _
                (strDBServerName <> strServerName Or strDataBaseName <> strDBName) Then
            '�T�[�o�[�����ς�����ꍇ�S�Ċm����������
            DisConnectAll()
        End If

        strDBServerName = strServerName
        strDataBaseName = strDBName

        ' Passes index as a pool size, not a slot: see ConnectAll.
        Connect = ConnectAll(index)
    End Function
    '*****************************************************************************************
    '�@�\�F�S�Ă̐ڑ�����������
    '�Ԃ�l: 0:����  -1:�ُ�
    '*****************************************************************************************
    Public Shared Function ConnectAll(index As Integer) As Integer

        ' Returns 0 when every slot holds a connection, or -1 after the first failed open, in
        ' which case the whole pool is closed.
        errno = CDBERR_ENUM.END_NORMAL
        ConnectAll = CDBERR_ENUM.END_NORMAL

        '�ڑ��v�[����null�Ȃ�z��𐶐�
        Dim loopmax As Integer
        If _connectionPool Is Nothing Then
            ' index is a slot count here. Example: with no pool, a count of 1 and index 5, loopmax
            ' is 4, the count becomes 5 and slots 0 to 4 are created. With index 0 or 1, one slot
            ' is created.
            If index > _ConnectionPoolCount Then
                loopmax = index - 1
                _ConnectionPoolCount = index
            Else
                loopmax = _ConnectionPoolCount - 1
            End If
            ReDim _connectionPool(loopmax)
            ReDim _SqlTransPool(loopmax)
        Else

            '�z�񒷒����Ȃ��ꍇ�͔z��g��
            If index > _connectionPool.GetLength(0) Then
                loopmax = index - 1
                _ConnectionPoolCount = index
                ReDim Preserve _connectionPool(index - 1)
                ReDim Preserve _SqlTransPool(index - 1)
            End If
        End If

        '�ڑ��v�[���Ɍq��
        For loop_index As Integer = 0 To _connectionPool.GetLength(0) - 1
            ' Slots that already hold a connection are kept as they are, even if closed; isConnect
            ' is what detects those.
            If _connectionPool(loop_index) Is Nothing Then
                '�q�����Ă��Ȃ��ꍇ�̂ݐڑ����s���i�q���ς͖������j
                _connectionPool(loop_index) = ConnectDB()
                If _connectionPool(loop_index) Is Nothing Then
                    '�ڑ��Ɏ��s�����ꍇ�͂��ׂăv�[���������ڑ����������ď����I��
                    DisConnectAll()
                    ConnectAll = -1
                    Exit For
                End If
            End If
        Next

        Return ConnectAll

    End Function

    Public Shared Function ConnectDB() As SQLiteConnection

        ' Returns a new open connection that the caller owns, or Nothing with errno set.
        ConnectDB = Nothing
        errno = CDBERR_ENUM.END_NORMAL

        Dim strSQLConnectString As String

        If strDataBaseName = "" Then
            errno = CDBERR_ENUM.NO_DB_NAME
            Return ConnectDB
        End If

        ' Example: a name of app.db gives "Data Source=app.db;Version=3;".
        strSQLConnectString = "Data Source=" & strDataBaseName & ";" & _
                    "Version=3;"

        Try
            ConnectDB = New SQLiteConnection
            ConnectDB.ConnectionString = strSQLConnectString
            ConnectDB.Open()
        Catch ex As Exception
            errno = CDBERR_ENUM.EX_CONNECT
            exceptionmsg = ex.Message
            ConnectDB = Nothing
        End Try

        Return ConnectDB

    End Function

    '*****************************************************************************************
    '�@�\�F�S�Ă̐ڑ��Ƃ̊m��������
    '      ���~�A�v�����ɌĂԂ��ƁB
    '*****************************************************************************************
    Public Shared Sub DisConnectAll()

        ' _ConnectionPoolCount is kept, so the next ConnectAll or constructor rebuilds the pool at
        ' least that large.
        errno = CDBERR_ENUM.END_NORMAL
        If Not _connectionPool Is Nothing Then
            For index As Integer = 0 To _connectionPool.GetLength(0) - 1
                DisConnect(index)
            Next
            _connectionPool = Nothing
            _SqlTransPool = Nothing
        End If

    End Sub
    '*****************************************************************************************
    '�@�\�F�w��ڑ��Ƃ̊m��������
    '      ������g�����U�N�V�����ɂ��Ȃ�ša�ڑ��v�[��������o���B
    '�������@:  [IN]index:�C���f�b�N�X�@��(���̃N���X�Ŏg�p�\�̸ݸޯ)
    '          ���@base_connection:�e�N���X�Ŏg�p�\�̐ڑ�
    '          �� base_tran:�e�N���X�Ŏg�p�\�̃g�����U�N�V����
    '*****************************************************************************************
    Public Shared Sub DisConnect(ByRef con As SQLiteConnection, ByRef tran As SQLiteTransaction)


        ' Rolls back any open transaction before closing, so work that was not committed is
        ' discarded. Both arguments are ByRef, so the caller's variables (including pool array
        ' elements) end up Nothing.
        errno = CDBERR_ENUM.END_NORMAL

        If Not con Is Nothing Then

            Try
                If Not tran Is Nothing Then
                    Try
                        ' A failed rollback, for example on a transaction already finished, is
                        ' ignored so the close still happens.
                        tran.Rollback()
                    Catch
                    End Try

                    tran.Dispose()
                    tran = Nothing
                End If

            Catch ex As Exception
                errno = CDBERR_ENUM.CONNECT_CLOSE
                exceptionmsg = ex.Message
            Finally
                Try
                    ' Runs in Finally, so the connection is closed and released even when
                    ' disposing the transaction threw; errors from the close itself are swallowed.
                    con.Close()
                    con.Dispose()
                Catch
                Finally
                    con = Nothing
                End Try
            End Try

        End If

    End Sub

    '*****************************************************************************************
    '�@�\�F�w��ڑ��Ƃ̊m��������
    '      ���@�g�����U�N�V�������N�����Ă�����[���o�b�N
    '�������@:  [IN]index:�C���f�b�N�X�@��
    '*****************************************************************************************
    Public Shared Sub DisConnect(index As Integer)

        errno = CDBERR_ENUM.END_NORMAL

        If _connectionPool IsNot Nothing Then

            ' An index past the end of the pool is ignored rather than raising.
            If _connectionPool.Length > index Then
                'Index�͔͈͓�

                If Not _connectionPool(index) Is Nothing Then
                    DisConnect(_connectionPool(index), _SqlTransPool(index))
                End If

                ' Also clears a slot that held a transaction without a connection.
                _connectionPool(index) = Nothing
                _SqlTransPool(index) = Nothing
            End If

        End If
    End Sub

    '*****************************************************************************************
    '�@�\�FClassDatabase�R���X�g���N�^
    '      i_connectionMode�ɍ��킹�āADB���������s��
    '�Փˈُ�: OracleException  SQL������DB�ڑ��ŗ�O�����B
    '*****************************************************************************************
    Public Sub New()
        '�����l�͐ڑ�������e�����������[�h���t
        Constractor(0, 0)
    End Sub

    ''' <summary>
    ''' ConMode 1 makes Release close the pooled slot; any other value leaves it open for other
    ''' instances. The parameterless constructor uses slot 0 with mode 0.
    ''' </summary>
    Public Sub New(ByVal index As Integer, ByVal ConMode As Integer)
        Constractor(index, ConMode)
    End Sub

    ''' <summary>
    ''' Unlike ConnectAll, this opens only the requested slot. Example: with no pool, a count of 1
    ''' and index 2, the count becomes 3, slots 0 to 2 are created and only slot 2 is opened.
    ''' </summary>
    Public Sub Constractor(ByVal index As Integer, ByVal ConMode As Integer)
        'Open/Close���[�h�ɂ�����̂в޼ު�Ď��
        ConnectionIndex = index
        ConnectMode = ConMode
        _connection = Nothing
        _SqlTrans = Nothing
        Try
            errno = CDBERR_ENUM.END_NORMAL

            If index = -1 Then
                '�P��̃R�l�N�V�����L�[�v���[�h
                _SqlTrans = Nothing
                _connection = ConnectDB()
            Else
                ' �ڑ��v�[�����΂ɂł��邩Null�Ȃ�ÖٓI�ɍ��
                If _connectionPool Is Nothing Then
                    '�ڑ��v�[�����Ȃ��ꍇ�A�z��쐬
                    If index >= _ConnectionPoolCount Then
                        _ConnectionPoolCount = index + 1
                    End If
                    ReDim _connectionPool(_ConnectionPoolCount - 1)
                    ReDim _SqlTransPool(_ConnectionPoolCount - 1)
                Else
                    ' �󂪂���ꍇ�A�v�[���{��
                    If index >= _ConnectionPoolCount Then
                        _ConnectionPoolCount = index + 1
                        ReDim Preserve _connectionPool(_ConnectionPoolCount - 1)
                        ReDim Preserve _SqlTransPool(_ConnectionPoolCount - 1)
                    End If
                End If

                If _connectionPool(index) Is Nothing Then
                    '�ڑ��v�[�����Ȃ��ꍇ�A�ڑ�����
                    _connectionPool(index) = ConnectDB()
                    If _connectionPool(index) Is Nothing Then
                        ' Leaves the command and adapter Nothing, so later query calls fail inside
                        ' their own Try and set their own error codes; errno still holds
                        ' ConnectDB's code.
                        Exit Sub
                    End If
                End If
                'Open/Close���[�h�ɂ�����̂в޼ު�Ď��
                _connection = _connectionPool(index)
                ' Adopts a transaction another instance began on this slot. This is a one-time
                ' copy: later Begin, Commit or Rollback calls through other instances update the
                ' slot, not this field.
                _SqlTrans = _SqlTransPool(index)
            End If

            _CommandDBAccess = New SQLiteCommand
            _CommandDBAccess.Connection = _connection

            _DataSetDBAccess = New DataSet
            _AdpDBAccess = New SQLiteDataAdapter

        Catch ex As Exception
            errno = CDBERR_ENUM.EX_DB_OPERATION
            exceptionmsg = ex.Message
            ' Releases whatever was built before the failure, including a connection already
            ' opened for this instance.
            Release()
        End Try
    End Sub
    '*****************************************************************************************
    '�@�\�FClassDatabase�f�X�g���N�^
    '      Dispose�̎������Ď�
    '�Փˈُ�: �Ȃ�
    '*****************************************************************************************
    Public Sub Release()

        ' �P��̐ڑ�
        If -1 = ConnectionIndex Then
            DisConnect(_connection, _SqlTrans)
        Else
            If ConnectMode = 1 Then
                DisConnect(ConnectionIndex)
            End If
        End If

        _SqlTrans = Nothing
        _connection = Nothing

        If (Not _CommandDBAccess Is Nothing) Then
            _CommandDBAccess.Dispose()
            _CommandDBAccess = Nothing
        End If

        If (Not _DataSetDBAccess Is Nothing) Then
            _DataSetDBAccess.Dispose()
            _DataSetDBAccess = Nothing
        End If

        If (Not _AdpDBAccess Is Nothing) Then
            _AdpDBAccess.Dispose()
            _AdpDBAccess = Nothing
        End If

    End Sub

#End Region


End Class
