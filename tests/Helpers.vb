<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Fresh globals in a temporary application folder, as the program's start-up fills them.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder under the temp path, named with a new GUID, so tests do not
    ''' share files.
    ''' </summary>
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "cc-test-" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        ' The folder globals are set before LoadGlobals, which reads the settings from them.
        strAppFolder = Folder
        strWorkingFolder = Folder & "\files"
        Global.clipboardcatcher.My.MyApplication.LoadGlobals()
        ' Set after loading so that text and images are written inside Folder, whatever the loaded
        ' settings held.
        AppSettings.TextFile = Folder & "\clipboard.txt"
        AppSettings.ImagesDir = Folder & "\images"
        ' A test can set savelastcliponly directly, so it is cleared for the next one.
        savelastcliponly = False
    End Sub

    ''' <summary>Closes the windows the test left open.</summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied to a list first, because disposing a form changes
        ' Application.OpenForms while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub
End Class

''' <summary>Answers windows that a job opens while the test waits (a modal one would block it).</summary>
Public Module Answers
    Public Sub AnswerNext(ByVal isIt As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        ' A WinForms timer ticks on the UI message loop, so it still fires while a modal window
        ' opened by the job runs its own loop.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Picks the newest visible form that matches. When none is open
                               ' yet, the tick does nothing and the next tick tries again.
                               Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso isIt(x))
                               If f Is Nothing Then Exit Sub
                               ' The timer is disposed before act runs, so a form is answered only
                               ' once even if act opens another window.
                               t.Dispose()
                               act(f)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>The page the settings window opens on while the job runs; the window is closed at once.</summary>
    Public Function SettingsPageOpenedBy(ByVal job As Action) As Integer
        ' page stays 0 if no settings window appears.
        Dim page As Integer = 0
        AnswerNext(Function(f) TypeOf f Is frmSettings, Sub(f)
                                                             page = DirectCast(f, frmSettings).intMode
                                                             f.Close()
                                                         End Sub)
        ' The answer is armed before the job runs, because the modal settings window keeps the job
        ' from returning until the answer closes it.
        job()
        Return page
    End Function

    ''' <summary>Closes the next message box and hands on its text.</summary>
    Public Sub AnswerMessageBox(ByVal read As Action(Of String))
        AnswerNext(Function(f) f.GetType().Name = "MessageBoxForm",
                   Sub(f)
                       ' The message box form is found by its type name, and its text is read from
                       ' the non-public msgbox_text field through reflection.
                       read(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                       f.Close()
                   End Sub)
    End Sub
End Module

''' <summary>A small SMTP server on 127.0.0.1:25 that keeps each message it receives, with its commands.</summary>
Public Class SmtpServer
    Implements IDisposable
    ''' <summary>
    ''' Listens on loopback port 25 only.
    ''' </summary>
    Private ReadOnly listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 25)
    Public ReadOnly Received As New List(Of String)

    Public Sub New()
        ' ReuseAddress lets a new server bind right after an earlier one has stopped.
        listener.Server.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.ReuseAddress, True)
        listener.Start()
        ' Serves on a background thread so that it does not keep the test process alive.
        Call New Threading.Thread(AddressOf Serve) With {.IsBackground = True}.Start()
    End Sub

    Private Sub Serve()
        Try
            Do
                ' Serves one client at a time. It greets with 220, answers EHLO with two 250 lines
                ' and answers every other command except DATA with "250 ok". QUIT or a closed
                ' connection ends the session.
                Using c As Net.Sockets.TcpClient = listener.AcceptTcpClient(), s As Net.Sockets.NetworkStream = c.GetStream(),
                      r As New StreamReader(s), w As New StreamWriter(s) With {.AutoFlush = True, .NewLine = vbCrLf}
                    w.WriteLine("220 localhost")
                    Dim log As New Text.StringBuilder
                    Dim line As String = r.ReadLine()
                    Do Until line Is Nothing OrElse line.StartsWith("QUIT")
                        log.AppendLine(line)
                        If line.StartsWith("EHLO") Then
                            w.WriteLine("250-localhost" & vbCrLf & "250 DSN")
                        ElseIf line.StartsWith("DATA") Then
                            w.WriteLine("354 go on")
                            ' After 354, lines are logged until a lone "." ends the message. The
                            ' whole log of that session so far is then stored as one entry.
                            Do
                                line = r.ReadLine()
                                log.AppendLine(line)
                            Loop Until line = "."
                            ' Received is locked because the test reads it from another thread.
                            SyncLock Received
                                Received.Add(log.ToString())
                            End SyncLock
                            w.WriteLine("250 ok")
                        Else
                            w.WriteLine("250 ok")
                        End If
                        line = r.ReadLine()
                    Loop
                    w.WriteLine("221 bye")
                End Using
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes the blocked AcceptTcpClient throw; the empty Catch swallows
        ' this, which ends the serving thread.
        listener.Stop()
    End Sub
End Class

''' <summary>A real FTP server (Python's pyftpdlib) on a free local port, with a user and a folder of its own.</summary>
Public Class FtpServer
    Implements IDisposable
    Public ReadOnly Root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "cc-ftp-" & Guid.NewGuid().ToString("N"))).FullName
    Public ReadOnly Address As String
    Private ReadOnly server As Process

    Public Sub New()
        ' Binding to port 0 lets the system pick a free port, which is read and then released for
        ' the FTP server to use.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Address = "127.0.0.1:" & port
        ' Runs pyftpdlib with write permission (-w) for the user and password that the tests
        ' configure, rooted at Root.
        server = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & port & " -w -u user -P secret -d " & Root) With {.UseShellExecute = False, .RedirectStandardError = True})
        ' Tries to connect up to 100 times, 100 ms apart, so the constructor returns once the
        ' server is listening or after about 10 seconds.
        For i As Integer = 1 To 100
            Try
                Using New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub
End Class
