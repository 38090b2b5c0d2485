' Stand-in for Google's data API client (Google.GData.Client, .Photos, .Documents, .Extensions):
' its packages are not served and the services behind it can't be had. Only the members that the
' program calls, working against a local store folder that stands in for the service: the folder
' named by the GDATA_STORE environment variable, else "gdata-store" in the temp folder. Sign-in
' refuses an empty user or password; albums, photos (with their comments) and documents are kept
' there per user.
Imports System.Net
Imports Google.GData.Client

Namespace Google.GData.Client

    Public Class AtomTextConstruct
        Public Property Text As String = ""
    End Class

    Public Class AtomEntry
        Public Property Id As String = ""
        Public Property Title As New AtomTextConstruct
    End Class

    Public Class AtomFeed
        Public ReadOnly Property Entries As New List(Of AtomEntry)
    End Class

    Public Class InvalidCredentialsException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class GDataRequestFactory
        ''' <summary>
        ''' Proxy is only stored, since nothing in this stub reads it, so setting it changes
        ''' nothing; the real factory sends its web requests through this proxy.
        ''' </summary>
        Public Property Proxy As IWebProxy
    End Class

    Public MustInherit Class Service
        Private ReadOnly serviceName As String
        Private user As String = ""
        Private password As String = ""
        Public Property RequestFactory As Object = New GDataRequestFactory

        Protected Sub New(ByVal serviceName As String, ByVal applicationName As String)
            Me.serviceName = serviceName
        End Sub

        Public Sub setUserCredentials(ByVal username As String, ByVal password As String)
            user = If(username, "")
            Me.password = If(password, "")
        End Sub

        ''' <summary>
        ''' This stub makes no network call and accepts any non-empty user and password. The real
        ''' library sends the credentials to Google's sign-in service and throws
        ''' InvalidCredentialsException only when that service rejects them.
        ''' </summary>
        Public Function QueryClientLoginToken() As String
            If user = "" OrElse password = "" Then Throw New InvalidCredentialsException("Invalid credentials")
            Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(serviceName & ":" & user))
        End Function

        ''' <summary>The signed-in user's folder of this service in the store.</summary>
        Protected Function UserFolder() As String
            QueryClientLoginToken()
            Dim store As String = Environment.GetEnvironmentVariable("GDATA_STORE")
            If String.IsNullOrEmpty(store) Then store = Path.Combine(Path.GetTempPath(), "gdata-store")
            Return Directory.CreateDirectory(Path.Combine(store, user, serviceName)).FullName
        End Function
    End Class

End Namespace

Namespace Google.GData.Extensions
    Public Class AtomContent
        Public Property Content As String = ""
    End Class
End Namespace

Namespace Google.GData.Photos
    Public Class PicasaQuery
        Public ReadOnly Uri As String

        Public Sub New(ByVal queryUri As String)
            Uri = queryUri
        End Sub

        Public Shared Function CreatePicasaUri(ByVal user As String, Optional ByVal albumId As String = Nothing, Optional ByVal photoId As String = Nothing) As String
            Dim uri As String = "https://picasaweb.google.com/data/feed/api/user/" & user
            If albumId IsNot Nothing Then uri &= "/albumid/" & albumId
            If photoId IsNot Nothing Then uri &= "/photoid/" & photoId
            Return uri
        End Function
    End Class

    Public Class AlbumQuery
        Inherits PicasaQuery
        Public Sub New(ByVal queryUri As String)
            MyBase.New(queryUri)
        End Sub
    End Class

    Public Class PhotoQuery
        Inherits PicasaQuery
        Public Sub New(ByVal queryUri As String)
            MyBase.New(queryUri)
        End Sub
    End Class

    Public Class PicasaEntry
        Inherits AtomEntry
        ''' <summary>A photo's comments.</summary>
        Public ReadOnly Property Comments As New List(Of String)
    End Class

    Public Class AlbumEntry
        Inherits PicasaEntry
    End Class

    Public Class CommentEntry
        Inherits PicasaEntry
        Public Property Content As New Google.GData.Extensions.AtomContent
    End Class

    Public Class PicasaFeed
        Inherits AtomFeed
    End Class

    Public Class AlbumAccessor
        Private ReadOnly entry As PicasaEntry
        Public Sub New(ByVal entry As PicasaEntry)
            Me.entry = entry
        End Sub
        Public ReadOnly Property Id As String
            Get
                Return entry.Id
            End Get
        End Property
        Public ReadOnly Property AlbumTitle As String
            Get
                Return entry.Title.Text
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Albums are folders named by their id, each with its title in "title.txt"; a photo is its
    ''' file there, its comments in "&lt;photo&gt;.comments.txt".
    ''' </summary>
    Public Class PicasaService
        Inherits Service

        Public Sub New(ByVal applicationName As String)
            MyBase.New("photos", applicationName)
        End Sub

        ''' <summary>An album query lists the albums, a photo query the photos of its album.</summary>
        Public Function Query(ByVal q As PicasaQuery) As PicasaFeed
            Dim feed As New PicasaFeed
            Dim albumId As String = Part(q.Uri, "albumid")
            If albumId Is Nothing Then
                For Each dir As String In Directory.GetDirectories(UserFolder()).OrderBy(Function(d) CInt(Path.GetFileName(d)))
                    Dim album As New AlbumEntry With {.Id = Path.GetFileName(dir)}
                    album.Title.Text = File.ReadAllText(Path.Combine(dir, "title.txt"))
                    feed.Entries.Add(album)
                Next
            Else
                Dim dir As String = AlbumFolder(albumId)
                For Each f As String In Directory.GetFiles(dir).OrderBy(Function(x) x)
                    Dim name As String = Path.GetFileName(f)
                    If name = "title.txt" OrElse name.EndsWith(".comments.txt") Then Continue For
                    Dim photo As New PicasaEntry With {.Id = name}
                    photo.Title.Text = name
                    If File.Exists(f & ".comments.txt") Then photo.Comments.AddRange(File.ReadAllLines(f & ".comments.txt"))
                    feed.Entries.Add(photo)
                Next
            End If
            Return feed
        End Function

        ''' <summary>Inserts an album at the user's feed, or a comment at a photo's.</summary>
        Public Function Insert(Of TEntry As PicasaEntry)(ByVal feedUri As Uri, ByVal entry As TEntry) As TEntry
            Dim uri As String = feedUri.ToString()
            If TypeOf entry Is CommentEntry Then
                Dim photo As String = Path.Combine(AlbumFolder(Part(uri, "albumid")), Part(uri, "photoid"))
                If Not File.Exists(photo) Then Throw New FileNotFoundException("No such photo", photo)
                File.AppendAllText(photo & ".comments.txt", DirectCast(CObj(entry), CommentEntry).Content.Content & Environment.NewLine)
            Else
                Dim user As String = UserFolder()
                Dim id As Integer = Directory.GetDirectories(user).Select(Function(d) CInt(Path.GetFileName(d))).DefaultIfEmpty(0).Max() + 1
                entry.Id = id.ToString()
                File.WriteAllText(Path.Combine(Directory.CreateDirectory(Path.Combine(user, entry.Id)).FullName, "title.txt"), entry.Title.Text)
            End If
            Return entry
        End Function

        ''' <summary>Uploads a photo into the album of the feed.</summary>
        Public Function Insert(ByVal feedUri As Uri, ByVal input As Stream, ByVal contentType As String, ByVal slugHeader As String) As PicasaEntry
            ' The slug's file name becomes the photo's id, and FileMode.Create overwrites a photo
            ' of the same name in the album. The real service assigns its own id, and a repeated
            ' name adds a separate photo.
            Dim photo As New PicasaEntry With {.Id = Path.GetFileName(slugHeader)}
            photo.Title.Text = photo.Id
            Using fs As New FileStream(Path.Combine(AlbumFolder(Part(feedUri.ToString(), "albumid")), photo.Id), FileMode.Create)
                input.CopyTo(fs)
            End Using
            Return photo
        End Function

        Private Function AlbumFolder(ByVal albumId As String) As String
            Dim dir As String = Path.Combine(UserFolder(), albumId)
            If Not Directory.Exists(dir) Then Throw New DirectoryNotFoundException("No such album: " & albumId)
            Return dir
        End Function

        Private Shared Function Part(ByVal uri As String, ByVal name As String) As String
            Dim parts() As String = uri.Split("/"c)
            Dim i As Integer = Array.IndexOf(parts, name)
            Return If(i >= 0 AndAlso i < parts.Length - 1, Net.WebUtility.UrlDecode(parts(i + 1)), Nothing)
        End Function
    End Class

End Namespace

Namespace Google.GData.Documents
    Public Class DocumentsListQuery
    End Class

    Public Class DocumentEntry
        Inherits AtomEntry
    End Class

    Public Class DocumentsFeed
        Inherits AtomFeed
    End Class

    ''' <summary>Documents are files in the user's "documents" folder of the store.</summary>
    Public Class DocumentsService
        Inherits Service

        Public Sub New(ByVal applicationName As String)
            MyBase.New("documents", applicationName)
        End Sub

        Public Function Query(ByVal q As DocumentsListQuery) As DocumentsFeed
            Dim feed As New DocumentsFeed
            For Each f As String In Directory.GetFiles(UserFolder()).OrderBy(Function(x) x)
                Dim doc As New DocumentEntry With {.Id = Path.GetFileName(f)}
                doc.Title.Text = doc.Id
                feed.Entries.Add(doc)
            Next
            Return feed
        End Function

        Public Function UploadDocument(ByVal fileName As String, ByVal documentName As String) As DocumentEntry
            ' Copying with overwrite replaces a stored document of the same name, and the entry's
            ' id is just that name. The real Documents service creates a new document with its own
            ' id on each upload.
            File.Copy(fileName, Path.Combine(UserFolder(), Path.GetFileName(documentName)), True)
            Dim doc As New DocumentEntry With {.Id = documentName}
            doc.Title.Text = documentName
            Return doc
        End Function
    End Class

End Namespace
