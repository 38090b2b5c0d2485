Imports System.Reflection

Public Class HistoryWindowTests
    Inherits ProgramTest

    ''' <summary>
    ''' A main window is created for each test; Open shows it and opens the history window through
    ''' tray action 2.
    ''' </summary>
    Private ReadOnly Main As New frmClipboardCatcher

    Private Sub Catch3()
        ' Two texts and then an image, so the list reads newest first: the image, "two", "one".
        For Each t As String In {"one", "two"}
            Clipboard.SetText(t)
            CoreHandler.CatchClipboard()
        Next
        CoreHandler.CatchImage(New Bitmap(8, 8))
    End Sub

    Private Function Open() As frmClipboardContent
        Main.Show()
        ' Exactly one history window must be open after the tray action.
        Main.RunTrayAction(2)
        Return Application.OpenForms.OfType(Of frmClipboardContent)().Single()
    End Function

    Private Shared Sub Invoke(ByVal target As Object, ByVal name As String, ByVal e As EventArgs)
        ' Calls a non-public handler by name through reflection with a Nothing sender, for events
        ' the test cannot raise through the control.
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {Nothing, e})
    End Sub

    <Fact>
    Public Sub ListsClipsNewestFirstAndPreviewsTheSelected()
        Catch3()
        Using h As frmClipboardContent = Open()
            ' The image row shows allStrings(86), and text rows show their text.
            Assert.Equal({allStrings(86), "two", "one"}, h.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
            ' ImageKey picks the row icon by clip type, ".txt" for text clips.
            Assert.Equal({"image", ".txt", ".txt"}, h.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.ImageKey))
            h.ListView1.Items(1).Selected = True
            Assert.Equal("two", h.TextBox1.Text)
            h.ListView1.Items(0).Selected = True
            ' Selecting the image row must show the clip's own Image object as the panel
            ' background, not a copy.
            Assert.Same(CoreHandler.ItemList(0).Image, h.Panel1.BackgroundImage)
            ' A catch made while the window is open must appear at the top at once.
            Clipboard.SetText("three")
            CoreHandler.CatchClipboard()
            Assert.Equal("three", h.ListView1.Items(0).Text)
            h.Close()
            ' A catch after the window closed still works, and no longer reaches the window.
            Clipboard.SetText("four")
            CoreHandler.CatchClipboard()
            ' Four rows are the three first clips plus "three"; "four" must not be added.
            Assert.Equal(4, h.ListView1.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub WindowStaysOnTopAndKeepsItsPlace()
        Dim h As frmClipboardContent = Open()
        ' chkTop maps straight to TopMost.
        h.chkTop.Checked = True
        Assert.True(h.TopMost)
        ' The place and size are stored when the window closes, so after saving and reloading the
        ' settings a new window must open with the same bounds.
        h.Location = New Point(40, 50)
        h.Size = New Size(300, 400)
        h.Close()
        AppSettings.Save()
        Global.clipboardcatcher.My.MyApplication.LoadGlobals()
        Using h2 As frmClipboardContent = Open()
            Assert.Equal(New Point(40, 50), h2.Location)
            Assert.Equal(New Size(300, 400), h2.Size)
        End Using
    End Sub

    <Fact>
    Public Sub SliderTrimsTheList()
        For i As Integer = 1 To 7
            Clipboard.SetText("clip " & i)
            CoreHandler.CatchClipboard()
        Next
        Using h As frmClipboardContent = Open()
            Dim oldest As String = CoreHandler.ItemList(6).FileName
            ' Setting Value does not raise Scroll, so the handler is invoked directly. It must
            ' write HistoryListSize, trim the list and delete the files of the trimmed clips.
            h.trbCount.Value = 5
            Invoke(h, "trbCount_Scroll", EventArgs.Empty)
            Assert.Equal(5, AppSettings.HistoryListSize)
            Assert.Equal(5, h.ListView1.Items.Count)
            Assert.False(File.Exists(oldest))
        End Using
    End Sub

    <Fact>
    Public Sub PushBackGivesBothFormatsAndIsNotCaughtAgain()
        AppSettings.FileFormat = "RTF"
        Dim rtf As String = "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 bold\par" & vbCrLf & "}"
        Dim dObj As New DataObject
        dObj.SetText("bold", TextDataFormat.Text)
        dObj.SetText(rtf, TextDataFormat.Rtf)
        Clipboard.SetDataObject(dObj)
        CoreHandler.CatchClipboard()
        Clipboard.SetText("other")
        Using h As frmClipboardContent = Open()
            ' Watching must be on for the timer tick below to show whether the pushed clip is
            ' caught again.
            Main.StartStop()
            h.ListView1.Items(0).Selected = True
            ' Pushing back must put both the plain text and the original RTF on the clipboard,
            ' replacing "other".
            h.tsbPush.PerformClick()
            Assert.Equal("bold", Clipboard.GetText())
            Assert.Equal(rtf, Clipboard.GetText(TextDataFormat.Rtf))
            Assert.True(Main.Watching)
            ' A tick after the push must not add the pushed clip again, so the list keeps its
            ' single item.
            Invoke(Main, "Timer1_Tick", EventArgs.Empty)
            Assert.Single(CoreHandler.ItemList)
        End Using
    End Sub

    <Fact>
    Public Sub RemoveAndSaveAsAndDropOnAButton()
        Catch3()
        Using h As frmClipboardContent = Open()
            Dim clip As ClipboardItem = CoreHandler.ItemList(1)
            h.ListView1.Items(1).Selected = True
            ' The save dialog is answered through SaveAs, which fills the path and clicks Save.
            AnswerNext(Function(f) f.GetType().Name = "DialogForm", Sub(f) SaveAs(f, Folder & "/copy.txt"))
            h.tsbSave.PerformClick()
            Assert.Equal("two", File.ReadAllText(Folder & "/copy.txt"))
            h.tsbRemove.PerformClick()
            Assert.False(File.Exists(clip.FileName))
            Assert.Equal({allStrings(86), "one"}, h.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
            ' Dropping a dragged clip on the remove button removes it.
            h.ListView1.Items(1).Selected = True
            ' A drag is simulated with a DataObject holding the clip under the "ClipboardItem"
            ' format.
            Dim data As New DataObject("ClipboardItem", CoreHandler.ItemList(1))
            ' The drop point is 5 pixels inside the remove button, converted to screen coordinates
            ' as DragEventArgs holds them.
            Dim target As Point = h.ToolStrip1.PointToScreen(New Point(h.tsbRemove.Bounds.X + 5, h.tsbRemove.Bounds.Y + 5))
            Invoke(h, "ToolStrip1_DragDrop", New DragEventArgs(data, 0, target.X, target.Y, DragDropEffects.Copy, DragDropEffects.Copy))
            Assert.Single(CoreHandler.ItemList)
        End Using
    End Sub

    Private Shared Sub SaveAs(ByVal dialog As Form, ByVal path As String)
        ' Collects every control of the dialog recursively, because the path box and the Save
        ' button may be nested inside other containers.
        Dim all As New List(Of Control)
        Dim walk As Action(Of Control) = Sub(c)
                                             all.Add(c)
                                             For Each k As Control In c.Controls
                                                 walk(k)
                                             Next
                                         End Sub
        walk(dialog)
        ' The first combo box with an editable style is taken as the file name field, and the
        ' first button whose text contains "Save" confirms the dialog.
        all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        all.OfType(Of Button)().First(Function(b) b.Text.Contains("Save")).PerformClick()
    End Sub

    <Fact>
    Public Sub MailButtonWithoutServerOpensTheEMailPage()
        Catch3()
        Using h As frmClipboardContent = Open()
            h.ListView1.Items(1).Selected = True
            ' With no mail server set, the mail button opens the settings on page 3.
            Assert.Equal(3, SettingsPageOpenedBy(Sub() h.tsbMail.PerformClick()))
        End Using
    End Sub
End Class
