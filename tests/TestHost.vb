Imports System.Collections.Concurrent
Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test body on one long-lived STA thread, as the program's forms all live on one thread.
''' </summary>
Public Module Ui
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UiThread As Thread

    Public Sub Run(body As Action)
        Dim test As MethodBase = New StackFrame(1).GetMethod()
        If UiThread Is Nothing Then
            UiThread = New Thread(Sub()
                                      For Each a As Action In Work.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub)
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.IsBackground = True
            UiThread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         Dialogs.Start()
                         body()
                     Catch ex As Exception
                         err = ex
                     Finally
                         Dialogs.Stop()
                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                             If f.Visible AndAlso f IsNot Global.Zaiko10.My.MyProject.Forms.FrmPro01 Then f.Dispose()
                         Next
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(3)) Then
            ' The UI thread is lost, so no later test could run: end the run here, naming this test.
            Console.Error.WriteLine("UI test did not finish in 3 minutes: " & test.DeclaringType.Name & "." & test.Name)
            Environment.Exit(1)
        End If
        If err IsNot Nothing Then Throw New Exception(err.GetType().Name & ": " & err.Message & vbLf & err.StackTrace, err)
    End Sub

    ''' <summary>Lets pending events (Shown, timers) run.</summary>
    Public Sub Pump(Optional ms As Integer = 50)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>Shows a screen as the menu does (non-modal here) and lets its Load and Shown run.</summary>
    Public Function Open(Of T As {Form, New})(Optional setup As Action(Of T) = Nothing) As T
        Dim f As New T
        If setup IsNot Nothing Then setup(f)
        f.Show()
        Pump(100)
        Return f
    End Function

    ''' <summary>Raises the key events a user's Enter key raises on a control (form KeyPreview first).</summary>
    Public Sub PressKey(ctrl As Control, key As Keys)
        ctrl.Focus()
        Dim form As Form = ctrl.FindForm()
        Dim kd As New KeyEventArgs(key)
        If form IsNot Nothing AndAlso form.KeyPreview Then Raise(form, "OnKeyDown", kd)
        If Not kd.Handled Then Raise(ctrl, "OnKeyDown", kd)
        If key = Keys.Enter OrElse key = Keys.Tab Then
            Dim kp As New KeyPressEventArgs(ChrW(If(key = Keys.Enter, 13, 9)))
            If form IsNot Nothing AndAlso form.KeyPreview Then Raise(form, "OnKeyPress", kp)
            If Not kp.Handled Then Raise(ctrl, "OnKeyPress", kp)
        End If
        Pump(20)
    End Sub

    Public Sub PressEnter(ctrl As Control)
        PressKey(ctrl, Keys.Enter)
    End Sub

    ''' <summary>Types into a box as a user does, then leaves it with Enter.</summary>
    Public Sub Enter(ctrl As Control, text As String)
        ctrl.Focus()
        ctrl.Text = text
        PressEnter(ctrl)
    End Sub

    Private Sub Raise(target As Object, method As String, args As EventArgs)
        Dim m As MethodInfo = GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic)
        m.Invoke(target, New Object() {args})
    End Sub
End Module

''' <summary>
''' Answers MsgBox and modal dialogs with a Forms Timer, as a user would click them.
''' Answer("Yes"), Answer("OK") click a message box button; Answer(Sub(f As FrmWin35) ...) acts on the
''' next modal form of that type. A message box with no queued answer gets OK, else No, else Cancel.
''' </summary>
Public Module Dialogs
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Answers As New List(Of Object)
    Private ReadOnly Seen As New HashSet(Of Form)
    Private WithEvents Clicker As System.Windows.Forms.Timer
    Private Idle As ListView

    Public Sub Answer(ParamArray items() As Object)
        Answers.AddRange(items)
    End Sub

    Public ReadOnly Property LastMessage As String
        Get
            Return If(Messages.Count = 0, "", Messages(Messages.Count - 1))
        End Get
    End Property

    Public ReadOnly Property Pending As Integer
        Get
            Return Answers.Count
        End Get
    End Property

    Friend Sub Start()
        Messages.Clear() : Answers.Clear() : Seen.Clear()
        Clicker = New System.Windows.Forms.Timer With {.Interval = 60}
        Clicker.Start()
    End Sub

    Friend Sub [Stop]()
        Clicker.Stop()
        Clicker.Dispose()
    End Sub

    Private Sub Clicker_Tick(sender As Object, e As EventArgs) Handles Clicker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse f.IsDisposed OrElse Seen.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Seen.Add(f)
                Messages.Add(MessageText(f))
                Dim wanted As String = Nothing
                If Answers.Count > 0 AndAlso TypeOf Answers(0) Is String Then
                    wanted = CStr(Answers(0)) : Answers.RemoveAt(0)
                End If
                ClickButton(f, If(wanted IsNot Nothing, {wanted}, {"OK", "No", "Cancel"}))
                Exit For
            ElseIf f.Modal AndAlso Answers.Count > 0 AndAlso TypeOf Answers(0) Is [Delegate] Then
                Dim handler As [Delegate] = CType(Answers(0), [Delegate])
                If Not handler.Method.GetParameters()(0).ParameterType.IsInstanceOfType(f) Then Continue For
                Seen.Add(f)
                Answers.RemoveAt(0)
                ' Run after this Tick returns, so that dialogs the handler opens get answered too.
                f.BeginInvoke(New Action(Sub() handler.DynamicInvoke(f)))
                Exit For
            End If
        Next
    End Sub

    Private Function MessageText(f As Form) As String
        Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(fi Is Nothing, f.Text, CStr(fi.GetValue(f)))
    End Function

    Private Sub ClickButton(f As Form, texts As String())
        For Each t As String In texts
            For Each b As Button In AllControls(f).OfType(Of Button)()
                If b.Text.Replace("&", "") = t Then b.PerformClick() : Return
            Next
        Next
        f.Close()
    End Sub

    ''' <summary>
    ''' An answer for the next Open or Save file dialog: types the path and confirms.
    ''' Mono's dialog fills its list on a worker thread, then a thumbnail thread loads the images in it and
    ''' calls Invoke on the list while it holds a lock that closing the dialog takes too: closing it then
    ''' hangs, or the thread's next Invoke finds the list gone and kills the process. So the answer waits
    ''' until the list is filled and the thread is not in its Invoke, stops the thread and sends any
    ''' call it still makes to a no-op on a list that stays open, and confirms while it holds the lock.
    ''' </summary>
    Public Function FileDialog(fullPath As String) As Action(Of Form)
        Return Sub(f As Form)
                   If Idle Is Nothing Then
                       Idle = New ListView
                       Idle.CreateControl()
                   End If
                   Dim view As Control = AllControls(f).First(Function(c) c.GetType().Name = "MWFFileView")
                   Dim thumbs As Object = Nothing
                   Dim lock As Object = Nothing
                   Dim until As DateTime = DateTime.Now.AddSeconds(30)
                   Do
                       thumbs = Field(view, "thumbCreator").GetValue(view)
                       If thumbs IsNot Nothing Then
                           lock = Field(thumbs, "lockobject").GetValue(thumbs)
                           If Monitor.TryEnter(lock) Then Exit Do
                       End If
                       If DateTime.Now > until Then Throw New TimeoutException("the file dialog did not fill its list")
                       Ui.Pump(10)
                   Loop
                   Try
                       Field(thumbs, "stopped").SetValue(thumbs, True)
                       Field(thumbs, "control").SetValue(thumbs, Idle)
                       Field(thumbs, "thumbnailDelegate").SetValue(thumbs, [Delegate].CreateDelegate(Field(thumbs, "thumbnailDelegate").FieldType,
                           GetType(Dialogs).GetMethod("NoThumbnail", BindingFlags.Static Or BindingFlags.NonPublic)))
                       AllControls(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fullPath
                       ClickButton(f, {"Save", "Open"})
                   Finally
                       Monitor.Exit(lock)
                   End Try
               End Sub
    End Function

    Private Sub NoThumbnail(item As Object)
    End Sub

    Private Function Field(target As Object, name As String) As FieldInfo
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic)
    End Function

    Public Function AllControls(parent As Control) As IEnumerable(Of Control)
        Dim list As New List(Of Control)
        For Each c As Control In parent.Controls
            list.Add(c)
            list.AddRange(AllControls(c))
        Next
        Return list
    End Function
End Module

''' <summary>A temp run folder with its own Zaiko10.Ini and a fresh database, as the program starts in.</summary>
Public Module TestEnv
    Public Const BaseIni As String =
        "[SYSTEM]" & vbCrLf & "NAME=" & vbCrLf & "TERMINAL=1" & vbCrLf & "MaxSize=0" & vbCrLf & "DEF-LOC=" & vbCrLf &
        "[DATABASE]" & vbCrLf & "NAME=" & vbCrLf & "DB=Zaiko10.db" & vbCrLf & "USER=" & vbCrLf & "PASS=" & vbCrLf &
        "[BHT]" & vbCrLf & "BHT-MODE=0" & vbCrLf & "BHT-PORT=1" & vbCrLf & "BHT-CSV=0" & vbCrLf &
        "[LABEL]" & vbCrLf & "SELECT=0" & vbCrLf & "NYU-SUU=0" & vbCrLf & "SYU-SUU=0" & vbCrLf & "NYK-SUU=0" & vbCrLf & "SYK-SUU=0" & vbCrLf & "PRINTER=" & vbCrLf

    Public Property RunDir As String

    ''' <summary>Makes the folder and INI only (for start-up tests).</summary>
    Public Function NewFolder(Optional extraIni As String = "") As String
        ClassDatabase.DisConnectAll()
        RunDir = Path.Combine(Path.GetTempPath(), "zaiko10-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(RunDir)
        File.WriteAllText(Path.Combine(RunDir, "Zaiko10.Ini"), BaseIni & extraIni, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Directory.SetCurrentDirectory(RunDir)
        MdlCommon.strAppRunPathName = RunDir
        Return RunDir
    End Function

    ''' <summary>A run folder with the schema and default rows, connected as after start-up.</summary>
    Public Function NewRun(Optional extraIni As String = "") As String
        NewFolder(extraIni)
        MdlCommon.getIniFileData()
        ClassDatabase.ConnectAll(1)
        MdlCommon.CreateTable()
        MdlCommon.InsertTable()
        MdlCommon.CreateView()
        Dim sysData As Microsoft.VisualBasic.Collection = Nothing
        MdlCommon.getSysDataInfo(sysData)
        Return RunDir
    End Function

    Public Function IniValue(section As String, key As String) As String
        Return MdlCommon.getIniFileString(RunDir & "\Zaiko10.Ini", section, key)
    End Function
End Module

''' <summary>SQL against the test's database, on a ClassDbCtrl of its own.</summary>
Public Module Db
    Public Sub Exec(ParamArray sqls() As String)
        For Each sql As String In sqls
            Dim c As New ClassDbCtrl
            If c.QueryDbByCmdExecute(sql) < 0 Then Throw New Exception(c.LastErrorMessage & vbLf & sql)
        Next
    End Sub

    Public Function Rows(sql As String) As DataTable
        Dim t As DataTable = New ClassDbCtrl().SelectDbByCmdTable(sql)
        If t Is Nothing Then Throw New Exception("query failed: " & sql)
        Return t.Copy()
    End Function

    Public Function Scalar(sql As String) As Object
        Dim t As DataTable = Rows(sql)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function
End Module
