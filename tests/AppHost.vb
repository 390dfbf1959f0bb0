Imports System.IO
Imports System.Threading
Imports System.Reflection

<Assembly: AfterEachTest>

''' <summary>
''' Runs the program once for all tests, as its start does, on a UI thread of its own, and lets
''' the tests act on it there.
''' </summary>
Public Module AppHost
    Private uiThread As Thread
    Private started As New ManualResetEvent(False)
    Private startError As Exception
    Public Main As frmMain
    Public LastMessage As String = ""
    ''' <summary>The first exception on the UI thread that nothing caught, since the last test ended.</summary>
    Public UIException As Exception

    Public Sub Start()
        SyncLock started
            If uiThread Is Nothing Then
                uiThread = New Thread(AddressOf RunProgram)
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.IsBackground = True
                uiThread.Start()
            End If
        End SyncLock
        If Not started.WaitOne(120000) Then Throw New TimeoutException("The main window did not show.")
        If startError IsNot Nothing Then Throw New Exception("The program did not start.", startError)
    End Sub

    Private Sub RunProgram()
        Try
            Dim app As New Tuner_Express.My.MyApplication()
            AddHandler System.Windows.Forms.Application.Idle, AddressOf FirstIdle
            ' The real program ends here (Mono); the loop goes on and the after-test check fails the test.
            ' The runner's exit aborts this thread, which is no fault of the program.
            AddHandler System.Windows.Forms.Application.ThreadException, Sub(s, e)
                                                                             If TypeOf e.Exception Is ThreadAbortException Then Return
                                                                             Console.Error.WriteLine("UI thread exception: " & e.Exception.ToString())
                                                                             If UIException Is Nothing Then UIException = e.Exception
                                                                         End Sub
            app.Run(New String() {})
        Catch ex As Exception
            startError = ex
            started.Set()
        End Try
    End Sub

    Private Sub FirstIdle(sender As Object, e As EventArgs)
        RemoveHandler System.Windows.Forms.Application.Idle, AddressOf FirstIdle
        Main = Tuner_Express.My.MyProject.Forms.frmMain
        ' The pointer rests in the screen's corner: where a window shows under it, X reports a
        ' mouse move there, and a chart's cursor would follow it.
        Cursor.Position = Point.Empty
        started.Set()
    End Sub

    ''' <summary>
    ''' Runs action on the UI thread. A dialog that it opens unasked is closed after a minute, and
    ''' the test fails with the dialog's text.
    ''' </summary>
    Public Sub UI(action As Action)
        Start()
        Dim failure As Exception = Nothing
        Dim done = Main.BeginInvoke(New Action(Sub()
                                                   Try
                                                       action()
                                                   Catch ex As Exception
                                                       failure = ex
                                                   End Try
                                               End Sub))
        If Not done.AsyncWaitHandle.WaitOne(60000) Then
            Dim shown = ""
            Main.Invoke(New Action(Sub() shown = CloseDialogs()))
            done.AsyncWaitHandle.WaitOne(10000)
            Throw New TimeoutException("The UI did not answer; dialogs left open: " & shown)
        End If
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Function UI(Of T)(fn As Func(Of T)) As T
        Dim result As T
        UI(Sub() result = fn())
        Return result
    End Function

    ''' <summary>Closes each dialog and message box that is open (on the UI thread); returns their texts.</summary>
    Friend Function CloseDialogs() As String
        Dim shown = ""
        For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToList()
            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            shown &= If(text IsNot Nothing, CStr(text.GetValue(f)), f.Text) & " "
            f.Close()
        Next
        Return shown
    End Function

    ''' <summary>Waits until condition holds on the UI thread; fails with what after the given seconds.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 20)
        Dim limit = Date.Now.AddSeconds(seconds)
        While Not UI(condition)
            If Date.Now > limit Then Throw New TimeoutException(what)
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Whether the Table module shows the table picked in its list (and that it is name, if given),
    ''' or no table is picked. A pick sets the list at once; the load, which the program runs later
    ''' through the thread pool, puts the name in the title and clears changingTables when done.
    ''' Use on the UI thread.
    ''' </summary>
    Public Function TableLoaded(Optional name As String = Nothing) As Boolean
        Dim tables = Frm.frmTables
        Dim picked = tables.TablesComboBox.Text
        If picked = "" Then Return name Is Nothing
        Return tables.Text = "Tables: " & picked AndAlso Not tables.changingTables AndAlso (name Is Nothing OrElse picked = name)
    End Function

    ''' <summary>Waits until the Table module has loaded the picked table (see TableLoaded).</summary>
    Public Sub WaitForTable(Optional name As String = Nothing)
        WaitFor(Function() TableLoaded(name), "Table " & name & " did not load.")
    End Sub

    ''' <summary>
    ''' Clicks a tool strip item as a mouse click does: the strip's ItemClicked, then the item's own
    ''' click (CheckOnClick, Click; a drop-down menu item raises its menu's DropDownItemClicked).
    ''' </summary>
    Public Sub Click(item As ToolStripItem)
        If item.OwnerItem Is Nothing Then
            GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(item.Owner, New Object() {New ToolStripItemClickedEventArgs(item)})
        End If
        item.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs opener, which shows a modal dialog or message box; respond acts on it on the UI thread.
    ''' Each further dialog that opens before opener returns goes to respond too.
    ''' </summary>
    Public Sub Modal(opener As Action, respond As Action(Of Form))
        Start()
        Dim before As New HashSet(Of Form)(UI(Function() System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()))
        Dim failure As Exception = Nothing
        Dim done = Main.BeginInvoke(New Action(Sub()
                                                   Try
                                                       opener()
                                                   Catch ex As Exception
                                                       failure = ex
                                                   End Try
                                               End Sub))
        Dim limit = Date.Now.AddSeconds(60)
        While Not done.IsCompleted
            If Date.Now > limit Then Throw New TimeoutException("The dialog was not answered.")
            Thread.Sleep(100)
            Dim dlg As Form = Nothing
            Try
                dlg = UI(Function() System.Windows.Forms.Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Not before.Contains(f)))
            Catch ex As Exception
            End Try
            If dlg IsNot Nothing Then
                before.Add(dlg)
                UI(Sub()
                       Dim text = dlg.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       If text IsNot Nothing Then LastMessage = CStr(text.GetValue(dlg))
                       respond(dlg)
                   End Sub)
            End If
        End While
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private ReadOnly Property ExamplesFolder As String
        Get
            Return Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(AppHost).Assembly.Location), "..", "..", "..", "..", "examples"))
        End Get
    End Property

    Public Function Example(name As String) As String
        Return Path.Combine(ExamplesFolder, name)
    End Function

    ''' <summary>A copy of the examples folder in a new temporary folder; the path of name in it.</summary>
    Public Function TempCopy(name As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        For Each f In Directory.GetFiles(ExamplesFolder)
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
        Next
        Return Path.Combine(folder, name)
    End Function

    ''' <summary>Opens Example.bin with Example.vdh as File › Open Data Handler and File › Open Data File do after their dialogs.</summary>
    Public Sub OpenExample(Optional folderFile As String = Nothing)
        Dim bin = If(folderFile, TempCopy("Example.bin"))
        Dim handler = Path.Combine(Path.GetDirectoryName(bin), "Example.vdh")
        UI(Sub()
               If Main.ROM_Open Then
                   Main.ROM_Modified = False
                   Main.File_Operations("Close File")
               End If
               Main.LoadHandler(handler, False)
               Main.File_Operations("Open File", bin, handler)
           End Sub)
        WaitForTable()
    End Sub

    ''' <summary>The program's default form instances (use on the UI thread only).</summary>
    Friend ReadOnly Property Frm As Global.Tuner_Express.My.MyProject.MyForms
        Get
            Return Global.Tuner_Express.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Answers a file dialog: types the path as its file name and clicks Open/Save.</summary>
    Public Sub AnswerFile(dlg As Form, fileName As String)
        For Each c As Control In dlg.Controls.Cast(Of Control).ToList()
            If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = fileName
        Next
        Press(dlg, "Open", "Save")
    End Sub

    ''' <summary>Clicks the first button (searched through the form) whose text, without "&amp;", is one of texts.</summary>
    Public Sub Press(parent As Control, ParamArray texts() As String)
        For Each c As Control In parent.Controls.Cast(Of Control).ToList()
            If TypeOf c Is Button AndAlso texts.Contains(c.Text.Replace("&", "")) Then
                CType(c, Button).PerformClick()
                Exit Sub
            End If
            If c.Controls.Count > 0 Then Press(c, texts)
        Next
    End Sub

    ''' <summary>Raises a control's event as the control itself would (its protected On... method).</summary>
    Public Sub Raise(target As Object, onMethod As String, args As EventArgs)
        Dim t = target.GetType()
        Dim m As MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, New Type() {args.GetType()}, Nothing)
            t = t.BaseType
        End While
        m.Invoke(target, New Object() {args})
    End Sub

    ''' <summary>Runs opener; every message box or dialog that shows is closed. Returns the last message.</summary>
    Public Function Answer(opener As Action) As String
        AppHost.LastMessage = ""
        AppHost.Modal(opener, Sub(d) d.Close())
        Return AppHost.LastMessage
    End Function
End Module

''' <summary>
''' After each test: lets the Table module finish the table load that the test started, so that
''' none runs into the next test; a dialog or message box still open fails the test with its text
''' and is closed; an exception on the UI thread that nothing caught fails it with its message.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public Class AfterEachTestAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub After(methodUnderTest As MethodInfo)
        If AppHost.Main Is Nothing Then Return
        Dim open = Function() System.Windows.Forms.Application.OpenForms.Cast(Of Form).Any(Function(f) f.Visible AndAlso f.Modal)
        WaitFor(Function() open() OrElse TableLoaded(), "The table load did not finish.")
        Dim shown = ""
        For i = 1 To 10
            If Not UI(open) Then Exit For
            shown &= UI(Function() CloseDialogs())
        Next
        Dim uncaught = Interlocked.Exchange(AppHost.UIException, Nothing)
        If uncaught IsNot Nothing Then Throw New Exception("UI thread exception: " & uncaught.Message, uncaught)
        If shown <> "" Then Throw New Exception("Left open: " & shown)
    End Sub
End Class
