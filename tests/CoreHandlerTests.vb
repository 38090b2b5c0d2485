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

Public Class ImageAndHistoryTests
    Inherits ProgramTest

    <Fact>
    Public Sub ImageIsSavedUnderTheMaskInTheChosenFormat()
        AppSettings.FileNameMask = "'img'#'!items counter!'"
        AppSettings.ImagesFormat = "PNG"
        currImgFormat = Imaging.ImageFormat.Png
        ' Mono's clipboard gives no image back, so the caught image is handed on as CatchClipboard does.
        CoreHandler.CatchImage(New Bitmap(20, 10))
        Using img As Image = Image.FromFile(Folder & "/images/img00001.png")
            Assert.Equal(Imaging.ImageFormat.Png.Guid, img.RawFormat.Guid)
            Assert.Equal(New Size(20, 10), img.Size)
        End Using
        Dim clip As ClipboardItem = CoreHandler.ItemList(0)
        Assert.Equal(ItemTypes.image, clip.ItemType)
        Assert.True(File.Exists(clip.FileName))
    End Sub

    <Fact>
    Public Sub HistoryKeepsTheNewestAndRemovesFilesOfTheOthers()
        Dim removed As Integer = 0
        AddHandler CoreHandler.ItemRemoved, Sub() removed += 1
        AppSettings.HistoryListSize = 5
        For i As Integer = 1 To 7
            Clipboard.SetText("clip " & i)
            CoreHandler.CatchClipboard()
        Next
        Assert.Equal({"clip 7", "clip 6", "clip 5", "clip 4", "clip 3"}, CoreHandler.ItemList.Select(Function(c) c.SimpleText))
        Assert.Equal(5, Directory.GetFiles(strWorkingFolder).Length)
        Dim clip As ClipboardItem = CoreHandler.ItemList(2)
        CoreHandler.RemoveItem(clip)
        Assert.False(File.Exists(clip.FileName))
        Assert.Equal(4, CoreHandler.ItemList.Count)
        Assert.Equal(3, removed)
    End Sub

    <Fact>
    Public Sub LastClipOnlyKeepsOneClipInTheFile()
        savelastcliponly = True
        AppSettings.InsertDelimiter = False
        Clipboard.SetText("old")
        CoreHandler.CatchClipboard()
        Clipboard.SetText("new")
        CoreHandler.CatchClipboard()
        Assert.Equal("new" & vbCrLf, File.ReadAllText(AppSettings.TextFile))
    End Sub
End Class

Public Class SettingsAndMaskTests
    Inherits ProgramTest

    <Fact>
    Public Sub SettingsLastAcrossARestart()
        AppSettings.MailServer = "mail.example"
        AppSettings.HistoryLocation = New Point(30, 40)
        AppSettings.ImagesFormat = "GIF"
        AppSettings.Save()
        Global.clipboardcatcher.My.MyApplication.LoadGlobals()
        Assert.Equal("mail.example", AppSettings.MailServer)
        Assert.Equal(New Point(30, 40), AppSettings.HistoryLocation)
        Assert.Equal(Imaging.ImageFormat.Gif, currImgFormat)
    End Sub

    <Fact>
    Public Sub MasksTakeTheCounterAndSeparator()
        AppSettings.ItemsCounter = 42
        AppSettings.FileNameMask = "'img'dd#d'!items counter!'"
        AppSettings.TextDelimiter = "dd#d"
        Dim d As New Date(2024, 3, 5)
        Assert.Equal("img05500042", GetFileName(d))
        Assert.Equal("055", GetTextDelimiter(d))
        Assert.Equal("00042", GetMaskedText("'!items counter!'"))
        Assert.Throws(Of FormatException)(Function() GetMaskedText("'open"))
    End Sub
End Class
