Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The application's settings (Module1.AppSettings), kept as XML in a file in strAppFolder.
''' </summary>
Public Class clsSettings
    'files
    Public Property TextFile As String = strAppFolder & "\clipboard.txt"
    ''' <summary>
    ''' CatchText recognises "HTML", "RTF" and "CSV"; any other value writes plain text with a .txt
    ''' clip file.
    ''' </summary>
    Public Property FileFormat As String = "TXT"
    Public Property MergeImages As Boolean = False
    Public Property InsertDelimiter As Boolean = True
    ''' <summary>
    ''' The default has the form of a .NET custom date format, in which quoted parts are literal
    ''' text.
    ''' </summary>
    Public Property TextDelimiter As String = "'----- 'dd.MM.yyyy HH:mm:ss' -----'"
    ''' <summary>
    ''' AddClip adds one per caught clip; the value lasts between runs because it is saved on
    ''' shutdown.
    ''' </summary>
    Public Property ItemsCounter As Integer = 1
    'images
    Public Property ImagesDir As String = strAppFolder & "\images"
    ''' <summary>
    ''' Lowercased, it is the image file's extension. It also picks the encoder in LoadGlobals and
    ''' the content type of a Google upload.
    ''' </summary>
    Public Property ImagesFormat As String = "JPG"
    ''' <summary>
    ''' Used only as the JPEG encoder's quality parameter.
    ''' </summary>
    Public Property ImageQuality As Integer = 90
    Public Property FileNameMask As String = "yyyyMMdd_HHmmss_'!items counter!'"
    Public Property EditImage As Boolean = False
    Public Property ImageEditor As String = ""
    'history window
    Public Property HistoryListSize As Integer = 20
    ''' <summary>
    ''' An empty Point or Size means the history window has not been saved yet.
    ''' </summary>
    Public Property HistoryLocation As Point
    Public Property HistorySize As Size
    'Google
    Public Property GoogleWebLogin As String = ""
    Public Property GoogleWebPwd As String = ""
    Public Property GoogleWebAlbum As String = ""
    Public Property AskForComment As Boolean = False
    Public Property UseProxyGoogle As Boolean = False
    'e-mail
    Public Property MailServer As String = ""
    Public Property MailLogin As String = ""
    Public Property MailPWD As String = ""
    Public Property MailFrom As String = ""
    Public Property MailTo As String = ""
    Public Property MailSubject As String = "'Clip 'dd.MM.yyyy HH:mm"
    Public Property MailBody As String = ""
    Public Property AskMailBody As Boolean = False
    Public Property TextAsAttachment As Boolean = False
    Public Property MailReceiptRequest As Boolean = False
    'FTP and proxy
    Public Property FTPserver As String = ""
    Public Property FTPLogin As String = ""
    Public Property FTPPwd As String = ""
    Public Property FTPFolder As String = ""
    Public Property UseProxyFTP As Boolean = False
    Public Property ProxyAddr As String = ""
    ''' <summary>
    ''' The proxy fields are shared by FTP and Google, each of which uses them only when its own
    ''' UseProxy flag is on.
    ''' </summary>
    Public Property ProxyPort As Integer = 8080
    Public Property ProxyLogin As String = ""
    Public Property ProxyPassword As String = ""
    'sounds
    Public Property SoundOnSave As String = ""
    Public Property SoundOnUpload As String = ""
    Public Property SoundOnStart As String = ""
    Public Property SoundOnStop As String = ""
    Public Property SoundOnMailSent As String = ""
    'hotkeys (key codes, registered with the Windows key)
    Public Property hkShowHide As Integer = 0
    Public Property hkStartStop As Integer = 0
    Public Property hkGSearch As Integer = 0
    Public Property hkHistory As Integer = 0
    'misc
    Public Property TrayLeftClick As Integer = 0
    Public Property TrayMiddleClick As Integer = 1
    Public Property CommandParams As String = ""
    ''' <summary>
    ''' When on, StartStop catches the current clipboard as soon as catching starts.
    ''' </summary>
    Public Property SaveOnstart As Boolean = False

    Friend Shared ReadOnly Property FileName() As String
        Get
            Return strAppFolder & "\settings.xml"
        End Get
    End Property

    ''' <summary>Reads the settings file; without one the defaults are used.</summary>
    Friend Shared Function Load() As clsSettings
        ' Without a file, the defaults are used. In a file, elements that are missing keep their
        ' initializer values. Malformed XML throws out of LoadGlobals.
        If Not File.Exists(FileName) Then Return New clsSettings
        Using fs As New FileStream(FileName, FileMode.Open, FileAccess.Read)
            Return DirectCast(New XmlSerializer(GetType(clsSettings)).Deserialize(fs), clsSettings)
        End Using
    End Function

    Friend Sub Save()
        Directory.CreateDirectory(strAppFolder)
        ' FileMode.Create overwrites the whole file with the current values.
        Using fs As New FileStream(FileName, FileMode.Create, FileAccess.Write)
            Call New XmlSerializer(GetType(clsSettings)).Serialize(fs, Me)
        End Using
    End Sub
End Class
