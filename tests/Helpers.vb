<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Fresh globals in a temporary application folder, as the program's start-up fills them.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "cc-test-" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        strAppFolder = Folder
        strWorkingFolder = Folder & "\files"
        Global.clipboardcatcher.My.MyApplication.LoadGlobals()
        AppSettings.TextFile = Folder & "\clipboard.txt"
        AppSettings.ImagesDir = Folder & "\images"
        savelastcliponly = False
    End Sub

    ''' <summary>Closes the windows the test left open.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub
End Class

''' <summary>Answers windows that a job opens while the test waits (a modal one would block it).</summary>
Public Module Answers
    Public Sub AnswerNext(ByVal isIt As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso isIt(x))
                               If f Is Nothing Then Exit Sub
                               t.Dispose()
                               act(f)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Closes the next message box and hands on its text.</summary>
    Public Sub AnswerMessageBox(ByVal read As Action(Of String))
        AnswerNext(Function(f) f.GetType().Name = "MessageBoxForm",
                   Sub(f)
                       read(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                       f.Close()
                   End Sub)
    End Sub
End Module
