''' <summary>
''' Drives CoreHandler's catch path directly: each test sets AppSettings fields, puts data on the
''' clipboard, calls CatchClipboard or CatchImage, and then checks the written text or image file,
''' the ItemList and the counters. In ItemList, index 0 holds the newest clip. Before each test,
''' ProgramTest's constructor points the globals at a new temporary folder and reloads them.
''' RtfCatchTests also runs the built program as a separate mono process, fed by xclip, to check
''' that text copied in other programs is caught. SettingsAndMaskTests covers saving and reloading
''' settings and the mask helpers that build file names and delimiters.
''' </summary>
Public Class CoreHandlerTests
    Inherits ProgramTest

    <Fact>
    Public Sub TextIsAppendedAfterTheDelimiter()
        ' The quoted part of the delimiter is literal and yyyy becomes the current year, which is
        ' why the expected file is built from "--" and Now.Year.
        AppSettings.TextDelimiter = "'--'yyyy"
        Clipboard.SetText("first")
        CoreHandler.CatchClipboard()
        Clipboard.SetText("second")
        CoreHandler.CatchClipboard()
        Dim y As String = Now.Year.ToString()
        ' Each catch appends the delimiter line, then the text, each ending in CRLF, so two
        ' catches give four lines with the oldest clip first.
        Assert.Equal("--" & y & vbCrLf & "first" & vbCrLf & "--" & y & vbCrLf & "second" & vbCrLf, File.ReadAllText(AppSettings.TextFile))
        ' ItemList runs newest first, so index 0 holds the second text.
        Assert.Equal("second", CoreHandler.ItemList(0).SimpleText)
        Assert.Equal(3, AppSettings.ItemsCounter)
    End Sub
End Class

Public Class RtfCatchTests
    Inherits ProgramTest

    <Fact>
    Public Sub RtfClipsStayOneRtfDocument()
        ' With the RTF format, a clip that offers RTF is merged into one RTF document at TextFile.
        ' The delimiter has no date part, so each separator line is just "--".
        AppSettings.FileFormat = "RTF"
        AppSettings.TextFile = Folder & "\clipboard.rtf"
        AppSettings.TextDelimiter = "'--'"
        For Each word As String In {"alpha", "beta", "gamma"}
            ' Every clip carries the same font and color tables, and its plain text is the word
            ' itself.
            CatchRtf(word, "{\rtf1\ansi{\fonttbl{\f0\fswiss Arial;}}{\colortbl ;\red255\green0\blue0;}\f0\cf1 " & word & "\par" & vbCrLf & "}")
        Next
        ' A clip that offers RTF is recorded with ItemType rtf, even though plain text is offered
        ' too.
        Assert.Equal(ItemTypes.rtf, CoreHandler.ItemList(0).ItemType)
        ' RichTextBox.Text separates paragraphs with LF, hence vbLf here. Trim drops the text left
        ' by the final paragraph mark.
        Assert.Equal("--" & vbLf & "alpha" & vbLf & "--" & vbLf & "beta" & vbLf & "--" & vbLf & "gamma", DocumentText().Trim())
    End Sub

    <Fact>
    Public Sub MergedClipKeepsItsColorAndFont()
        AppSettings.FileFormat = "RTF"
        AppSettings.TextFile = Folder & "\clipboard.rtf"
        ' With no delimiter, the document text is just the two clip words.
        AppSettings.InsertDelimiter = False
        ' Each clip numbers its only font f0 and its only color cf1, but the tables differ, so the
        ' merge must renumber the second clip's references.
        For Each clip As String In {"{\fonttbl{\f0\fswiss Arial;}}{\colortbl ;\red255\green0\blue0;}\f0\cf1 red", "{\fonttbl{\f0\fmodern Courier;}}{\colortbl ;\red0\green0\blue255;}\f0\fs20\cf1 blue"}
            CatchRtf("x", "{\rtf1\ansi" & clip & "\par}")
        Next
        Assert.Equal("red" & vbLf & "blue", DocumentText().Trim())
        Dim doc As String = File.ReadAllText(AppSettings.TextFile)
        ' The blue entry must follow the red one in a single color table, so the second clip's cf1
        ' has to point at the second entry.
        Assert.Contains("{\colortbl ;\red255\green0\blue0;\red0\green0\blue255;}", doc)
        ' The second clip's f0 must show up as f1, followed by its own fs20 size.
        Assert.Contains("\f1 \fs20", doc)
        ' Reading the document back and selecting "blue" proves that the renumbered color
        ' reference reaches the blue entry, not the red one.
        Using r As New RichTextBox
            r.Rtf = doc
            r.Select(r.Text.IndexOf("blue"), 4)
            Assert.Equal(Color.Blue.ToArgb(), r.SelectionColor.ToArgb())
        End Using
    End Sub

    ''' <summary>Catches a clip that offers both plain text and RTF, as a word processor's does.</summary>
    Private Shared Sub CatchRtf(ByVal text As String, ByVal rtf As String)
        ' A DataObject holding both plain text and RTF lets CatchClipboard see the RTF format, as
        ' the ItemType assert expects.
        Dim dObj As New DataObject
        dObj.SetText(text, TextDataFormat.Text)
        dObj.SetText(rtf, TextDataFormat.Rtf)
        Clipboard.SetDataObject(dObj)
        CoreHandler.CatchClipboard()
    End Sub

    ''' <summary>The text of the RTF text file, which must be one document: its first group closes at the very end.</summary>
    Private Shared Function DocumentText() As String
        Dim doc As String = File.ReadAllText(AppSettings.TextFile)
        ' Tracks brace depth over the trimmed document. Depth returns to zero only when a
        ' top-level group closes, so a zero before the last character means a second top-level
        ' group. For example, "{a}{b}" reaches zero at index 2 and fails against the expected
        ' index 5.
        Dim depth As Integer = 0
        For i As Integer = 0 To doc.TrimEnd().Length - 1
            If doc(i) = "{"c Then depth += 1
            If doc(i) = "}"c Then depth -= 1
            If depth = 0 Then Assert.Equal(doc.TrimEnd().Length - 1, i)
        Next
        ' Loading the document into a RichTextBox yields its visible text without control words.
        Using r As New RichTextBox
            r.Rtf = doc
            Return r.Text
        End Using
    End Function

    Private Shared Sub CopyInOtherProgram(ByVal text As String)
        ' xclip runs as a separate process, so the text is owned by another program. Closing its
        ' standard input ends the text it reads, and WaitForExit holds the test until that process
        ' exits.
        Using p As Process = Process.Start(New ProcessStartInfo("xclip", "-selection clipboard") With {.UseShellExecute = False, .RedirectStandardInput = True})
            p.StandardInput.Write(text)
            p.StandardInput.Close()
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the program, catching from its start, with these settings and what another program
    ''' copied. It runs on its own: Mono fails to read xclip's text once this process has set the clipboard.
    ''' </summary>
    Private Function StartProgram(ByVal copied As String) As Process
        ' The copy is made before the program starts, so the text is already on the clipboard when
        ' it launches with SaveOnstart set.
        CopyInOtherProgram(copied)
        AppSettings.SaveOnstart = True
        ' Settings are saved under Folder/clipboardcatcher, and the child process gets Folder as
        ' HOME. The test relies on the child finding its settings there.
        strAppFolder = Folder & "/clipboardcatcher"
        AppSettings.Save()
        ' The program's own assembly is run under mono with -start -hide; the path is quoted in
        ' case it contains spaces.
        Dim start As New ProcessStartInfo("mono", """" & GetType(clsCoreHandler).Assembly.Location & """ -start -hide") With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = Folder
        Return Process.Start(start)
    End Function

    Private Sub WaitForTextFileToHold(ByVal text As String)
        ' Polls every 100 ms for up to 30 seconds. On timeout it returns quietly, and the asserts
        ' that follow report the failure.
        Dim until As Date = Now.AddSeconds(30)
        Do Until (File.Exists(AppSettings.TextFile) AndAlso File.ReadAllText(AppSettings.TextFile).Contains(text)) OrElse Now > until
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    <Fact>
    Public Sub TextOfOtherProgramsIsCaughtInTheFilesFormat()
        AppSettings.FileFormat = "RTF"
        AppSettings.TextFile = Folder & "/clipboard.rtf"
        Using program As Process = StartProgram("rtf clip one")
            WaitForTextFileToHold("rtf clip one")
            ' This copy is made while the program is running, so it checks that later changes are
            ' caught, not only the clip present at start.
            CopyInOtherProgram("rtf clip two")
            WaitForTextFileToHold("rtf clip two")
            program.Kill()
        End Using
        Dim text As String = DocumentText()
        ' Both clips must be in the same document, with the second after the first.
        Assert.True(text.IndexOf("rtf clip one") >= 0 AndAlso text.IndexOf("rtf clip two") > text.IndexOf("rtf clip one"), text)
        ' The run is repeated with the HTML format and a new file.
        AppSettings.FileFormat = "HTML"
        AppSettings.TextFile = Folder & "/clipboard.html"
        Using program As Process = StartProgram("html clip")
            WaitForTextFileToHold("html clip")
            program.Kill()
        End Using
        Assert.Contains("html clip", File.ReadAllText(AppSettings.TextFile))
    End Sub
End Class

Public Class ImageAndHistoryTests
    Inherits ProgramTest

    <Fact>
    Public Sub ImageIsSavedUnderTheMaskInTheChosenFormat()
        ' The mask gives "img" plus the counter padded to five digits, so the first image is saved
        ' as img00001.png. currImgFormat is set alongside, matching what LoadGlobals derives from
        ' ImagesFormat.
        AppSettings.FileNameMask = "'img'#'!items counter!'"
        AppSettings.ImagesFormat = "PNG"
        currImgFormat = Imaging.ImageFormat.Png
        ' Mono's clipboard gives no image back, so the caught image is handed on as CatchClipboard does.
        CoreHandler.CatchImage(New Bitmap(20, 10))
        ' Reading the file back checks both the real encoding, through RawFormat, and the bitmap
        ' size.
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
        ' The handler counts every ItemRemoved event raised from here on.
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
        ' Three removals: the two oldest clips trimmed while catching with a list size of 5, plus
        ' the explicit RemoveItem.
        Assert.Equal(3, removed)
    End Sub

    <Fact>
    Public Sub LastClipOnlyKeepsOneClipInTheFile()
        ' With savelastcliponly, each catch rewrites the text file instead of appending, so only
        ' the newest text and its line break remain.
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
        ' Save followed by LoadGlobals reads the settings back from the folder. On load,
        ' ImagesFormat "GIF" must also be turned into currImgFormat.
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
        ' Worked example: dd gives "05" and d gives "5" for day 5. The '#' adds nothing in either
        ' expected result, and the counter 42 is padded to "00042", so the file name is
        ' img05500042.
        AppSettings.ItemsCounter = 42
        AppSettings.FileNameMask = "'img'dd#d'!items counter!'"
        AppSettings.TextDelimiter = "dd#d"
        Dim d As New Date(2024, 3, 5)
        Assert.Equal("img05500042", GetFileName(d))
        Assert.Equal("055", GetTextDelimiter(d))
        Assert.Equal("00042", GetMaskedText("'!items counter!'"))
        ' A quote that never closes makes the mask invalid and throws FormatException.
        Assert.Throws(Of FormatException)(Function() GetMaskedText("'open"))
    End Sub
End Class
