Public Class SettingsWindowTests
    Inherits ProgramTest

    Private ReadOnly Main As New frmClipboardCatcher

    Private Function Open(Optional ByVal page As Integer = 1) As frmSettings
        Main.Show()
        Dim s As New frmSettings
        s.intMode = page
        s.Show(Main)
        Return s
    End Function

    <Fact>
    Public Sub PagesShowTheStoredValuesAndOKWritesThemBack()
        AppSettings.MailServer = "smtp.local"
        AppSettings.FTPFolder = "up"
        AppSettings.TrayLeftClick = 2
        Dim s As frmSettings = Open()
        Assert.Equal("smtp.local", s.txtMailServer.Text)
        Assert.Equal("up", s.txtFTPfolder.Text)
        Assert.Equal(2, s.cmbLeftClick.SelectedIndex)
        Assert.Equal(0, s.Controls.GetChildIndex(s.pnFiles))
        s.RadioButton7.PerformClick()
        Assert.Equal(0, s.Controls.GetChildIndex(s.pnHotKeys))
        s.txtMailServer.Text = "other.local"
        s.chkAskComment.Checked = True
        s.cmbMiddleClick.SelectedIndex = 3
        s.Button1.PerformClick()
        Assert.True(s.IsDisposed)
        Assert.Equal("other.local", AppSettings.MailServer)
        Assert.True(AppSettings.AskForComment)
        Assert.Equal(3, AppSettings.TrayMiddleClick)
    End Sub

    <Fact>
    Public Sub CancelAndEscapeCloseWithoutSaving()
        AppSettings.MailServer = "smtp.local"
        For Each close As Action(Of frmSettings) In {Sub(f As frmSettings) f.Button2.PerformClick(),
                                                      Sub(f As frmSettings) f.GetType().GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Escape)})}
            AnswerNext(Function(f) TypeOf f Is frmSettings, Sub(f)
                                                                 DirectCast(f, frmSettings).txtMailServer.Text = "changed"
                                                                 close(DirectCast(f, frmSettings))
                                                             End Sub)
            Main.ShowSettings()
            Assert.Equal("smtp.local", AppSettings.MailServer)
        Next
    End Sub

    <Fact>
    Public Sub APageNumberOpensItsPage()
        For Each p In {New With {.Mode = 2, .Panel = "pnGoogle"}, New With {.Mode = 3, .Panel = "pnEMail"}, New With {.Mode = 4, .Panel = "pnFTP"}}
            Dim s As frmSettings = Open(p.Mode)
            Assert.Equal(p.Panel, s.Controls(0).Name)
            s.Close()
        Next
    End Sub

    <Fact>
    Public Sub FormatCombosFollowTheChoice()
        AppSettings.TextFile = "/tmp/log.txt"
        Dim s As frmSettings = Open()
        s.cmbFileFormat.SelectedIndex = 2
        Assert.Equal("/tmp/log.rtf", s.txtTextFileName.Text)
        Assert.True(s.chkMerge.Enabled)
        s.cmbFileFormat.SelectedIndex = 3
        Assert.False(s.chkMerge.Enabled)
        s.cmbImagesFormat.SelectedIndex = 3
        Assert.Equal(Imaging.ImageFormat.Png, currImgFormat)
        Assert.Equal("PNG", AppSettings.ImagesFormat)
        Assert.False(s.trbImageQuality.Enabled)
        s.cmbImagesFormat.SelectedIndex = 2
        Assert.True(s.trbImageQuality.Enabled)
    End Sub

    <Fact>
    Public Sub MaskButtonsStoreTheBuiltMask()
        AppSettings.TextDelimiter = ""
        Dim s As frmSettings = Open()
        Assert.Equal(allStrings(62) & " " & allStrings(60), s.lblDelimiter.Text)
        AnswerNext(Function(f) TypeOf f Is frmFileNameBuilder, Sub(f)
                                                                   Dim b As frmFileNameBuilder = DirectCast(f, frmFileNameBuilder)
                                                                   Assert.Equal(AppSettings.FileNameMask, b.txtMask.Text)
                                                                   b.txtMask.Text = ""
                                                                   b.txtLiteral.Text = "shot"
                                                                   b.btnAddText.PerformClick()
                                                                   b.cmbParts.Text = "yyyy"
                                                                   b.btnAddPart.PerformClick()
                                                                   b.btnCounter.PerformClick()
                                                                   Assert.Equal("shot" & Now.Year & AppSettings.ItemsCounter.ToString("00000"), b.lblPreview.Text)
                                                                   b.OK_Button.PerformClick()
                                                               End Sub)
        s.btnChangeFileNameMask.PerformClick()
        Assert.Equal("'shot'yyyy'!items counter!'", AppSettings.FileNameMask)
        Assert.Equal(allStrings(72) & " " & GetFileName(Now) & ".JPG", s.lblFileNameMask.Text)
    End Sub

    <Fact>
    Public Sub HotkeyBoxesRegisterWithTheMainWindow()
        Dim s As frmSettings = Open()
        s.GetType().GetMethod("txthkShowHide_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, {Nothing, New KeyEventArgs(Keys.F7)})
        Assert.Equal("F7", s.txthkShowHide.Text)
        Assert.Equal(Keys.F7, CType(AppSettings.hkShowHide, Keys))
        ' A key already held under another hotkey is refused.
        Dim message As String = Nothing
        AnswerMessageBox(Sub(t) message = t)
        s.GetType().GetMethod("txtHKHistory_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, {Nothing, New KeyEventArgs(Keys.F7)})
        Assert.Equal(allStrings(70), message)
        Assert.Equal("", s.txtHKHistory.Text)
        Assert.Equal(0, AppSettings.hkHistory)
        s.GetType().GetMethod("txthkShowHide_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, {Nothing, New KeyEventArgs(Keys.Back)})
        Assert.Equal("NONE", s.txthkShowHide.Text)
        Assert.Equal(0, AppSettings.hkShowHide)
        ' The cleared key is free again.
        s.GetType().GetMethod("txtHKHistory_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, {Nothing, New KeyEventArgs(Keys.F7)})
        Assert.Equal(Keys.F7, CType(AppSettings.hkHistory, Keys))
    End Sub

    <Fact>
    Public Sub AFailingSoundIsReported()
        Dim s As frmSettings = Open()
        s.txtSoundStop.Text = Folder & "/missing.wav"
        Dim message As String = Nothing
        AnswerMessageBox(Sub(t) message = t)
        s.btnTestStop.PerformClick()
        Assert.StartsWith(allStrings(67), message)
    End Sub

    <Fact>
    Public Sub StartWithTheSystemWritesTheShortcutWithItsFlags()
        Dim lnk As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\clipboardcatcher.lnk"
        Dim s As frmSettings = Open()
        s.chkStartUp.Checked = True
        s.chkParaStart.Checked = True
        s.chkParaHide.Checked = True
        s.Button1.PerformClick()
        Assert.Equal(" -start -hide", AppSettings.CommandParams)
        Assert.Contains("Arguments= -start -hide", File.ReadAllLines(lnk))
        s = Open()
        Assert.True(s.chkStartUp.Checked AndAlso s.chkParaStart.Checked AndAlso s.chkParaHide.Checked)
        Assert.False(s.chkParaTopMost.Checked)
        s.chkStartUp.Checked = False
        s.Button1.PerformClick()
        Assert.False(File.Exists(lnk))
    End Sub

    <Fact>
    Public Sub ProxyDialogLoadsSavesAndRefusesABadPort()
        AppSettings.ProxyAddr = "proxy.local"
        Dim p As New frmProxySettings
        p.Show()
        Assert.Equal("proxy.local", p.txtProxyAddr.Text)
        p.txtProxyPort.Text = "port"
        p.txtProxyLogin.Text = "me"
        Dim message As String = Nothing
        AnswerMessageBox(Sub(t) message = t)
        p.OK_Button.PerformClick()
        Assert.StartsWith(allStrings(67), message)
        Assert.False(p.IsDisposed)
        ' Nothing is stored until the port is a number.
        Assert.Equal("", AppSettings.ProxyLogin)
        p.txtProxyPort.Text = "3128"
        p.OK_Button.PerformClick()
        Assert.Equal(3128, AppSettings.ProxyPort)
        Assert.Equal("me", AppSettings.ProxyLogin)
    End Sub
End Class
