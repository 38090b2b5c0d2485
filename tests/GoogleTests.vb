Imports Google.GData.Client
Imports Google.GData.Photos

Public Class GoogleTests
    Inherits ProgramTest

    Public Sub New()
        ' GDATA_STORE is set to a folder under the test's own folder before any GData service is
        ' created.
        Environment.SetEnvironmentVariable("GDATA_STORE", Folder & "/gdata")
        AppSettings.GoogleWebLogin = "me"
        AppSettings.GoogleWebPwd = "pwd"
    End Sub

    ''' <summary>
    ''' Opens the settings window owned by a shown main window and fills the album login fields that
    ''' the Google test button reads.
    ''' </summary>
    Private Function Settings() As frmSettings
        Dim main As New frmClipboardCatcher
        main.Show()
        Dim s As New frmSettings
        s.Show(main)
        s.txtAlbumLogin.Text = "me"
        s.txtAlbumPwd.Text = "pwd"
        Return s
    End Function

    <Fact>
    Public Sub LoginTestListsTheAlbumsAndAnEmptyPasswordIsRefused()
        ' The album is created before the window opens, so the saved album name can be selected on
        ' load.
        Call New clsGoogleFriend().CreateAlbum("Holidays")
        AppSettings.GoogleWebAlbum = "Holidays"
        Dim s As frmSettings = Settings()
        Assert.Equal("Holidays", s.lstPhotos.SelectedItem)
        s.btnTestGoogle.PerformClick()
        Assert.Equal(Color.Green, s.Label13.ForeColor)
        ' On success, the label is built from allStrings entries 63 to 66, with 64 used twice and
        ' a line break between parts.
        Assert.Equal(allStrings(63) & allStrings(64) & vbCrLf & allStrings(65) & allStrings(64) & vbCrLf & allStrings(66), s.Label13.Text)
        Assert.Equal({"Holidays"}, s.lstPhotos.Items.Cast(Of String)())
        ' An empty password must fail, turn the label red and clear the album list.
        s.txtAlbumPwd.Text = ""
        s.btnTestGoogle.PerformClick()
        Assert.Equal(Color.Red, s.Label13.ForeColor)
        Assert.Contains(allStrings(67), s.Label13.Text)
        Assert.Empty(s.lstPhotos.Items)
    End Sub

    <Fact>
    Public Sub NewAlbumIsCreatedAndRefreshKeepsTheSelection()
        Dim s As frmSettings = Settings()
        s.btnTestGoogle.PerformClick()
        ' Each click opens a modal frmDialog, which the timer answers with the given name. The
        ' empty name must create no album, leaving two.
        For Each name As String In {"First", "", "Second"}
            AnswerNext(Function(f) TypeOf f Is frmDialog, Sub(f)
                                                               DirectCast(f, frmDialog).TextBox1.Text = name
                                                               DirectCast(f, frmDialog).OK_Button.PerformClick()
                                                           End Sub)
            s.btnNewAlbum.PerformClick()
        Next
        Assert.Equal({"First", "Second"}, s.lstPhotos.Items.Cast(Of String)())
        ' Refresh reloads the list and must keep the second item selected rather than fall back to
        ' the first.
        s.lstPhotos.SelectedIndex = 1
        s.btnRefresh.PerformClick()
        Assert.Equal("Second", s.lstPhotos.SelectedItem)
    End Sub

    <Fact>
    Public Sub ClipsAreUploadedToTheAlbumAndDocuments()
        Dim g As New clsGoogleFriend
        g.CreateAlbum("Clips")
        AppSettings.GoogleWebAlbum = "Clips"
        ' With AskForComment, the image upload opens a dialog for a comment, which is answered
        ' with "nice".
        AppSettings.AskForComment = True
        CoreHandler.CatchImage(New Bitmap(5, 5))
        Clipboard.SetText("a document")
        CoreHandler.CatchClipboard()
        Dim before As Integer = uploadsCounter
        AnswerNext(Function(f) TypeOf f Is frmDialog, Sub(f)
                                                           DirectCast(f, frmDialog).TextBox1.Text = "nice"
                                                           DirectCast(f, frmDialog).OK_Button.PerformClick()
                                                       End Sub)
        ' ItemList(1) is the image, because the text was caught after it.
        g.UploadImage(CoreHandler.ItemList(1))
        g.UploadDoc(CoreHandler.ItemList(0))
        Assert.Equal(before + 2, uploadsCounter)
        ' The uploaded photo must be the only entry in the queried album, titled with the clip's
        ' file name and carrying the comment.
        Dim photo As PicasaEntry = DirectCast(g.picasa.Query(New PhotoQuery(PicasaQuery.CreatePicasaUri("me", "1"))).Entries.Single(), PicasaEntry)
        Assert.Equal(Path.GetFileName(CoreHandler.ItemList(1).FileName), photo.Title.Text)
        Assert.Equal({"nice"}, photo.Comments)
        ' TestLoginForDocs returns the document names, which must consist of the text clip's file
        ' alone.
        Assert.Equal({Path.GetFileName(CoreHandler.ItemList(0).FileName)}, g.TestLoginForDocs("me", "pwd"))
    End Sub

    <Fact>
    Public Sub WithoutALoginTheSettingsOpenOnTheGooglePage()
        AppSettings.GoogleWebLogin = ""
        ' With no login, UploadDoc opens the settings on page 2 instead of uploading.
        Assert.Equal(2, SettingsPageOpenedBy(Sub() Call New clsGoogleFriend().UploadDoc(New ClipboardItem)))
    End Sub

    <Fact>
    Public Sub TheProxyIsGivenToTheService()
        AppSettings.UseProxyGoogle = True
        AppSettings.ProxyAddr = "proxy.test"
        AppSettings.ProxyPort = 3128
        Dim g As New clsGoogleFriend
        ' Both services must get a WebProxy whose address is built from ProxyAddr and ProxyPort as
        ' an http URI.
        Assert.Equal(New Uri("http://proxy.test:3128"), DirectCast(DirectCast(g.picasa.RequestFactory, GDataRequestFactory).Proxy, Net.WebProxy).Address)
        Assert.Equal(New Uri("http://proxy.test:3128"), DirectCast(DirectCast(g.docs.RequestFactory, GDataRequestFactory).Proxy, Net.WebProxy).Address)
    End Sub
End Class
