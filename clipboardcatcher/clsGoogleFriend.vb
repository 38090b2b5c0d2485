Imports System.IO
Imports System.Net
Imports Google.GData.Client
Imports Google.GData.Photos
Imports Google.GData.Documents

''' <summary>
''' Works with the user's Google account through the Google data API: signs in to documents and
''' photos, lists and creates albums, uploads an image clip to the album GoogleWebAlbum and a text
''' clip as a document.
''' </summary>
Public Class clsGoogleFriend
    Implements IDisposable

    ''' <summary>
    ''' Both services take the product name as their application name. SetCredentials gives both the
    ''' same login and proxy.
    ''' </summary>
    Friend docs As New DocumentsService(Application.ProductName)
    Friend picasa As New PicasaService(Application.ProductName)
    ''' <summary>
    ''' The account name, needed to build the photo URIs for the user's albums.
    ''' </summary>
    Private login As String

    Public Sub New()
        ' Starts with the stored account, so an upload needs no earlier call to the test
        ' functions.
        SetCredentials(AppSettings.GoogleWebLogin, AppSettings.GoogleWebPwd)
    End Sub

    Private Sub SetCredentials(ByVal user As String, ByVal pwd As String)
        login = user
        ' Each service gets the credentials. The proxy is set on its request factory only when
        ' UseProxyGoogle is on, and it uses the shared proxy settings.
        For Each s As Service In New Service() {docs, picasa}
            s.setUserCredentials(user, pwd)
            If AppSettings.UseProxyGoogle Then
                Dim proxy As New WebProxy(AppSettings.ProxyAddr, AppSettings.ProxyPort)
                proxy.Credentials = New NetworkCredential(AppSettings.ProxyLogin, AppSettings.ProxyPassword)
                DirectCast(s.RequestFactory, GDataRequestFactory).Proxy = proxy
            End If
        Next
    End Sub

    ''' <summary>Signs in to documents; returns the titles of the user's documents.</summary>
    Public Function TestLoginForDocs(ByVal user As String, ByVal pwd As String) As List(Of String)
        ' Replaces this instance's account with the one given. QueryClientLoginToken signs in at
        ' once, so a bad login throws here to the caller, which is not caught in this class.
        SetCredentials(user, pwd)
        docs.QueryClientLoginToken()
        Return Titles(docs.Query(New DocumentsListQuery()))
    End Function

    ''' <summary>Signs in to photos; returns the titles of the user's albums.</summary>
    Public Function TestLoginForImages(ByVal user As String, ByVal pwd As String) As List(Of String)
        SetCredentials(user, pwd)
        ' Same sign-in for photos; the album list is then read with the new login.
        picasa.QueryClientLoginToken()
        Return Titles(Albums())
    End Function

    Public Sub CreateAlbum(ByVal name As String)
        Dim entry As New AlbumEntry()
        entry.Title.Text = name
        ' The album is created under the current login's user URI, with only its title set.
        picasa.Insert(New Uri(PicasaQuery.CreatePicasaUri(login)), entry)
    End Sub

    Public Sub UploadImage(ByVal clip As ClipboardItem)
        ' With no Google login, the settings open on page 2 (Google) and nothing is uploaded.
        If AppSettings.GoogleWebLogin = "" Then
            frmClipboardCatcher.ShowSettings(2)
            Exit Sub
        End If
        Try
            ' The album is matched by exact title. If no album has that title, including when
            ' GoogleWebAlbum is empty, First throws, and the Catch below shows it.
            Dim album As AtomEntry = Albums().Entries.First(Function(a) a.Title.Text = AppSettings.GoogleWebAlbum)
            Dim albumId As String = New AlbumAccessor(DirectCast(album, PicasaEntry)).Id
            Dim photo As PicasaEntry
            Using fs As New FileStream(clip.FileName, FileMode.Open, FileAccess.Read)
                ' The content type comes from the setting, so "JPG" gives "image/jpg". The stored
                ' file's name becomes the photo's name, and the stream is closed once the insert
                ' returns.
                photo = picasa.Insert(New Uri(PicasaQuery.CreatePicasaUri(login, albumId)), fs, "image/" & AppSettings.ImagesFormat.ToLower, Path.GetFileName(clip.FileName))
            End Using
            ' The comment is added only after the photo exists, because its URI needs the photo's
            ' id. A cancelled or empty dialog leaves the photo as uploaded, without a comment.
            If AppSettings.AskForComment Then
                Dim dlg As New frmDialog(allStrings(4), allStrings(5))
                If dlg.ShowDialog() = DialogResult.OK AndAlso dlg.TextBox1.Text <> "" Then
                    Dim comment As New CommentEntry()
                    comment.Content.Content = dlg.TextBox1.Text
                    picasa.Insert(New Uri(PicasaQuery.CreatePicasaUri(login, albumId, photo.Id)), comment)
                End If
            End If
            Uploaded()
        Catch ex As Exception
            MsgBox(allStrings(67) & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Sub UploadDoc(ByVal clip As ClipboardItem)
        If AppSettings.GoogleWebLogin = "" Then
            frmClipboardCatcher.ShowSettings(2)
            Exit Sub
        End If
        Try
            ' The working file is uploaded under its own file name as the document's title.
            docs.UploadDocument(clip.FileName, Path.GetFileName(clip.FileName))
            Uploaded()
        Catch ex As Exception
            MsgBox(allStrings(67) & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Function Albums() As PicasaFeed
        ' Lists the albums of the current login, both for title matching and for the login test.
        Return picasa.Query(New AlbumQuery(PicasaQuery.CreatePicasaUri(login)))
    End Function

    Private Function Titles(ByVal feed As AtomFeed) As List(Of String)
        Return feed.Entries.Select(Function(e) e.Title.Text).ToList()
    End Function

    ''' <summary>
    ''' Shared by both uploads: counts the upload and plays its sound if one is set.
    ''' </summary>
    Private Sub Uploaded()
        uploadsCounter += 1
        If AppSettings.SoundOnUpload <> "" Then PlaySound(AppSettings.SoundOnUpload)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
