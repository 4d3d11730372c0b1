Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Diagnostics

''' <summary>
''' The fields are laid out in order and marshalled through an unmanaged buffer in FindDataProc.
''' Field order, sizes and the 260-character (MAX_PATH) name must not change.
''' </summary>
<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
Public Class FIND_DATA

    Public dwFileAttributes As Integer
    Public ftCreationTime_dwLowDateTime As Integer
    Public ftCreationTime_dwHighDateTime As Integer
    Public ftLastAccessTime_dwLowDateTime As Integer
    Public ftLastAccessTime_dwHighDateTime As Integer
    Public ftLastWriteTime_dwLowDateTime As Integer
    Public ftLastWriteTime_dwHighDateTime As Integer
    Public nFileSizeHigh As Integer
    Public nFileSizeLow As Integer
    Public dwOID As Integer
    ''' <summary>
    ''' With CharSet.Unicode this is a fixed block of 260 UTF-16 characters, or 520 bytes.
    ''' </summary>
    <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=260)> Public sFileName As String

    Public Const ONE_SECOND = 1000
    'WINCE ����\���̒萔�̒�`
    'Win32 �֐�(User/GDI/WININET/KERNEL/etc) �̖߂�l
    Public Enum HANDLE
        INVALID_HANDLE_VALUE = -1
    End Enum

    Public Const E_FAIL = &H80004005

    Public Structure MyType
        Public value As Integer
    End Structure

    Public Structure SECURITY_ATTRIBUTES
        Public nLength As Integer
        Public lpSecurityDescriptor As Integer
        Public bInheritHandle As Boolean
    End Structure
    Public Structure RAPIINIT             ' Error Reporting information
        Public cbsize As Integer                ' Size of RAPI INIT structure
        Public heRapiInit As Integer            ' Event for RAPI being initialized
        Public hrRapiInit As Integer            ' HRESULT of RAPI init process
    End Structure

    Public Const FILE_ATTRIBUTE_NORMAL = &H80
    Public Const INVALID_HANDLE_VALUE = -1

    'File Access Rights
    Public Const GENERIC_READ = &H80000000
    Public Const GENERIC_WRITE = &H40000000

    'File Creation Disposition ' CreateFileAni ° dwCreationDistribution 
    Public Const CREATE_NEW = 1
    Public Const CREATE_ALWAYS = 2
    Public Const OPEN_EXISTING = 3

    ' Win32 Error Codes that apply to CE
    ' CE_OOM_EVENT e ID218 ( GWE ‚Å OOM  =ERROR FILE ALREADY EXISTS) 
    Public Const ERROR_FILE_EXISTS = 80
    Public Const ERROR_INVALID_PARAMETER = 87
    Public Const ERROR_DISK_FULL = 112


    ''' <summary>
    ''' FindDataProc fills this from index 1 upward; index 0 is never written. It is Shared, so it is
    ''' not part of the record that is marshalled.
    ''' </summary>
    Public Shared gFileName(100) As String

    'FindFirstFileAni, FindNextFileAni, FindClose Ani ¤ÄÖŸ¤ÏÖŸ¤

    Public Declare Function CeRapiInitEx Lib "rapi.dll" (ByRef pRapiInit As RAPIINIT) As Integer
    Public Declare Function CeRapiUninit Lib "rapi.dll" () As Integer
    Public Declare Function CeCloseHandle Lib "rapi.dll" (ByVal hObject As Integer) As Boolean
    Private Declare Unicode Function CeFindFirstFile Lib "rapi.dll" (ByVal lpFileName As String, ByVal pFindData As IntPtr) As Integer
    Public Declare Function CeFindNextFile Lib "rapi.dll" (ByVal lpFileHandle As Integer, ByVal lpFindFileData As IntPtr) As Boolean
    Public Declare Function CeFindClose Lib "rapi.dll" (ByVal hFindFile As Integer) As Boolean
    Public Declare Function CeCreateFile Lib "rapi.dll" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal dwCreationDistribution As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
    Public Declare Function CeReadFile Lib "rapi.dll" (ByVal hFile As Integer, ByVal lpBuffer As Byte, ByVal nNumberOfBytesToRead As Integer, ByVal lpNumberOfBytesRead As Integer, ByVal lpOverlapped As Integer) As Boolean
    Public Declare Function CeWriteFile Lib "rapi.dll" (ByVal hFile As Integer, ByVal lpBuffer As Byte, ByVal nNumberOfBytesToWrite As Integer, ByVal lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As Integer) As Boolean
    Public Declare Unicode Function CeCopyFile Lib "rapi.dll" (ByVal lpFromPathName As String, ByVal lpToPathName As String, ByVal bFailIfExists As Boolean) As Boolean

    Public Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Long, ByVal dwMilliseconds As Long) As Long

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure CEOSVERSIONINFO
        Public dwOSVersionInfoSize As Integer
        Public dwMajorVersion As Integer
        Public dwMinorVersion As Integer
        Public dwBuildNumber As Integer
        Public dwPlatformId As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> Public szCSDVersion As String
    End Structure

    Public Declare Unicode Function CeGetVersionEx Lib "rapi.dll" _
    (ByRef lpVersionInformation As CEOSVERSIONINFO) As Boolean

    ''' <summary>
    ''' Returns True only when CeRapiInitEx succeeds and the result reported in hrRapiInit is not
    ''' negative.
    ''' </summary>
    Public Function RapiConnect() As Boolean
        Dim pRapiInit As RAPIINIT
        On Error GoTo Handler
        Dim dwErr, hr As Integer
        Dim scode As Long

        ' cbsize must hold the structure size: three Integers, 12 bytes.
        pRapiInit.cbsize = Len(pRapiInit)
        pRapiInit.heRapiInit = 0
        pRapiInit.hrRapiInit = 0
        scode = &H80004005

        dwErr = 0
        scode = CeRapiInitEx(pRapiInit)

        If (scode >= 0) And (dwErr = 0) And (pRapiInit.hrRapiInit >= 0) Then
            Return True
        Else
            ' Uninit is called only when the init call itself succeeded, so a failed init is not
            ' balanced by an uninit.
            If (scode >= 0) Then
                CeRapiUninit()
            End If
            Return False
        End If
        Exit Function
' Any error raised by the calls, such as rapi.dll failing to load, returns False.
Handler:
        Return False

    End Function


    Public Sub RapiDisconnect()

        CeRapiUninit()

    End Sub

    '  ------- Discription --------------------------------
    '  Function        : RapiIsConnected
    '  Input           : 
    '  Output          : Boolean
    '  Action          : Return the connection status
    '  Const,Tables... :
    '  Change History  : 08/08/06 xxxx xxxx
    '  Coding Standard : VB.NET Ver 1.1
    '  ----------------------------------------------------

    Public Function RapiIsConnected() As Boolean

        ' The device counts as connected exactly when a version string can be read from it.
        If RapiGetCEOSVersionString() <> "" Then
            Return True
        Else
            Return False
        End If

    End Function

    '  ------- Discription --------------------------------
    '  Function        : RapiGetCEOSVersionString
    '  Input           : �Ȃ�
    '  Output          : ������
    '  Action          : 
    '  Const,Tables... :
    '  Change History  : 08/08/06 xxxx xxxx
    '  Coding Standard : VB.NET Ver 1.1
    '  ----------------------------------------------------

    Public Function RapiGetCEOSVersionString() As String
        Dim os As CEOSVERSIONINFO

        ' The size field must be set before CeGetVersionEx fills the structure.
        os.dwOSVersionInfoSize = Marshal.SizeOf(os)

        If CeGetVersionEx(os) Then
            ' The service-pack text is cut at its first null, or kept whole when it has none. For
            ' example, 5, 0 and 1400 give "5.0.1400 " followed by that text.
            RapiGetCEOSVersionString = os.dwMajorVersion & "." & _
                            os.dwMinorVersion & "." & _
                            os.dwBuildNumber & " " & _
                            Left(os.szCSDVersion, InStr(os.szCSDVersion & vbNullChar, vbNullChar) - 1)
        Else
            RapiGetCEOSVersionString = ""
        End If
    End Function
    '���݂��邩���ׂ�
    Public Function FileExists(ByVal sFilename As String) As Boolean
        Dim len_Renamed As Integer
        On Error Resume Next

        ' This checks the desktop file system, not the device. A wildcard mask returns True if any
        ' file matches, and blank or erroring names return False.
        len_Renamed = Len(Dir(sFilename, FileAttribute.Normal))

        If Err.Number Or len_Renamed = 0 Or Trim(sFilename) = "" Then
            FileExists = False
        Else
            FileExists = True
        End If

    End Function

    ''' <summary>
    ''' Copies on the device side through RAPI and overwrites an existing target, because
    ''' bFailIfExists is False. When init fails it returns without reporting anything.
    ''' </summary>
    Public Sub CopyFile(ByVal fFileName As String, ByVal tFileName As String)
        Dim pRapiInit As RAPIINIT
        pRapiInit.cbsize = Len(pRapiInit)
        pRapiInit.heRapiInit = 0
        pRapiInit.hrRapiInit = 0
        Dim result As Long
        result = CeRapiInitEx(pRapiInit)
        If result < 0 Then
            Exit Sub
        End If

        CeCopyFile(fFileName, tFileName, False)

    End Sub

    '  ------- Discription --------------------------------
    '  Function        : FindDataProc
    '  Input           : �t�@�C���p�X�}�X�N
    '                  : $name$
    '                  : $name$
    '  Output          : �ǂݏo�����t�@�C����
    '  Action          : �w�肳�ꂽ�f�B���N�g�����ɂ���t�@�C���̃��X�g��
    '                  : �擾���܂��B
    '  Const,Tables... : N/A
    '  Change History  : 06/07/28 Iniital release
    '  Coding Standard : VB.NET Ver 1.1
    '  ----------------------------------------------------
    Public Function FindDataProc(ByVal sFileName As String) As Integer
        ' Returns -1 when nothing matches. Otherwise it returns the index of the "EndFileName"
        ' entry. For example, 3 files give gFileName(1..3) plus gFileName(4) = "EndFileName", and
        ' the result is 4.
        Dim work_FiledExists As Integer    'Exists = True
        Dim findHandle As Integer              'Handle open in FileB
        Dim pFile As New FIND_DATA
        Dim pRapiInit As RAPIINIT
        Dim i As Integer
        Dim pData As IntPtr
        Dim size As Integer


        work_FiledExists = 0

        pRapiInit = New RAPIINIT
        pRapiInit.cbsize = Marshal.SizeOf(pRapiInit)
        pRapiInit.heRapiInit = 0        ' event for RAPI connection
        pRapiInit.hrRapiInit = 0        ' result of RAPI connection

        CeRapiInitEx(pRapiInit)

        ' ***************** get data file name *************************************

        '  --Get all data file name --
        size = Marshal.SizeOf(pFile)
        pData = Marshal.AllocCoTaskMem(size)
        ' The buffer is initialised from an empty record before the native call overwrites it.
        Marshal.StructureToPtr(pFile, pData, False)
        findHandle = CeFindFirstFile(sFileName, pData)		'Start loop

        i = 0
        If findHandle = INVALID_HANDLE_VALUE Then
            work_FiledExists = -1
            CeCloseHandle(findHandle)
            CeRapiUninit()
        Else
            Try
                Do
                    ' CeFindNextFile rewrites the same buffer, so the whole record is read back on
                    ' every pass.
                    pFile = CType(Marshal.PtrToStructure(pData, GetType(FIND_DATA)), FIND_DATA)
                    i = i + 1
                    If i > UBound(gFileName) Then
                        ' Grows 100 slots ahead. For example, an upper bound of 100 and i = 101
                        ' resize the array to 0..201.
                        ReDim Preserve gFileName(i + 100)
                    End If

                    gFileName(i) = pFile.sFileName
                Loop While CeFindNextFile(findHandle, pData)
                Marshal.FreeCoTaskMem(pData)
                CeFindClose(findHandle)
            Catch ex As Exception
            End Try
            CeCloseHandle(findHandle)
            CeRapiUninit()
            i = i + 1
            ' Makes room for the end marker. Entries past it from an earlier, longer listing are
            ' not cleared.
            If i > UBound(gFileName) Then
                ReDim Preserve gFileName(i)
            End If
            gFileName(i) = "EndFileName"
            work_FiledExists = i
        End If

        FindDataProc = work_FiledExists

    End Function

End Class
