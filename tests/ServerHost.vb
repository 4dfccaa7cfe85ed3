Imports System.Threading

' Test helpers: the stand-in server (stubs/Server) run from a copy of its data in a temporary
' folder, and a Form1 on its own UI thread with a message loop (not shown, so Form1_Load stays off
' until a test calls it).
<CollectionDefinition("Server")>
Public Class ServerCollection
    Implements ICollectionFixture(Of ServerHost)
End Class

Public Class ServerHost
    Implements IDisposable
    Public Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "leitstelle-server-" & Process.GetCurrentProcess().Id)
    ''' <summary>
    ''' The output handler appends on a thread-pool thread while Printed reads on test threads, so
    ''' both take this lock.
    ''' </summary>
    Private Shared ReadOnly output As New Text.StringBuilder()
    Private Shared server As Process

    Public Sub New()
        ' The stubs folder is found four levels above the test binaries.
        Dim stubs = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "Server"))
        ' Overwrite is on, so files left by an earlier run with the same process id are replaced.
        My.Computer.FileSystem.CopyDirectory(Path.Combine(stubs, "www"), Path.Combine(Folder, "www"), True)
        File.Copy(Path.Combine(stubs, "accounts.txt"), Path.Combine(Folder, "accounts.txt"), True)
        File.Copy(Path.Combine(stubs, "fleet.txt"), Path.Combine(Folder, "fleet.txt"), True)
        ' The path is quoted for spaces. The working directory is the folder holding the copied
        ' data files.
        server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(stubs, "bin", "Debug", "net48", "Server.exe") & """") With {
            .WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        ' The event fires once per line. At the end of the stream e.Data is Nothing, which adds
        ' only a line break.
        AddHandler server.OutputDataReceived, Sub(s, e)
                                                  SyncLock output
                                                      output.AppendLine(e.Data)
                                                  End SyncLock
                                              End Sub
        ' No OutputDataReceived events arrive until this call, which comes after the handler is
        ' attached.
        server.BeginOutputReadLine()
        ' The constructor blocks, for at most 15 seconds, until the server's output contains this
        ' text.
        WaitFor(Function() Printed("lauscht"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill does not wait for the process to exit.
        server.Kill()
    End Sub

    ''' <summary>A line typed on the stand-in's console, as the drivers' program would send it.</summary>
    Public Shared Sub Console(line As String)
        ' Standard input was redirected at start, so lines written here reach the server's
        ' console.
        server.StandardInput.WriteLine(line)
    End Sub

    ''' <summary>
    ''' Searches everything printed since the server started and never cleared. A match can
    ''' therefore come from an earlier test in the collection.
    ''' </summary>
    Public Shared Function Printed(text As String) As Boolean
        SyncLock output
            Return output.ToString().Contains(text)
        End SyncLock
    End Function

    ''' <summary>
    ''' Polls every 100 ms for up to 15 seconds. The condition is tried before the deadline check,
    ''' so one already true returns at once. CallerLineNumber puts the waiting line into the timeout
    ''' message.
    ''' </summary>
    Public Shared Sub WaitFor(condition As Func(Of Boolean), <Runtime.CompilerServices.CallerLineNumber> Optional line As Integer = 0)
        Dim until = Now.AddSeconds(15)
        Do Until condition()
            If Now > until Then Throw New TimeoutException("Zeile " & line)
            Thread.Sleep(100)
        Loop
    End Sub
End Class

Public Class FormHost
    Implements IDisposable
    Public ReadOnly Form As Form1

    Public Sub New()
        ' Control.Invoke needs a window handle, so the constructor waits until the UI thread has
        ' created it.
        Dim ready As New ManualResetEvent(False)
        Dim f As Form1 = Nothing
        Dim ui As New Thread(Sub()
                                 f = New Form1()
                                 f.ni_info.Visible = False
                                 f.CreateControl()
                                 ' Reading Handle creates the window on this thread, which binds
                                 ' the form to it.
                                 Dim h = f.Handle
                                 ready.Set()
                                 ' Run without a form pumps messages without showing anything.
                                 ' Being a background thread, it does not keep the test process
                                 ' alive.
                                 Application.Run()
                             End Sub) With {.IsBackground = True}
        ' Windows Forms requires a single-threaded apartment.
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ready.WaitOne()
        ' f is written on the UI thread before ready is set, so it is assigned by the time WaitOne
        ' returns.
        Form = f
    End Sub

    ''' <summary>Closes the connection and waits for the client's listening thread to end.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub()
                Form.tim_reconnecthelper.Stop()
                Form.client.Close()
            End Sub)
        Dim listen = DirectCast(GetType(Form1).GetField("t", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form), Thread)
        ' Join on a thread that was never started throws ThreadStateException, hence the check
        ' when no Connect happened. The Join result is not used.
        If listen.ThreadState <> ThreadState.Unstarted Then listen.Join(5000)
    End Sub

    Public Function Run(Of T)(work As Func(Of T)) As T
        ' Invoke blocks until the delegate has run on the UI thread and passes its exceptions back
        ' to the caller.
        Return Form.Invoke(work)
    End Function

    Public Sub Run(work As Action)
        Form.Invoke(work)
    End Sub

    ''' <summary>Calls a private member of Form1 on its UI thread.</summary>
    Public Sub CallPrivate(name As String, ParamArray args As Object())
        Run(Sub() FormTests.CallPrivate(Form, name, args))
    End Sub

    ''' <summary>Runs a private handler of Form1 and closes each dialog it opens; returns their types.</summary>
    Public Function ClosingDialogs(name As String, ParamArray args As Object()) As List(Of String)
        ' done is set on the UI thread and polled on the test thread.
        Dim closed As New List(Of String), done = False
        ' Any form beyond this count is taken as a dialog opened by the handler.
        Dim before = Run(Function() Application.OpenForms.Count)
        ' BeginInvoke lets the handler block in ShowDialog while the test thread keeps going. The
        ' modal loop still serves the Invoke calls below.
        Form.BeginInvoke(New Action(Sub()
                                        FormTests.CallPrivate(Form, name, args)
                                        done = True
                                    End Sub))
        ' Each pass every 300 ms closes at most one dialog, the newest open form.
        Do Until done
            Thread.Sleep(300)
            Run(Sub()
                    If Application.OpenForms.Count > before Then
                        Dim dlg = Application.OpenForms(Application.OpenForms.Count - 1)
                        closed.Add(dlg.GetType().Name)
                        dlg.Close()
                    End If
                End Sub)
        Loop
        Return closed
    End Function

    Public Function Messages() As String()
        ' Cast throws if any list entry is not a String.
        Return Run(Function() Form.ListBox1.Items.Cast(Of String)().ToArray())
    End Function

    Public Sub Connect(name As String, password As String)
        CallPrivate("connect_to_server", name, password, "127.0.0.1")
        ServerHost.WaitFor(Function() Messages().Contains("Verbindung erfolgreich hergestellt."))
    End Sub
End Class
