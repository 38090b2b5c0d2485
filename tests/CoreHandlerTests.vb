Public Class CoreHandlerTests
    Inherits ProgramTest

    <Fact>
    Public Sub TextIsAppendedAfterTheDelimiter()
        AppSettings.TextDelimiter = "'--'yyyy"
        Clipboard.SetText("first")
        CoreHandler.CatchClipboard()
        Clipboard.SetText("second")
        CoreHandler.CatchClipboard()
        Dim y As String = Now.Year.ToString()
        Assert.Equal("--" & y & vbCrLf & "first" & vbCrLf & "--" & y & vbCrLf & "second" & vbCrLf, File.ReadAllText(AppSettings.TextFile))
        Assert.Equal("second", CoreHandler.ItemList(0).SimpleText)
        Assert.Equal(3, AppSettings.ItemsCounter)
    End Sub
End Class
