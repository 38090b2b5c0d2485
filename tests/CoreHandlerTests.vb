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

Public Class RtfCatchTests
    Inherits ProgramTest

    <Fact>
    Public Sub RtfClipsStayOneRtfDocument()
        AppSettings.FileFormat = "RTF"
        AppSettings.TextFile = Folder & "\clipboard.rtf"
        AppSettings.TextDelimiter = "'--'"
        For Each word As String In {"alpha", "beta", "gamma"}
            Dim dObj As New DataObject
            dObj.SetText(word, TextDataFormat.Text)
            dObj.SetText("{\rtf1\ansi{\fonttbl{\f0\fswiss Arial;}}{\colortbl ;\red255\green0\blue0;}\f0\cf1 " & word & "\par" & vbCrLf & "}", TextDataFormat.Rtf)
            Clipboard.SetDataObject(dObj)
            CoreHandler.CatchClipboard()
        Next
        Dim doc As String = File.ReadAllText(AppSettings.TextFile)
        Assert.Equal(ItemTypes.rtf, CoreHandler.ItemList(0).ItemType)
        ' One document: its first group closes at the very end.
        Dim depth As Integer = 0
        For i As Integer = 0 To doc.TrimEnd().Length - 1
            If doc(i) = "{"c Then depth += 1
            If doc(i) = "}"c Then depth -= 1
            If depth = 0 Then Assert.Equal(doc.TrimEnd().Length - 1, i)
        Next
        Using r As New RichTextBox
            r.Rtf = doc
            Assert.Equal("--" & vbLf & "alpha" & vbLf & "--" & vbLf & "beta" & vbLf & "--" & vbLf & "gamma", r.Text.Trim())
        End Using
    End Sub
End Class
