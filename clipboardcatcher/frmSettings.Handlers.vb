' Event handlers for the settings form. They copy control values into the shared AppSettings
' object, keep dependent controls enabled or disabled to match the current choices, and test
' outside services: the Google account through gFriend, an FTP server, and the sound files. Some
' handlers write to AppSettings at once: image format, proxy flags, hotkeys, and the file-name,
' delimiter and mail masks. All other values are saved only when Button1 is clicked, which also
' creates or deletes a Startup-folder shortcut and then closes the form. The hotkey boxes register
' global hotkeys on the owner window, and all file-browse buttons share OpenFileDialog1.
Imports System.IO
Imports System.Net
Imports Google.GData.Client
Imports Google.GData.Photos
Imports Google.GData.Documents
Imports IWshRuntimeLibrary

Partial Public Class frmSettings
    Inherits Form

    ''' <summary>
    ''' Commits the form to AppSettings in one pass, then syncs the Windows Startup shortcut with
    ''' chkStartUp, and finally closes the form. Values already written by other handlers, such as
    ''' hotkeys, proxy flags and masks, are not read again here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        With AppSettings
            .TextFile = txtTextFileName.Text
            .FileFormat = cmbFileFormat.Text
            .MergeImages = chkMerge.Checked
            .InsertDelimiter = chkDelimiter.Checked
            .ImagesDir = txtImagesDirName.Text
            .ImagesFormat = cmbImagesFormat.Text
            .ImageQuality = trbImageQuality.Value
            .EditImage = chkEditImage.Checked
            .ImageEditor = txtImageEditor.Text
            .GoogleWebLogin = txtAlbumLogin.Text
            .GoogleWebPwd = txtAlbumPwd.Text
            .GoogleWebAlbum = lstPhotos.Text
            .AskForComment = chkAskComment.Checked
            .SoundOnSave = txtSoundFileOnSave.Text
            .SoundOnUpload = txtSoundFileOnUpload.Text
            .SoundOnStart = txtSoundStart.Text
            .SoundOnStop = txtSoundStop.Text
            .SoundOnMailSent = txtSoundOnMailSent.Text
            .TrayLeftClick = cmbLeftClick.SelectedIndex
            .TrayMiddleClick = cmbMiddleClick.SelectedIndex
            .MailFrom = txtMailFrom.Text
            .MailLogin = txtMailLogin.Text
            .MailPWD = txtMailPWD.Text
            .MailServer = txtMailServer.Text
            .MailTo = txtMailTo.Text
            .AskMailBody = chkAskMailBody.Checked
            .TextAsAttachment = chkAsAttachment.Checked
            .MailReceiptRequest = chkReceipt.Checked
            .FTPFolder = txtFTPfolder.Text
            .FTPLogin = txtFTPLogin.Text
            .FTPPwd = txtFTPpwd.Text
            .FTPserver = txtFTPServer.Text
            .UseProxyFTP = chkProxyFTP.Checked
            .UseProxyGoogle = chkProxyGoogle.Checked
            ' The counter is taken from the control's Value, not its text, so it is stored as the
            ' control's numeric value.
            .ItemsCounter = txtItemCounter.Value
            .SaveOnstart = chkSaveOnStart.Checked
            Dim cmdParams As String
            ' The argument string starts empty, and each checked option appends a switch with a
            ' leading space. For example, with start and hide checked the result is " -start
            ' -hide". The leading space is harmless in a shortcut's Arguments.
            If chkStartUp.Checked Then
                cmdParams = ""
                If chkParaStart.Checked Then cmdParams &= " -start"
                If chkParaTopMost.Checked Then cmdParams &= " -topmost"
                If chkParaHide.Checked Then cmdParams &= " -hide"
                If chkLastClipOnly.Checked Then cmdParams &= " -savelastcliponly"

                ' The shortcut is named after the product and placed in the user's Startup folder.
                ' CreateShortcut opens the existing .lnk if there is one, so saving again
                ' overwrites its target and arguments rather than adding a second link.
                Dim shell As New WshShell
                Dim link As WshShortcut = shell.CreateShortcut _
                    (Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\" & _
                     Application.ProductName & ".lnk")
                link.TargetPath = Application.ExecutablePath
                link.IconLocation = Application.ExecutablePath
                link.WorkingDirectory = Application.StartupPath
                link.Arguments = cmdParams
                ' CommandParams is updated only on this branch. When startup is unchecked, the
                ' earlier value stays in AppSettings even though the shortcut is removed.
                .CommandParams = cmdParams
                link.Save()
            Else
                ' Turning startup off removes the same .lnk path built above. File.Delete does not
                ' throw when that file is already absent.
                System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\" & _
                         Application.ProductName & ".lnk")
            End If
        End With
        Me.Close()
    End Sub

    Private Sub btnBrowImages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowImages.Click
        ' Opens the folder picker on the current images directory and copies the choice back only
        ' when the user confirms with OK.
        With FolderBrowserDialog1
            .ShowNewFolderButton = True
            .SelectedPath = Me.txtImagesDirName.Text
            If .ShowDialog() = DialogResult.OK Then
                Me.txtImagesDirName.Text = .SelectedPath
            End If
        End With
    End Sub

    ''' <summary>
    ''' Merging images is offered only for the third file format (index 2). The text file keeps its
    ''' name and path, and only its extension is swapped for the lowercased entry at the same index
    ''' in extensions. For example, "notes.txt" becomes "notes.x" when that entry is "X".
    ''' </summary>
    Private Sub cmbFileFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFileFormat.SelectedIndexChanged
        chkMerge.Enabled = (cmbFileFormat.SelectedIndex = 2)
        txtTextFileName.Text = Path.ChangeExtension(txtTextFileName.Text, extensions(cmbFileFormat.SelectedIndex).ToLower)
    End Sub

    Private Sub cmbImagesFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbImagesFormat.SelectedIndexChanged
        ' booLoading guards against the event that fires while the form fills the combo box, so
        ' loading does not overwrite currImgFormat or AppSettings.
        If booLoading Then Exit Sub
        ' Text that matches none of the four cases leaves currImgFormat unchanged, but the raw
        ' text is still stored below.
        Select Case cmbImagesFormat.Text
            Case "BMP" : currImgFormat = System.Drawing.Imaging.ImageFormat.Bmp
            Case "GIF" : currImgFormat = System.Drawing.Imaging.ImageFormat.Gif
            Case "JPG" : currImgFormat = System.Drawing.Imaging.ImageFormat.Jpeg
            Case "PNG" : currImgFormat = System.Drawing.Imaging.ImageFormat.Png
        End Select
        AppSettings.ImagesFormat = cmbImagesFormat.Text
    End Sub

    ''' <summary>
    ''' Checks the Google credentials in two steps, first for documents and then for images, and
    ''' fills lstPhotos with the album names from the second step. Progress is appended to Label13
    ''' after each step, so a failure message shows which step was reached.
    ''' </summary>
    Private Sub btnTestGoogle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTestGoogle.Click
        lstPhotos.Items.Clear()

        Label13.Visible = True
        Label13.ForeColor = Color.Blue
        Label13.Image = SystemIcons.Question.ToBitmap
        ' Refresh forces a repaint before each blocking network call. Without it, the label would
        ' not update until the handler returns.
        Me.Refresh()

        Me.Cursor = Cursors.AppStarting
        ' gFriend is created once, on the first test, and then reused by the later album and
        ' refresh handlers.
        If gFriend Is Nothing Then gFriend = New clsGoogleFriend
        ' The inner Try turns any failure into red text on Label13. The outer Finally restores the
        ' cursor whether or not the inner block succeeds.
        Try
            Try
                Label13.Text = allStrings(63)
                Me.Refresh()
                ' The album list returned by the documents check is replaced by the images check
                ' below; only the second list reaches lstPhotos.
                Dim albums As List(Of String) = gFriend.TestLoginForDocs(txtAlbumLogin.Text, txtAlbumPwd.Text)
                Label13.Text &= allStrings(64) & vbCrLf & allStrings(65)
                Me.Refresh()
                albums = gFriend.TestLoginForImages(txtAlbumLogin.Text, txtAlbumPwd.Text)
                For Each s As String In albums
                    lstPhotos.Items.Add(s)
                Next
                Label13.ForeColor = Color.Green
                Label13.Text &= allStrings(64) & vbCrLf & allStrings(66)
                Label13.Image = SystemIcons.Information.ToBitmap
            Catch ex As Exception
                Label13.Text &= vbCrLf & allStrings(67) & " " & ex.Message
                Label13.ForeColor = Color.Red
                Label13.Image = SystemIcons.Error.ToBitmap
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
        ' The first album is selected so that lstPhotos.Text holds a value when Button1 saves
        ' GoogleWebAlbum.
        If lstPhotos.Items.Count > 0 Then
            lstPhotos.SelectedItem = lstPhotos.Items(0)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a new album name and returns without a call if the user leaves it empty. After
    ''' gFriend.CreateAlbum succeeds, it reuses the test handler to reload lstPhotos. Errors from
    ''' either step appear in a message box.
    ''' </summary>
    Private Sub btnNewAlbum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewAlbum.Click
        Dim dlg As New frmDialog(allStrings(68), allStrings(69))
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If dlg.TextBox1.Text = "" Then Exit Sub
            Me.Cursor = Cursors.AppStarting
            Try
                gFriend.CreateAlbum(dlg.TextBox1.Text)
                btnTestGoogle_Click(sender, e)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each sound browse handler follows the same pattern. It starts the shared dialog at the
    ''' current file's folder when the box has a path, and at My Documents otherwise. The box is
    ''' updated only on OK.
    ''' </summary>
    Private Sub btnBrowSounds_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowSounds.Click
        With OpenFileDialog1
            If txtSoundFileOnSave.Text <> "" Then
                .FileName = txtSoundFileOnSave.Text
                .InitialDirectory = Path.GetDirectoryName(txtSoundFileOnSave.Text)
            Else
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSoundFileOnSave.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' The test button is usable only when a path is entered, whether the path came from typing or
    ''' from the browse dialog.
    ''' </summary>
    Private Sub txtSoundFileOnSave_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoundFileOnSave.TextChanged
        btnTestSound.Enabled = Not (txtSoundFileOnSave.Text = "")
    End Sub

    ''' <summary>
    ''' Errors from PlaySound, such as a missing or unreadable file, are shown to the user instead
    ''' of escaping the click handler.
    ''' </summary>
    Private Sub btnTestSound_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTestSound.Click
        Try
            PlaySound(txtSoundFileOnSave.Text)
        Catch ex As Exception
            MsgBox(allStrings(67) & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnTestSoundOnUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTestSoundOnUpload.Click
        Try
            PlaySound(txtSoundFileOnUpload.Text)
        Catch ex As Exception
            MsgBox(allStrings(67) & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub txtSoundFileOnUpload_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoundFileOnUpload.TextChanged
        btnTestSoundOnUpload.Enabled = Not (txtSoundFileOnUpload.Text = "")
    End Sub

    Private Sub btnBrowseSoundOnUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseSoundOnUpload.Click
        With OpenFileDialog1
            If txtSoundFileOnUpload.Text <> "" Then
                .FileName = txtSoundFileOnUpload.Text
                .InitialDirectory = Path.GetDirectoryName(txtSoundFileOnUpload.Text)
            Else
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSoundFileOnUpload.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Captures a key as the global show/hide hotkey. The hkStartStop, hkGSearch and hkHistory
    ''' handlers below repeat the same steps, each with its own hotkey id and AppSettings field.
    ''' </summary>
    Private Sub txthkShowHide_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txthkShowHide.KeyUp
        Dim key As Integer = e.KeyValue
        ' Modifier, Caps Lock, Enter and Tab releases are ignored, so letting go of a held
        ' modifier does not replace the key that was just captured.
        If key = Keys.ControlKey Or key = Keys.Menu Or key = Keys.RWin Or key = Keys.LWin Or key = Keys.ShiftKey Or key = Keys.CapsLock Or key = Keys.Enter Or key = Keys.Tab Then
            e.Handled = True
            Exit Sub
        End If
        ' Backspace or Escape clears the hotkey: the box shows "NONE", the registration is dropped
        ' and the setting becomes 0.
        If key = Keys.Back Or key = Keys.Escape Then
            Me.txthkShowHide.Text = "NONE"
            UnregisterHotKey(Me.Owner.Handle.ToInt32, hkShowHide)
            AppSettings.hkShowHide = 0
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
        Me.txthkShowHide.Text = [Enum].GetName(GetType(Keys), e.KeyData)
        ' The old registration for this id is removed before registering again with the same id,
        ' and the setting is reset first. If the new registration fails, the setting therefore
        ' stays 0 and no hotkey is active.
        UnregisterHotKey(Me.Owner.Handle.ToInt32, hkShowHide)
        AppSettings.hkShowHide = 0
        ' Hotkeys are registered on the owner's window handle, so this form must be shown with an
        ' owner. Only e.KeyCode is registered, always with the MOD_WIN modifier, while the text above
        ' shows e.KeyData, which also carries any held modifiers.
        If RegisterHotKey(Me.Owner.Handle.ToInt32, hkShowHide, MOD_WIN, e.KeyCode) = 0 Then
            MsgBox(allStrings(70), MsgBoxStyle.Exclamation)
            Me.txthkShowHide.Text = ""
        Else
            AppSettings.hkShowHide = e.KeyCode
        End If
    End Sub

    ''' <summary>
    ''' Same capture rules as the show/hide box, for the hkStartStop id and AppSettings.hkStartStop.
    ''' </summary>
    Private Sub txthkStartStop_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txthkStartStop.KeyUp
        Dim key As Integer = e.KeyValue
        If key = Keys.ControlKey Or key = Keys.Menu Or key = Keys.RWin Or key = Keys.LWin Or key = Keys.ShiftKey Or key = Keys.CapsLock Or key = Keys.Enter Or key = Keys.Tab Then
            e.Handled = True
            Exit Sub
        End If
        If key = Keys.Back Or key = Keys.Escape Then
            Me.txthkStartStop.Text = "NONE"
            UnregisterHotKey(Me.Owner.Handle.ToInt32, hkStartStop)
            AppSettings.hkStartStop = 0
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
        Me.txthkStartStop.Text = [Enum].GetName(GetType(Keys), e.KeyData)
        UnregisterHotKey(Me.Owner.Handle.ToInt32, hkStartStop)
        AppSettings.hkStartStop = 0
        If RegisterHotKey(Me.Owner.Handle.ToInt32, hkStartStop, MOD_WIN, e.KeyCode) = 0 Then
            MsgBox(allStrings(70), MsgBoxStyle.Exclamation)
            Me.txthkStartStop.Text = ""
        Else
            AppSettings.hkStartStop = e.KeyCode
        End If
    End Sub


    ''' <summary>
    ''' Same capture rules as the show/hide box, for the hkGSearch id and AppSettings.hkGSearch.
    ''' </summary>
    Private Sub txthkGSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txthkGSearch.KeyUp
        Dim key As Integer = e.KeyValue
        If key = Keys.ControlKey Or key = Keys.Menu Or key = Keys.RWin Or key = Keys.LWin Or key = Keys.ShiftKey Or key = Keys.CapsLock Or key = Keys.Enter Or key = Keys.Tab Then
            e.Handled = True
            Exit Sub
        End If
        If key = Keys.Back Or key = Keys.Escape Then
            Me.txthkGSearch.Text = "NONE"
            UnregisterHotKey(Me.Owner.Handle.ToInt32, hkGSearch)
            AppSettings.hkGSearch = 0
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
        Me.txthkGSearch.Text = [Enum].GetName(GetType(Keys), e.KeyData)
        UnregisterHotKey(Me.Owner.Handle.ToInt32, hkGSearch)
        AppSettings.hkGSearch = 0
        If RegisterHotKey(Me.Owner.Handle.ToInt32, hkGSearch, MOD_WIN, e.KeyCode) = 0 Then
            MsgBox(allStrings(70), MsgBoxStyle.Exclamation)
            Me.txthkGSearch.Text = ""
        Else
            AppSettings.hkGSearch = e.KeyCode
        End If
    End Sub


    Private Sub txtSoundStart_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoundStart.TextChanged
        btnTestStart.Enabled = Not (txtSoundStart.Text = "")
    End Sub

    Private Sub btnBrowseStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseStart.Click
        With OpenFileDialog1
            If txtSoundStart.Text <> "" Then
                .FileName = txtSoundStart.Text
                .InitialDirectory = Path.GetDirectoryName(txtSoundStart.Text)
            Else
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSoundStart.Text = .FileName
            End If
        End With
    End Sub

    Private Sub btnTestStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTestStart.Click
        Try
            PlaySound(txtSoundStart.Text)
        Catch ex As Exception
            MsgBox(allStrings(67) & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Both proxy buttons open the same frmProxySettings dialog, so the Google and FTP paths share
    ''' one set of proxy values.
    ''' </summary>
    Private Sub btnProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProxyGoogle.Click, btnProxyFTP.Click
        frmProxySettings.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Reloads the album list while keeping the user's selection. The test handler always selects
    ''' item 0, so the saved text is searched for afterward. With a single item, that first item is
    ''' already the only choice. If the old name is gone, the selection stays on the first album.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim selText As String = ""
        If lstPhotos.SelectedItem IsNot Nothing Then selText = lstPhotos.SelectedItem
        btnTestGoogle_Click(sender, e)
        If lstPhotos.Items.Count > 1 Then
            For g As Integer = 0 To lstPhotos.Items.Count - 1
                If lstPhotos.Items(g).ToString = selText Then
                    lstPhotos.SelectedIndex = g
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' frmFileNameBuilder is opened in "filename" mode. On OK, the mask is saved at once and the
    ''' label shows a preview built from GetFileName for the current time, plus the current images
    ''' format as extension.
    ''' </summary>
    Private Sub btnChangeFileNameMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeFileNameMask.Click
        Dim dlg As New frmFileNameBuilder("filename")
        dlg.Text = "ClipboardCC - " & allStrings(71)
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            AppSettings.FileNameMask = dlg.FileNameMask
            lblFileNameMask.Text = allStrings(72) & " " & GetFileName(Now) & "." & AppSettings.ImagesFormat
        End If
    End Sub

    ''' <summary>
    ''' The Click event is used, and it fires after the checked state has toggled, so the label and
    ''' button follow the new value.
    ''' </summary>
    Private Sub chkDelimiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDelimiter.Click
        lblDelimiter.Enabled = chkDelimiter.Checked
        btnChangeDelimiter.Enabled = chkDelimiter.Checked
    End Sub

    ''' <summary>
    ''' The same builder dialog is used in "textdelimiter" mode. Its result is read from the
    ''' dialog's FileNameMask property, and the preview comes from GetTextDelimiter for the current
    ''' time.
    ''' </summary>
    Private Sub btnChangeDelimiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeDelimiter.Click
        Dim dlg As New frmFileNameBuilder("textdelimiter")
        dlg.Text = "ClipboardCC - " & allStrings(73)
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            AppSettings.TextDelimiter = dlg.FileNameMask
            lblDelimiter.Text = allStrings(74) & " " & GetTextDelimiter(Now)
        End If
    End Sub

    ''' <summary>
    ''' In "mailsubject" mode the label itself is the button. After OK it shows GetMaskedText
    ''' applied to the new subject mask.
    ''' </summary>
    Private Sub lblMailSubject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMailSubject.Click
        Dim dlg As New frmFileNameBuilder("mailsubject")
        dlg.Text = "ClipboardCC - " & allStrings(75)
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            AppSettings.MailSubject = dlg.FileNameMask
            lblMailSubject.Text = GetMaskedText(AppSettings.MailSubject)
        End If
    End Sub

    ''' <summary>
    ''' Works like the subject label, in "mailbody" mode, writing AppSettings.MailBody.
    ''' </summary>
    Private Sub lblMailBody_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMailBody.Click
        Dim dlg As New frmFileNameBuilder("mailbody")
        dlg.Text = "ClipboardCC - " & allStrings(76)
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            AppSettings.MailBody = dlg.FileNameMask
            lblMailBody.Text = GetMaskedText(AppSettings.MailBody)
        End If
    End Sub

    Private Sub btnBrowseMailSent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseMailSent.Click
        With OpenFileDialog1
            If txtSoundOnMailSent.Text <> "" Then
                .FileName = txtSoundOnMailSent.Text
                .InitialDirectory = Path.GetDirectoryName(txtSoundOnMailSent.Text)
            Else
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSoundOnMailSent.Text = .FileName
            End If
        End With
    End Sub

    Private Sub btnTestMailSent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestMailSent.Click
        Try
            PlaySound(txtSoundOnMailSent.Text)
        Catch ex As Exception
            MsgBox(allStrings(67) & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' When the body is asked for at send time, the stored body mask is not in use, so its label is
    ''' disabled.
    ''' </summary>
    Private Sub chkAskMailBody_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAskMailBody.CheckedChanged
        lblMailBody.Enabled = Not chkAskMailBody.Checked
    End Sub

    ''' <summary>
    ''' One handler serves both proxy checkboxes and tells them apart by control Name. Each enables
    ''' its own proxy button and writes its flag to AppSettings at once; Button1 writes the same
    ''' flags again.
    ''' </summary>
    Private Sub chkProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProxyGoogle.CheckedChanged, chkProxyFTP.CheckedChanged
        Dim c As CheckBox = sender
        Select Case c.Name
            Case "chkProxyGoogle"
                btnProxyGoogle.Enabled = c.Checked
                AppSettings.UseProxyGoogle = c.Checked
            Case "chkProxyFTP"
                btnProxyFTP.Enabled = c.Checked
                AppSettings.UseProxyFTP = c.Checked
        End Select
    End Sub

    ''' <summary>
    ''' The editor label, path box and browse button are usable only while image editing is on.
    ''' </summary>
    Private Sub chkEditImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEditImage.CheckedChanged
        Label39.Enabled = chkEditImage.Checked
        txtImageEditor.Enabled = chkEditImage.Checked
        btnBrowImageEditor.Enabled = chkEditImage.Checked
    End Sub

    Private Sub btnBrowImageEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowImageEditor.Click
        With OpenFileDialog1
            ' The shared OpenFileDialog1 loses the exe filter afterward, so sound files are browsed
            ' unfiltered.
            .DefaultExt = "exe"
            ' CheckFileExists is set here and not reset afterward, so it also applies to the later
            ' sound-file dialogs.
            .CheckFileExists = True
            .Filter = "exe files (*.exe)|*.exe|All files (*.*)|*.*"
            If .ShowDialog = DialogResult.OK Then
                txtImageEditor.Text = .FileName
            End If
            .DefaultExt = ""
            .Filter = ""
        End With

    End Sub

    ''' <summary>
    ''' pnParams holds the startup switch checkboxes and is usable only when the startup shortcut is
    ''' enabled.
    ''' </summary>
    Private Sub chkStartUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStartUp.Click
        pnParams.Enabled = chkStartUp.Checked
    End Sub

    ''' <summary>
    ''' Quality only applies to JPG, so the quality slider and its label are enabled only for that
    ''' format. This handler runs even while loading, unlike the SelectedIndexChanged handler.
    ''' </summary>
    Private Sub cmbImagesFormat_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImagesFormat.SelectedValueChanged
        trbImageQuality.Enabled = cmbImagesFormat.Text = "JPG"
        Label33.Enabled = cmbImagesFormat.Text = "JPG"
    End Sub

    ''' <summary>
    ''' Each radio button's Tag holds the name of a panel in Me.Controls. BringToFront raises that
    ''' panel above the others that share its place on the form, which switches the visible page.
    ''' </summary>
    Private Sub RadioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click, RadioButton6.Click, RadioButton5.Click, RadioButton4.Click, RadioButton3.Click, RadioButton2.Click, RadioButton7.Click, RadioButton8.Click

        Dim rb As RadioButton = sender
        Dim p As Panel = Me.Controls(rb.Tag.ToString)
        p.BringToFront()
    End Sub

    Private Sub btnTestStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestStop.Click
        Try
            PlaySound(txtSoundStop.Text)
        Catch ex As Exception
            MsgBox(allStrings(67) & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnBrowseStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseStop.Click
        With OpenFileDialog1
            If txtSoundStop.Text <> "" Then
                .FileName = txtSoundStop.Text
                .InitialDirectory = Path.GetDirectoryName(txtSoundStop.Text)
            Else
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSoundStop.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same capture rules as the show/hide box, for the hkHistory id and AppSettings.hkHistory.
    ''' </summary>
    Private Sub txtHKHistory_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHKHistory.KeyUp
        Dim key As Integer = e.KeyValue
        If key = Keys.ControlKey Or key = Keys.Menu Or key = Keys.RWin Or key = Keys.LWin Or key = Keys.ShiftKey Or key = Keys.CapsLock Or key = Keys.Enter Or key = Keys.Tab Then
            e.Handled = True
            Exit Sub
        End If
        If key = Keys.Back Or key = Keys.Escape Then
            Me.txtHKHistory.Text = "NONE"
            UnregisterHotKey(Me.Owner.Handle.ToInt32, hkHistory)
            AppSettings.hkHistory = 0
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
        Me.txtHKHistory.Text = [Enum].GetName(GetType(Keys), e.KeyData)
        UnregisterHotKey(Me.Owner.Handle.ToInt32, hkHistory)
        AppSettings.hkHistory = 0
        If RegisterHotKey(Me.Owner.Handle.ToInt32, hkHistory, MOD_WIN, e.KeyCode) = 0 Then
            MsgBox(allStrings(70), MsgBoxStyle.Exclamation)
            Me.txtHKHistory.Text = ""
        Else
            AppSettings.hkHistory = e.KeyCode
        End If
    End Sub

    ''' <summary>
    ''' Tests the FTP settings by sending an NLST (name list) request for the server, plus the
    ''' folder when one is entered. Success means the server ended the transfer with status 226
    ''' (ClosingData). Any exception is shown in red on lblFTPResult.
    ''' </summary>
    Private Sub btnFTPtest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFTPtest.Click
        lblFTPResult.Text = "connecting..."
        lblFTPResult.ForeColor = Color.Blue
        ' Refresh repaints the label at once, so "connecting..." shows before GetResponse blocks.
        lblFTPResult.Refresh()
        Try
            Dim uri As String = "ftp://" & txtFTPServer.Text
            If txtFTPfolder.Text <> "" Then uri &= "/" & txtFTPfolder.Text
            Dim request As FtpWebRequest = FtpWebRequest.Create(uri)
            ' The FTP proxy comes from the address, port and login saved in AppSettings through
            ' frmProxySettings, not from fields on this form.
            If chkProxyFTP.Checked Then
                request.Proxy = New System.Net.WebProxy(AppSettings.ProxyAddr, AppSettings.ProxyPort)
                request.Proxy.Credentials = New System.Net.NetworkCredential(AppSettings.ProxyLogin, AppSettings.ProxyPassword)
            End If
            ' The entered login and password are set as credentials on the request itself; the
            ' proxy credentials above are separate.
            request.Credentials = New System.Net.NetworkCredential(txtFTPLogin.Text, txtFTPpwd.Text)

            request.Method = "NLST"
            request.UseBinary = True
            ' GetResponse throws WebException on most FTP errors, such as a bad login or a missing
            ' folder, which sends control to the Catch block. The StatusCode check covers replies
            ' that arrive without an exception.
            Dim response As FtpWebResponse = request.GetResponse()
            response.Close()
            If response.StatusCode <> FtpStatusCode.ClosingData Then
                lblFTPResult.Text = "Error: " & response.StatusCode & " - " & response.StatusDescription
                lblFTPResult.ForeColor = Color.Red
                lblFTPResult.Refresh()
                Exit Sub
            End If
            lblFTPResult.Text = "Success: " & response.StatusCode & " - " & response.StatusDescription
            lblFTPResult.ForeColor = Color.Green
            lblFTPResult.Refresh()
        Catch ex As Exception
            lblFTPResult.Text = "Error: " & ex.Message
            lblFTPResult.ForeColor = Color.Red
            lblFTPResult.Refresh()
        End Try
    End Sub

End Class
