Imports System.IO
Imports System.Drawing.Imaging

''' <summary>
''' Catches what is on the clipboard (the main window calls CatchClipboard when it changes): an
''' image is saved in the images folder, text is added to the text file. Every clip joins ItemList,
''' newest first, with its own file in strWorkingFolder.
''' </summary>
Public Class clsCoreHandler
    Friend ItemList As New List(Of ClipboardItem)

    Friend Event SuccessOnImage(ByVal clip As ClipboardItem)
    Friend Event SuccessOnText(ByVal clip As ClipboardItem)
    Friend Event ItemRemoved()

    Friend Sub CatchClipboard()
        Dim img As Image = Clipboard.GetImage()
        If img IsNot Nothing Then
            CatchImage(img)
        ElseIf Clipboard.ContainsText() Then
            CatchText()
        End If
    End Sub

    Friend Sub CatchImage(ByVal img As Image)
        Directory.CreateDirectory(AppSettings.ImagesDir)
        Dim ext As String = AppSettings.ImagesFormat.ToLower
        Dim fName As String = AppSettings.ImagesDir & "\" & GetFileName(Now) & "." & ext
        ' Saved through a stream, so the path is the program's own (Mono maps its backslashes).
        Using fs As New FileStream(fName, FileMode.Create)
            If currImgFormat.Equals(ImageFormat.Jpeg) Then
                Dim params As New EncoderParameters(1)
                params.Param(0) = New EncoderParameter(Encoder.Quality, CLng(AppSettings.ImageQuality))
                img.Save(fs, ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid), params)
            Else
                img.Save(fs, currImgFormat)
            End If
        End Using
        If AppSettings.MergeImages AndAlso AppSettings.FileFormat = "RTF" Then
            If Not File.Exists(AppSettings.TextFile) Then NewRtf("").SaveFile(AppSettings.TextFile)
            Call New clsRTF(File.ReadAllText(AppSettings.TextFile)).mergeItem()
        End If
        If AppSettings.EditImage AndAlso AppSettings.ImageEditor <> "" Then
            Process.Start(AppSettings.ImageEditor, """" & fName & """")
        End If
        Dim clip As New ClipboardItem
        clip.ItemType = ItemTypes.image
        clip.Image = img
        clip.FileName = WorkingFileName(ext)
        File.Copy(fName, clip.FileName, True)
        AddClip(clip)
        RaiseEvent SuccessOnImage(clip)
    End Sub

    Private Sub CatchText()
        Dim clip As New ClipboardItem
        clip.ItemType = ItemTypes.text
        clip.SimpleText = Clipboard.GetText()
        Dim fmt As TextDataFormat = TextDataFormat.UnicodeText
        Dim ext As String = "txt"
        Select Case AppSettings.FileFormat
            Case "HTML" : fmt = TextDataFormat.Html : ext = "html"
            Case "RTF" : fmt = TextDataFormat.Rtf : ext = "rtf"
            Case "CSV" : fmt = TextDataFormat.CommaSeparatedValue : ext = "csv"
        End Select
        ' Some programs' text is offered in every format: RTF must begin as RTF, HTML and CSV be there.
        Dim given As String = If(Clipboard.ContainsText(fmt), Clipboard.GetText(fmt), "")
        If given <> "" AndAlso (fmt <> TextDataFormat.Rtf OrElse given.StartsWith("{\rtf")) Then
            clip.OriginalText = given
            If fmt = TextDataFormat.Rtf Then clip.ItemType = ItemTypes.rtf
        Else
            ' Plain text instead of the file's format.
            clip.OriginalText = clip.SimpleText
            ext = "txt"
        End If

        Dim delim As String = ""
        If AppSettings.InsertDelimiter Then delim = GetTextDelimiter(Now)
        If AppSettings.FileFormat = "RTF" Then
            Dim rtf As String = clip.OriginalText
            If clip.ItemType <> ItemTypes.rtf Then rtf = NewRtf(rtf).Rtf
            AppendRtf(If(delim = "", Nothing, NewRtf(delim).Rtf), rtf)
        Else
            Dim entry As String = If(delim = "", "", delim & vbCrLf) & clip.OriginalText & vbCrLf
            If savelastcliponly Then File.WriteAllText(AppSettings.TextFile, entry) Else File.AppendAllText(AppSettings.TextFile, entry)
        End If

        clip.FileName = WorkingFileName(ext)
        File.WriteAllText(clip.FileName, clip.OriginalText)
        AddClip(clip)
        RaiseEvent SuccessOnText(clip)
    End Sub

    ''' <summary>
    ''' Adds the delimiter (if any) and the clip to the RTF text file through clsRTF, so the file
    ''' stays one RTF document. A missing or empty file, or savelastcliponly, starts it anew.
    ''' </summary>
    Private Sub AppendRtf(ByVal delimRtf As String, ByVal clipRtf As String)
        Dim doc As String = Nothing
        If Not savelastcliponly AndAlso File.Exists(AppSettings.TextFile) Then doc = File.ReadAllText(AppSettings.TextFile)
        For Each piece As String In New String() {delimRtf, clipRtf}
            If piece Is Nothing Then Continue For
            ' Whatever follows the document's closing brace (a line end, a null) is left out.
            piece = piece.Substring(0, piece.LastIndexOf("}") + 1)
            If String.IsNullOrEmpty(doc) Then
                doc = piece
            Else
                Dim r As New clsRTF(piece)
                r.InsertFontTable(doc, piece)
                r.InsertColorTable(doc, piece)
                r.InsertNewText(doc, piece)
            End If
        Next
        File.WriteAllText(AppSettings.TextFile, doc)
    End Sub

    Private Function NewRtf(ByVal text As String) As RichTextBox
        Dim r As New RichTextBox
        r.Text = text
        Return r
    End Function

    Private Function WorkingFileName(ByVal ext As String) As String
        Directory.CreateDirectory(strWorkingFolder)
        Return strWorkingFolder & "\" & Now.ToString("yyyyMMddHHmmssfff") & "_" & counter & "." & ext
    End Function

    Private Sub AddClip(ByVal clip As ClipboardItem)
        ItemList.Insert(0, clip)
        AdjustListSize()
        AppSettings.ItemsCounter += 1
        counter += 1
        If AppSettings.SoundOnSave <> "" Then
            Try
                PlaySound(AppSettings.SoundOnSave)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>Trims the list to HistoryListSize; the oldest clips go, with their files.</summary>
    Friend Sub AdjustListSize()
        Dim removed As Boolean = False
        Do While ItemList.Count > AppSettings.HistoryListSize
            File.Delete(ItemList(ItemList.Count - 1).FileName)
            ItemList.RemoveAt(ItemList.Count - 1)
            removed = True
        Loop
        If removed Then RaiseEvent ItemRemoved()
    End Sub

    Friend Sub RemoveItem(ByVal clip As ClipboardItem)
        ItemList.Remove(clip)
        File.Delete(clip.FileName)
        RaiseEvent ItemRemoved()
    End Sub
End Class
