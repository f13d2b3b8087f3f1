Imports System.IO
Imports System.Threading
Imports TZA500

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own main window, the default instance My.Forms.FRM_Main, on a UI thread
''' with the device stand-in behind it, the way My.MyApplication starts it. Each test starts it
''' with a readings file of its own and closes it at the end, which stops the program's threads.
''' </summary>
Public Class ProgramRun
    Implements IDisposable

    Private Const SettingsKey As String = "Software\Dortetor Engineering\TZA500"
    Private Shared ui As SynchronizationContext
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "tza500-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly ReadingsFile As String = Path.Combine(Folder, "readings.txt")
    Private ReadOnly commandFile As String = Path.Combine(Folder, "commands.txt")
    Public Form As FRM_Main

    Shared Sub New()
        ' Mono keeps the registry under HOME; tests/test.runsettings sets it to a folder of their own.
        If Not Environment.GetEnvironmentVariable("HOME").StartsWith(Path.GetTempPath()) Then
            Throw New InvalidOperationException("Run the tests with HOME in a temporary folder, as tests/test.runsettings does: they reset the program's settings.")
        End If
        ClearSettings()
        Dim ready As New ManualResetEvent(False)
        Dim context As SynchronizationContext = Nothing
        Dim thread As New Thread(Sub()
                                     thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                                     context = New WindowsFormsSynchronizationContext()
                                     SynchronizationContext.SetSynchronizationContext(context)
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        ready.WaitOne()
        ui = context
    End Sub

    ''' <summary>Starts the program; with readings, the device is there and it waits for "connected".</summary>
    Public Sub New(ParamArray readings() As String)
        Directory.CreateDirectory(Folder)
        If readings.Length > 0 Then SetReadings(readings)
        Environment.SetEnvironmentVariable("TZA500_READINGS", ReadingsFile)
        Environment.SetEnvironmentVariable("TZA500_COMMANDS", commandFile)
        ' A new process starts with these as the modules declare them.
        MOD_Communication.termination = False
        MOD_Timer.termination = False
        MOD_Timer.timer_active = False
        MOD_Timer.break = False
        MOD_Communication.DET_ERR = False
        [Do](Sub()
                 Form = TZA500.My.MyProject.Forms.FRM_Main
                 Form.Show()
             End Sub)
        Try
            If readings.Length > 0 Then WaitFor(Function() Form.EinzelsequenzToolStripMenuItem.Enabled And Form.AutonullResetToolStripMenuItem.Checked, "connected")
        Catch
            Dispose()
            Throw
        End Try
    End Sub

    ''' <summary>Removes the program's settings, so that the next start is a first start.</summary>
    Public Shared Sub ClearSettings()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    Public Shared Function Setting(name As String) As String
        Return CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\" & SettingsKey, name, Nothing))
    End Function

    Public Sub SetReadings(ParamArray readings() As String)
        File.WriteAllLines(ReadingsFile, readings)
    End Sub

    ''' <summary>The commands the device has received, in order.</summary>
    Public Function Commands() As String()
        If Not File.Exists(commandFile) Then Return New String() {}
        Return File.ReadAllLines(commandFile)
    End Function

    Public Function Count(command As String) As Integer
        Return Array.FindAll(Commands(), Function(c) c = command).Length
    End Function

    ''' <summary>The Y values of the graph's curve.</summary>
    Public Function Points() As Double()
        Return [Get](Function()
                         Dim curve = Form.zg1.GraphPane.CurveList(0)
                         Return Enumerable.Range(0, curve.Points.Count).Select(Function(i) curve.Points(i).Y).ToArray()
                     End Function)
    End Function

    ''' <summary>Starts logger mode from the toolbar and waits for the given number of points.</summary>
    Public Sub Log(pointCount As Integer)
        [Do](Sub() Form.ToolStripButton1.PerformClick())
        WaitFor(Function() Form.zg1.GraphPane.CurveList(0).Points.Count >= pointCount, pointCount & " points")
    End Sub

    Public Shared Sub [Do](action As Action)
        ui.Send(Sub(state) action(), Nothing)
    End Sub

    Public Shared Function [Get](Of T)(getter As Func(Of T)) As T
        Dim result As T
        [Do](Sub() result = getter())
        Return result
    End Function

    ''' <summary>Waits until the condition, checked on the UI thread, holds.</summary>
    Public Shared Sub WaitFor(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 15)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do Until [Get](condition)
            If DateTime.Now > limit Then Throw New TimeoutException("waited for " & what)
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Raises a protected On... event method, as the control does on user input.</summary>
    Public Shared Sub Raise(target As Object, method As String, args As EventArgs)
        Dim info = target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Type() {args.GetType()}, Nothing)
        [Do](Sub() info.Invoke(target, New Object() {args}))
    End Sub

    ''' <summary>Answers the next file dialog as a user would: file type, file name, then Save or Open.</summary>
    Public Shared Sub AnswerFileDialog(fileName As String, Optional fileType As Integer = 0)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "Save As" Or f.Text = "Open")
                                   If dialog Is Nothing Then Return
                                   timer.Dispose()
                                   Dim boxes = dialog.Controls.Cast(Of Control)().Where(Function(c) c.GetType() Is GetType(ComboBox)).Cast(Of ComboBox)().ToArray()
                                   boxes(0).SelectedIndex = fileType
                                   boxes(1).Text = fileName
                                   dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = dialog.Text.Split(" "c)(0)).PerformClick()
                               End Sub
        [Do](Sub() timer.Start())
    End Sub

    ''' <summary>Closes the windows; FormClosing stops the threads and the device is closed.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        [Do](Sub()
                 For Each other In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Form).ToArray()
                     other.Close()
                 Next
                 If Not Form.IsDisposed Then Form.Close()
             End Sub)
        ' Once the device was opened, the program closes it with "$T" when its threads stop.
        If Count("$U") > 0 Then WaitFor(Function() Count("$T") > 0, "$T")
        Thread.Sleep(600)
        ClearSettings()
        Directory.Delete(Folder, True)
    End Sub
End Class
