' Shows the captured clipboard history as a list, previews the selected entry as text or as an
' image, and lets the user push an entry back onto the clipboard, remove it, save its file, or
' hand it to the mail, FTP or Google helpers. The list is rebuilt from CoreHandler.ItemList
' whenever CoreHandler reports a captured image or text or a removed item. Those handlers are
' attached at Load and detached at FormClosing. Pushing needs the Owner to be a
' frmClipboardCatcher, whose Watching flag is switched off around the clipboard write. Dragging an
' entry offers its file path, and dropping it on the toolbar clicks the button under the pointer.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Windows.Forms

Public Class frmClipboardContent
    ''' <summary>
    ''' Rebuilds the whole list rather than patching it, which is why it also serves directly as the
    ''' ItemRemoved handler. Each row keeps its ClipboardItem in Tag, and every other handler reads
    ''' the item back from there. Images are labelled with allStrings(86) and use the key "image".
    ''' Other items use their file extension as the image key, so "notes.rtf" gives ".rtf".
    ''' </summary>
    Private Sub RefreshList()
        ListView1.Items.Clear()
        For Each clip As ClipboardItem In CoreHandler.ItemList
            Dim lvitem As New ListViewItem
            If (clip.ItemType = ItemTypes.image) Then
                lvitem.Text = allStrings(86)
                lvitem.ImageKey = "image"
            Else
                lvitem.Text = clip.SimpleText
                lvitem.ImageKey = System.IO.Path.GetExtension(clip.FileName)
            End If
            lvitem.Tag = clip
            ListView1.Items.Add(lvitem)
        Next
        ListView1.Refresh()
    End Sub

#Region " Form"

    ''' <summary>
    ''' True while the settings panel is in front. Only tsbSettings_Click flips it.
    ''' </summary>
    Private onTop As Boolean = False
    Private MouseIsDown As Boolean = False

    Private Sub frmClipboardContent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stored so that Load can restore the window where it was.
        AppSettings.HistoryLocation = Me.Location
        AppSettings.HistorySize = Me.Size
        ' The handlers added at Load go with the window, so a closed one is no longer refreshed.
        RemoveHandler CoreHandler.SuccessOnImage, AddressOf onCoreHandlerSuccess
        RemoveHandler CoreHandler.SuccessOnText, AddressOf onCoreHandlerSuccess
        RemoveHandler CoreHandler.ItemRemoved, AddressOf RefreshList
    End Sub

    Private Sub frmClipboardContent_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub frmClipboardContent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without a culture file, the designer texts stay. LocalizeArray runs before the
        ' allStrings reads, so the toolbar texts pick up the translated strings.
        If Localizator.CurrentCultureFileExists Then
            With Localizator
                .LocalizeForm(Me)
                .LocalizeMenu(ContextMenuStrip1)
                .LocalizeArray(allStrings)
                tsbPush.Text = allStrings(82)
                tsbRemove.Text = allStrings(80)
                tsbSave.Text = allStrings(81)
                tsbSettings.Text = allStrings(79)
                tsbMail.Text = allStrings(83)
                tsbFtp.Text = allStrings(84)
                tsbGoogle.Text = allStrings(85)
                ToolTip1.SetToolTip(pbClose, allStrings(87))
            End With
        End If
        ' The list is filled once before subscribing. After that, only CoreHandler events trigger
        ' a refresh.
        RefreshList()
        AddHandler CoreHandler.SuccessOnImage, AddressOf onCoreHandlerSuccess
        AddHandler CoreHandler.SuccessOnText, AddressOf onCoreHandlerSuccess
        AddHandler CoreHandler.ItemRemoved, AddressOf RefreshList
        ' An empty Point or Size means nothing has been saved yet, so the designer position and
        ' size are kept.
        If (AppSettings.HistoryLocation <> New Point) Then SetDesktopLocation(AppSettings.HistoryLocation.X, AppSettings.HistoryLocation.Y)
        If (AppSettings.HistorySize <> New Size) Then Me.Size = AppSettings.HistorySize
        ' A stored HistoryListSize outside the trackbar's Minimum to Maximum range makes this
        ' assignment throw.
        trbCount.Value = AppSettings.HistoryListSize
        Label2.Text = trbCount.Value.ToString()
    End Sub

    ''' <summary>
    ''' Adapter matching the success events' signature. The passed item is ignored because the whole
    ''' list is rebuilt.
    ''' </summary>
    Private Sub onCoreHandlerSuccess(ByVal clip As ClipboardItem)
        RefreshList()
    End Sub
#End Region

#Region "ListView"
    ''' <summary>
    ''' The action buttons are enabled only while something is selected. With no selection, the
    ''' preview is cleared. Otherwise the preview shows the item carried by the event, hiding the
    ''' text box for images.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        tsbPush.Enabled = (ListView1.SelectedItems.Count > 0)
        tsbRemove.Enabled = (ListView1.SelectedItems.Count > 0)
        tsbSave.Enabled = (ListView1.SelectedItems.Count > 0)
        tsbMail.Enabled = (ListView1.SelectedItems.Count > 0)
        tsbFtp.Enabled = (ListView1.SelectedItems.Count > 0)
        tsbGoogle.Enabled = (ListView1.SelectedItems.Count > 0)
        If (ListView1.SelectedItems.Count = 0) Then
            TextBox1.Text = ""
            Panel1.BackgroundImage = Nothing
        Else
            Dim clip As ClipboardItem = DirectCast(e.Item.Tag, ClipboardItem)
            If (clip.ItemType = ItemTypes.image) Then
                TextBox1.Visible = False
                Panel1.BackgroundImage = clip.Image
            Else
                TextBox1.Visible = True
                TextBox1.Text = clip.SimpleText
            End If
        End If
    End Sub
#End Region

#Region " Menu functions "
    ''' <summary>
    ''' Plain text is always placed from SimpleText. For the four known extensions, OriginalText is
    ''' also added in the matching format, so an item from "x.rtf" offers both Text and Rtf. The
    ''' extension check is case-sensitive, so ".HTML" gets plain text only.
    ''' </summary>
    Private Sub PushItemToClipboard(ByVal itm As ClipboardItem)
        Dim dObj As DataObject
        Dim watching As Boolean
        ' DirectCast throws if the Owner is another type of form.
        With DirectCast(Me.Owner, frmClipboardCatcher)
            ' The previous state is kept and restored afterwards rather than forced to True, so a
            ' push made while watching was off leaves it off.
            watching = .Watching
            .Watching = False
            dObj = New DataObject
            If itm.ItemType = ItemTypes.image Then
                dObj.SetImage(itm.Image)
            Else
                dObj.SetText(itm.SimpleText, TextDataFormat.Text)
                Dim ext As String = System.IO.Path.GetExtension(itm.FileName)
                If ext = ".html" Then
                    dObj.SetText(itm.OriginalText, TextDataFormat.Html)

                ElseIf ext = ".txt" Then
                    dObj.SetText(itm.OriginalText, TextDataFormat.UnicodeText)
                ElseIf ext = ".rtf" Then
                    dObj.SetText(itm.OriginalText, TextDataFormat.Rtf)
                ElseIf ext = ".csv" Then
                    dObj.SetText(itm.OriginalText, TextDataFormat.CommaSeparatedValue)
                End If
            End If
            ' Watching comes back even when another program holds the clipboard and the write throws.
            Try
                Clipboard.SetDataObject(dObj)
            Finally
                .Watching = watching
            End Try
        End With
    End Sub

#Region "listview menu"
    Private Sub mnuPushItBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPushItBack.Click
        ' Acts only on exactly one selection. None or several selections do nothing.
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        Dim clip As ClipboardItem = DirectCast(ListView1.SelectedItems(0).Tag, ClipboardItem)
        PushItemToClipboard(clip)
    End Sub
#End Region

    Private Sub ListView1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SizeChanged
        ' The first column follows the list width less 30 pixels, so a width of 300 gives 270.
        ListView1.Columns(0).Width = ListView1.Width - 30
    End Sub

#Region " Settings "
    ''' <summary>
    ''' The new limit is stored first, because CoreHandler.AdjustListSize applies the stored value
    ''' to the list it holds.
    ''' </summary>
    Private Sub trbCount_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trbCount.Scroll
        Label2.Text = trbCount.Value.ToString()
        AppSettings.HistoryListSize = trbCount.Value
        CoreHandler.AdjustListSize()
    End Sub

    ''' <summary>
    ''' While the settings panel is in front, the split container and every action button are
    ''' disabled whatever the selection. Toggling back re-enables the buttons from the current
    ''' selection count.
    ''' </summary>
    Private Sub tsbSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSettings.Click
        If onTop Then
            pnSettings.SendToBack()
            pnSettings.BorderStyle = Windows.Forms.BorderStyle.None
        Else
            pnSettings.BringToFront()
            pnSettings.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        End If
        onTop = Not onTop
        SplitContainer1.Enabled = Not onTop
        tsbPush.Enabled = (ListView1.SelectedItems.Count > 0) And Not onTop
        tsbRemove.Enabled = (ListView1.SelectedItems.Count > 0) And Not onTop
        tsbSave.Enabled = (ListView1.SelectedItems.Count > 0) And Not onTop
        tsbMail.Enabled = (ListView1.SelectedItems.Count > 0) And Not onTop
        tsbFtp.Enabled = (ListView1.SelectedItems.Count > 0) And Not onTop
        tsbGoogle.Enabled = (ListView1.SelectedItems.Count > 0) And Not onTop
    End Sub

    Private Sub chkTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTop.CheckedChanged
        Me.TopMost = chkTop.Checked
    End Sub
#End Region

    Private Sub mnuRemoveItFromHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveItFromHistory.Click
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        Dim clip As ClipboardItem = DirectCast(ListView1.SelectedItems(0).Tag, ClipboardItem)
        CoreHandler.RemoveItem(clip)
    End Sub

    ''' <summary>
    ''' Reuses the menu handler, so the same exactly-one check applies.
    ''' </summary>
    Private Sub tsbPush_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPush.Click
        Me.mnuPushItBack_Click(sender, e)
    End Sub

    Private Sub tsbRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRemove.Click
        Me.mnuRemoveItFromHistory_Click(sender, e)
    End Sub

    Private Sub tsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        Dim clip As ClipboardItem = DirectCast(ListView1.SelectedItems(0).Tag, ClipboardItem)
        ' The extension is lowercased for the filter, so "a.TXT" gives ".txt files
        ' (*.txt)|*.txt|All files (*.*)|*.*". The stored file itself is copied to the chosen path.
        Dim ext As String = (System.IO.Path.GetExtension(clip.FileName)).ToLower()
        SaveFileDialog1.Filter = ext + " files (*" + ext + ")|*" + ext + "|All files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FileCopy(clip.FileName, SaveFileDialog1.FileName)
        End If
    End Sub
#End Region

#Region " Toolbar stuff"
    ''' <summary>
    ''' Reads the first selected item with no count check. These buttons are enabled only while
    ''' something is selected and the settings panel is hidden.
    ''' </summary>
    Private Sub tsbMail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbMail.Click
        With New clsMailFriend
            .Send(DirectCast(ListView1.SelectedItems(0).Tag, ClipboardItem))
            .Dispose()
        End With
    End Sub

    Private Sub tsbFtp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbFtp.Click
        With New clsFTPier
            .Upload(DirectCast(ListView1.SelectedItems(0).Tag, ClipboardItem))
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Images and other items go to different upload methods on the same helper.
    ''' </summary>
    Private Sub tsbGoogle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbGoogle.Click
        With New clsGoogleFriend
            Dim clip As ClipboardItem = DirectCast(ListView1.SelectedItems(0).Tag, ClipboardItem)
            If (clip.ItemType = ItemTypes.image) Then
                .UploadImage(clip)
            Else
                .UploadDoc(clip)
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Closes the settings panel through the same toggle as the toolbar button.
    ''' </summary>
    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.Click
        tsbSettings_Click(sender, e)
    End Sub
#End Region

#Region " Dragz "

    ''' <summary>
    ''' The payload carries a FileDrop with the item's file path for other programs, plus a custom
    ''' "ClipboardItem" format that the toolbar drop recognises. Only copying is offered.
    ''' </summary>
    Private Sub ListView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView1.ItemDrag
        Dim clip As ClipboardItem = DirectCast(DirectCast(e.Item, ListViewItem).Tag, ClipboardItem)
        Dim fNames() As String = {clip.FileName}
        Dim dObj As New DataObject
        dObj.SetData(DataFormats.FileDrop, fNames)
        dObj.SetData("ClipboardItem", clip)
        ListView1.DoDragDrop(dObj, DragDropEffects.Copy)
    End Sub

    Private draggedClip As ClipboardItem

    ''' <summary>
    ''' Only drags that carry the custom format get a Copy effect. Any other drag keeps the default
    ''' effect of None.
    ''' </summary>
    Private Sub ToolStrip1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ToolStrip1.DragEnter
        For Each dataFormat As String In e.Data.GetFormats
            If dataFormat = "ClipboardItem" Then
                e.Effect = DragDropEffects.Copy
            End If
        Next
    End Sub

    ''' <summary>
    ''' The drop point arrives in screen coordinates and is converted to toolbar client coordinates
    ''' to find the button under it. Any button except settings is clicked, and the clicked handler
    ''' then acts on the list's current selection as it reads it.
    ''' </summary>
    Private Sub ToolStrip1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ToolStrip1.DragDrop
        For Each dataFormat As String In e.Data.GetFormats
            If dataFormat = "ClipboardItem" Then
                draggedClip = DirectCast(e.Data.GetData("ClipboardItem"), ClipboardItem)
                Dim itm As ToolStripItem = ToolStrip1.GetItemAt(ToolStrip1.PointToClient(New Point(e.X, e.Y)))
                If (itm IsNot Nothing) AndAlso (Not itm.Name = "tsbSettings") Then itm.PerformClick()
            End If
        Next dataFormat
    End Sub
#End Region

End Class
