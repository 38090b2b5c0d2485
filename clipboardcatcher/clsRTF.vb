' Locates an RTF string's font table, color table and header by counting braces, then merges one
' document's fonts, colors and body text into another. Every public method except mergeItem first
' runs AnalizeRTF, which overwrites the shared fields, so each method reads insertTo's positions
' before analyzing insertFrom. The \fN and color renumbering that InsertFontTable and
' InsertColorTable apply to insertFrom only reaches the merged text if InsertNewText runs
' afterwards. mergeItem is separate and pastes the clipboard into the settings' text file.
Option Explicit On

Public Class clsRTF
    ''' <summary>
    ''' fontTableStart is the first index after "{\fonttbl" and fontTableEnd is the index of the
    ''' table's matching "}"; fontTable is the text between them, less the character just before
    ''' that brace.
    ''' </summary>
    Friend fontTable As String = ""
    Friend fontTableStart As Integer = 0
    Friend fontTableEnd As Integer = 0
    Friend lastFontDef As String = ""
    Friend lastFontIndex As Integer

    ''' <summary>
    ''' colorTable holds "\colortbl" and its entries without braces; when there is no color table,
    ''' both positions equal fontTableEnd.
    ''' </summary>
    Friend colorTable As String = ""
    Friend colorTableStart As Integer = 0
    Friend colorTableEnd As Integer = 0

    ''' <summary>
    ''' header runs from "{\rtf" through the closing brace of whichever table ends later, so
    ''' everything after headerEnd is body text.
    ''' </summary>
    Friend header As String = ""
    Friend headerStart As Integer = 0
    Friend headerEnd As Integer = 0

    Sub New(ByRef rtf As String)
        AnalizeRTF(rtf)
    End Sub

    Private Sub AnalizeRTF(ByRef rtf As String)
        ' brc starts at 1 for the brace already passed, and nested groups raise and lower it. For
        ' "{\fonttbl{\f0 Arial;}}" the inner "}" leaves 1 and the outer one reaches 0, ending the
        ' loop.
        Dim i As Integer = rtf.IndexOf("{\fonttbl")
        Dim brc As Integer
        If i <> -1 Then
            brc = 1
            i = i + "{\fonttbl".Length
            fontTableStart = i
            Do While i < (rtf.Length - 1)
                If rtf.Substring(i, 1) = "{" Then brc += 1
                If rtf.Substring(i, 1) = "}" Then brc -= 1
                If rtf.Substring(i, 1) = "}" And brc = 0 Then Exit Do
                i = i + 1
            Loop
            fontTableEnd = i
            fontTable = rtf.Substring(fontTableStart, (i - fontTableStart - 1))
        End If

        i = rtf.IndexOf("{\colortbl")
        If i <> -1 Then
            brc = 1
            ' Only "{" is skipped, so colorTableStart points at "\colortbl"; the loop steps before
            ' testing.
            i = i + 1
            colorTableStart = i
            Do While (i < rtf.Length)
                i += 1
                If rtf.Substring(i, 1) = "{" Then brc += 1
                If rtf.Substring(i, 1) = "}" Then brc -= 1
                If rtf.Substring(i, 1) = "}" And brc = 0 Then Exit Do
            Loop
            colorTableEnd = i
            colorTable = rtf.Substring(colorTableStart, (i - colorTableStart))
        Else
            ' Without a color table, InsertColorTable uses fontTableEnd as the spot for a new one.
            colorTableStart = fontTableEnd
            colorTableEnd = colorTableStart
            colorTable = ""
        End If

        headerStart = rtf.IndexOf("{\rtf")
        If fontTableEnd > colorTableEnd Then
            headerEnd = fontTableEnd
        Else
            headerEnd = colorTableEnd
        End If
        header = rtf.Substring(headerStart, (headerEnd - headerStart) + 1)

        lastFontDef = GetLastFontDef(fontTable)
        lastFontIndex = GetLastFontIndex(lastFontDef)
    End Sub

    Private Function GetLastFontDef(ByVal fntTable As String) As String
        ' The last "{" opens the final font definition; with none, the whole text comes back.
        Dim i As Integer = fntTable.LastIndexOf("{")
        If i = -1 Then
            Return fntTable
        Else
            Return fntTable.Substring(i, fntTable.Length - i)
        End If
    End Function

    Public Sub InsertFontTable(ByRef insertTo As String, ByRef insertFrom As String) 'should be only one font
        Dim idx1 As Integer
        AnalizeRTF(insertTo)
        Dim curIndex As Integer = fontTableEnd
        Dim fontIndex As Integer = GetLastFontIndex(fontTable) + 1

        AnalizeRTF(insertFrom)

        ' "{\f0\fnil Arial;}{\f1 Times;" yields "\f0\fnil Arial;" and "\f1 Times;", one entry per
        ' font.
        Dim arrayOfBraces() As String = fontTable.Replace("\fonttbl", "").Trim(New Char() {"{", "}"}).Split(New String() {"}{"}, StringSplitOptions.RemoveEmptyEntries)
        Dim tmpStr As String

        For Each tmpStr In arrayOfBraces
            ' Searches positions 1 to 5 for the "\" or space that ends "\fN", so "\f0" is cut; if
            ' neither appears there, idx1 is -1 and Remove throws.
            idx1 = tmpStr.IndexOfAny(New Char() {"\", " "}, 1, 5)
            tmpStr = tmpStr.Remove(0, idx1)
            ' curIndex never moves, so each later definition lands before the earlier ones.
            insertTo = insertTo.Insert(curIndex, "{\f" & fontIndex.ToString & " " & tmpStr & "}")

            Dim exp As New Text.RegularExpressions.Regex("\\f\d+\s?")
            ' Every \fN in the content, with its delimiting space if any, is renumbered to the new
            ' index, and the header comes from insertFrom because getContent analyzed it last.
            insertFrom = header & exp.Replace(getContent(insertFrom), "\f" & fontIndex.ToString & " ") & "}"
            ' Each pass renumbers every \fN again, so with several fonts all references end up on
            ' the last index.
            fontIndex += 1
        Next

    End Sub

    Public Sub InsertColorTable(ByRef insertTo As String, ByRef insertFrom As String) 'should be only one color
        AnalizeRTF(insertTo)
        Dim curIndex As Integer = colorTableEnd
        Dim hasColorTable As Boolean = (colorTable <> "")
        ' Counts ";"-terminated entries, auto entry included.
        Dim colorCount As Integer = colorTable.Split(";"c).Length - 1

        AnalizeRTF(insertFrom)
        Dim entries As String = colorTable.Replace("\colortbl", "").TrimStart()
        ' An auto entry (an empty one first) is insertTo's own; \cf0 keeps pointing at it.
        Dim autoEntry As Integer = If(entries.StartsWith(";"), 1, 0)
        ' Without a color table of its own, insertTo gets insertFrom's whole group after its font table.
        If hasColorTable Then
            ' Only the colors join insertTo's table, after its own, and insertFrom's color numbers
            ' follow them; a second \colortbl keyword would break it.
            insertTo = insertTo.Insert(curIndex, entries.Substring(autoEntry))
            ' With insertTo at "\colortbl ;\red255\green0\blue0;" (colorCount 2) and insertFrom
            ' starting with ";", \cf1 becomes 1+2-1 = 2, the appended color.
            insertFrom = Text.RegularExpressions.Regex.Replace(insertFrom, "\\(cf|cb|highlight)(\d+)", Function(m) "\" & m.Groups(1).Value & If(m.Groups(2).Value = "0" And autoEntry = 1, 0, CInt(m.Groups(2).Value) + colorCount - autoEntry))
        ElseIf colorTable <> "" Then
            ' curIndex holds insertTo's fontTableEnd here, so +1 places the group after the font
            ' table's "}".
            insertTo = insertTo.Insert(curIndex + 1, "{" & colorTable & "}")
        End If
    End Sub

    Public Sub InsertNewText(ByRef insertTo As String, ByRef insertFrom As String)
        AnalizeRTF(insertFrom)
        ' The copied text runs from just after insertFrom's header up to its last closing brace, and
        ' goes in just before insertTo's.
        insertTo = insertTo.Insert(insertTo.LastIndexOf("}"), insertFrom.Substring(headerEnd + 1, insertFrom.LastIndexOf("}") - headerEnd - 1))
    End Sub

    ''' <summary>
    ''' "{\f2\froman Times;" parses "2"; for "{\f3 Courier;" no "\" follows, the first Parse throws,
    ''' and the text up to the space gives 3.
    ''' </summary>
    Private Function GetLastFontIndex(ByVal fontDef As String) As Integer
        Dim idxStart As Integer
        fontDef = fontDef.Replace("\fonttbl", "")
        idxStart = fontDef.LastIndexOf("{\f") + 3
        Try
            Return Integer.Parse(fontDef.Substring(idxStart, fontDef.IndexOf("\", idxStart) - idxStart))
        Catch ex As Exception
            Return Integer.Parse(fontDef.Substring(idxStart, fontDef.IndexOf(" ", idxStart) - idxStart))
        End Try
    End Function

    Public Function getContent(ByRef s As String) As String
        AnalizeRTF(s)
        ' Trim strips every leading and trailing brace, including the document's closing one,
        ' which callers add back.
        Return s.Substring(headerEnd + 1).Trim(New Char() {"{", "}"})
    End Function

    Public Sub mergeItem()
        ' A hidden RichTextBox appends the clipboard to the end of AppSettings.TextFile and saves
        ' it back as RTF, without using any field.
        Dim rtf As New System.Windows.Forms.RichTextBox
        rtf.LoadFile(AppSettings.TextFile)
        rtf.SelectionStart = rtf.Text.Length
        rtf.SelectionLength = 0
        rtf.Paste()
        rtf.SaveFile(AppSettings.TextFile, RichTextBoxStreamType.RichText)
        rtf.Dispose()
        rtf = Nothing
    End Sub
End Class
