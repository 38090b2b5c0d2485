''' <summary>
''' Uploads caught clips with clsFTPier to a real local FTP server, started fresh for each test, and
''' checks the arrived files, the upload counter and the error paths. The constructor points the FTP
''' settings at that server's address, user and "up" folder, creating the folder under the server
''' root before any upload. Dispose stops the server before the base class closes any forms left
''' open.
''' </summary>
Public Class FtpTests
    Inherits ProgramTest

    Private ReadOnly Server As New FtpServer

    Public Sub New()
        Directory.CreateDirectory(Server.Root & "/up")
        AppSettings.FTPserver = Server.Address
        AppSettings.FTPFolder = "up"
        AppSettings.FTPLogin = "user"
        AppSettings.FTPPwd = "secret"
    End Sub

    Public Overrides Sub Dispose()
        Server.Dispose()
        MyBase.Dispose()
    End Sub

    Private Shared Sub Upload(ByVal clip As ClipboardItem)
        Using f As New clsFTPier
            f.Upload(clip)
        End Using
    End Sub

    <Fact>
    Public Sub ClipsArriveByteForByte()
        ' A one-byte file is enough here, since only player.SoundLocation is asserted.
        AppSettings.SoundOnUpload = Folder & "/up.wav"
        File.WriteAllBytes(AppSettings.SoundOnUpload, {0})
        Clipboard.SetText("text for ftp")
        CoreHandler.CatchClipboard()
        CoreHandler.CatchImage(New Bitmap(6, 6))
        Dim before As Integer = uploadsCounter
        For Each clip As ClipboardItem In CoreHandler.ItemList
            Upload(clip)
            ' Each file must arrive byte for byte in the up folder under its own file name.
            Assert.Equal(File.ReadAllBytes(clip.FileName), File.ReadAllBytes(Server.Root & "/up/" & Path.GetFileName(clip.FileName)))
        Next
        Assert.Equal(before + 2, uploadsCounter)
        Assert.Equal(AppSettings.SoundOnUpload, player.SoundLocation)
    End Sub

    <Fact>
    Public Sub AWrongPasswordIsReported()
        AppSettings.FTPPwd = "wrong"
        Clipboard.SetText("text for ftp")
        CoreHandler.CatchClipboard()
        Dim message As String = Nothing
        ' The message box is answered by a timer armed before Upload runs, since a modal box would
        ' otherwise block the test.
        AnswerMessageBox(Sub(t) message = t)
        Upload(CoreHandler.ItemList(0))
        Assert.StartsWith(allStrings(67), message)
    End Sub

    <Fact>
    Public Sub WithoutAServerTheSettingsOpenOnTheFtpPage()
        AppSettings.FTPserver = ""
        ' With no server set, Upload opens the settings on page 4 instead of connecting.
        Assert.Equal(4, SettingsPageOpenedBy(Sub() Upload(New ClipboardItem)))
    End Sub

    <Fact>
    Public Sub SettingsFtpTestShowsTheResult()
        Dim main As New frmClipboardCatcher
        main.Show()
        Dim s As New frmSettings
        s.Show(main)
        s.btnFTPtest.PerformClick()
        Assert.Equal(Color.Green, s.lblFTPResult.ForeColor)
        ' A folder that does not exist on the server must turn the result red.
        s.txtFTPfolder.Text = "missing"
        s.btnFTPtest.PerformClick()
        Assert.Equal(Color.Red, s.lblFTPResult.ForeColor)
    End Sub

    <Fact>
    Public Sub WithTheProxyTheRequestIsMade()
        AppSettings.UseProxyFTP = True
        AppSettings.ProxyAddr = "proxy.test"
        Clipboard.SetText("text for ftp")
        CoreHandler.CatchClipboard()
        Upload(CoreHandler.ItemList(0))
        ' Mono's FtpWebRequest has no proxy, so the file arrives directly.
        Assert.True(File.Exists(Server.Root & "/up/" & Path.GetFileName(CoreHandler.ItemList(0).FileName)))
    End Sub
End Class
