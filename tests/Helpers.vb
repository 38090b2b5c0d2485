<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Fresh globals in a temporary application folder, as the program's start-up fills them.</summary>
Public MustInherit Class ProgramTest
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "cc-test-" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        strAppFolder = Folder
        strWorkingFolder = Folder & "\files"
        Global.clipboardcatcher.My.MyApplication.LoadGlobals()
        AppSettings.TextFile = Folder & "\clipboard.txt"
        AppSettings.ImagesDir = Folder & "\images"
        savelastcliponly = False
    End Sub
End Class
