Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports clsLocalizator
Imports System.Drawing

Module Module1

    Declare Function RegisterHotKey Lib "user32" _
        (ByVal hwnd As Integer, ByVal id As Integer, _
        ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer

    Declare Function GlobalAddAtom Lib "kernel32" _
Alias "GlobalAddAtomA" _
(ByVal lpString As String) As Short

    Declare Function UnregisterHotKey Lib "user32" _
        (ByVal hwnd As Integer, ByVal id As Integer) As Integer

    ''' <summary>
    ''' WM_HOTKEY is the message a window receives when a registered hotkey is pressed, and MOD_WIN
    ''' is the modifier flag for the Windows key.
    ''' </summary>
    Public Const WM_HOTKEY As Integer = &H312
    Public Const MOD_WIN As Integer = &H8

    ''' <summary>
    ''' Saved items go to a "files" subfolder of the application folder in My Documents.
    ''' </summary>
    Friend strWorkingFolder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & Application.ProductName & "\files"
    Friend strAppFolder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & Application.ProductName
    Private strFolder As String = ""
    Private strExt As String = "jpg"
    Private strFileName As String

    Private ifo As ImageFormat = ImageFormat.Jpeg
    Private booModeQuiet As Boolean = False
    Private strResult As String = ""
    Private intError As Integer = 0

    Private df As TextDataFormat

    Friend counter As Integer

    Friend Localizator As clsLocalizator.clsLocalizator

    'Application settings object
    Friend AppSettings As clsSettings

    'Core object
    Friend CoreHandler As clsCoreHandler

    Friend currImgFormat As ImageFormat

    'upload counter
    Friend uploadsCounter As Integer = 0

    'save only last clipboard content
    Friend savelastcliponly As Boolean = False

    Friend dsaalg As New DSACryptoServiceProvider

    ''' <summary>
    ''' Each hotkey gets its id from a global atom named after it, and adding an existing name
    ''' returns the same atom.
    ''' </summary>
    Friend hkShowHide As Integer = GlobalAddAtom("hkShowHide")
    Friend hkStartStop As Integer = GlobalAddAtom("hkStartStop")
    Friend hkGSearch As Integer = GlobalAddAtom("hkGSearch")
    Friend hkHistory As Integer = GlobalAddAtom("hkHistory")

    Friend strExample As String = "<DSAKeyValue>" _
    & "<P>lIgyACN879kOjcs1UIJbbT//leiuqzpENL+2vb//XXJdVeqJPVmeHAw0ay0MwIA4yBW9OGlARnaF+7ICiLi7OKtNVozDPdsz1h8P8DrRh" _
    & "Upd6IXNiQWMlYoQZ7nJ6MctoECSnOyoIMfXQJe2ypi4snhm9SDbkewG/kk6Zqa3ZjE=" _
    & "</P>" _
    & "<Q>zuXAvUC/klG4ByWU2agJO88I3Lk=</Q>" _
    & "<G>NfDSDq3upU0qxw3HVaLE4OAVpN8fttzxjJmWSS30sdp+GNC0z8uN45O6BvtjM+fjiEsVpJBW79xsHRGoeu+hX+uqsAkbsV2t9IQ1" _
    & "5vMs2dbN6iczhZ7aWmZAS4+pzR7FF9PJGiwCGbCl4AiIBOlXHSHTsTXg6QYWaOjaKTlyZ88=" _
    & "</G>" _
    & "<Y>cXXue8d4l0lbFHnDfvIG87tJtavSnFDPiZLzzhamQC3B5kn3xyogHuu6YcZvt9kQvT3PSJroxDOpe7n9Gi8qw4uuYbDBwnRgTUMD" _
    & "Oep4vppViF+R3yUfyLGlZ3eQEu8cRu2ne+axCZryAbZYaA3YeNOXjItB4wDZZZJW4o343qg=" _
    & "</Y>" _
    & "<J>t8hlH7Z9DESleAMNPzZVDYdFmCJCdtyE2jw1TixlmdFlElkk2pO9BrdUqffdzAIHvY0TNSgksV1xsoFc91QdoIsymfdR6Fl93KnY" _
    & "TzjRdzUD1jaPSIiKD1AgLX+HudQClq4mW3chJH6m71+w</J>" _
    & "<Seed>Lxba/ouffpv4SU1U8X8sSjwU5+U=</Seed>" _
    & "<PgenCounter>AoI=</PgenCounter>" _
    & "</DSAKeyValue>"

    Friend allStrings() As String

    Friend player As New System.Media.SoundPlayer

    Enum ItemTypes As Integer
        image = 1
        text = 2
        rtf = 3
    End Enum

    '-Function GetTextDelimiter (return String) Parameters: dt As Date
    'Helper function to get the information with proper replacement of user bookmarks
    'It returns the one which should be used as text delimiter
    '
    Friend Function GetTextDelimiter(ByVal dt As Date) As String
        ' GetTextDelimiter, GetFileName and GetMaskedText apply the same token and "#" rules, so
        ' change them together.
        Dim mField As String = AppSettings.TextDelimiter
        If mField.Contains("'!items counter!'") Then
            ' The counter goes in zero-padded to five digits, so 42 becomes "00042". Digits are
            ' not date specifiers, so they come out unchanged.
            mField = mField.Replace("'!items counter!'", AppSettings.ItemsCounter.ToString("00000"))
        End If

        ' "#" becomes an empty quoted literal. It prints nothing but splits letters, so "dd#d" on
        ' the 5th gives "055" rather than the weekday name from "ddd".
        mField = mField.Replace("#", "''")

        ' A malformed pattern, such as an unclosed quote, makes ToString throw FormatException.
        Return dt.ToString(mField)
    End Function

    '-Function GetFileName (return String) Parameters: dt As Date
    'Helper function to get the information with proper replacement of user bookmarks
    'It returns the one which should be used to generate file
    '
    Friend Function GetFileName(ByVal dt As Date) As String
        Dim mField As String = AppSettings.FileNameMask
        If mField.Contains("'!items counter!'") Then
            mField = mField.Replace("'!items counter!'", AppSettings.ItemsCounter.ToString("00000"))
        End If

        mField = mField.Replace("#", "''")

        Return dt.ToString(mField)
    End Function


    '-Function GetMaskedText (returns String, parameters mText: String)
    'helper function modifies existing format for date and time to
    'prevent induced variables. Things like ddd can be counter intuitive if user adds extra
    'd to create like dddd which is going to be replaced dddd -> ddddddd and thus create outcome
    'containing system date/time variables
    '
    Friend Function GetMaskedText(ByVal mText As String) As String


        If mText.Contains("'!items counter!'") Then
            mText = mText.Replace("'!items counter!'", AppSettings.ItemsCounter.ToString("00000"))
        End If

        mText = mText.Replace("#", "''")

        ' This formats the current local time, while the two helpers above format the date they
        ' are given.
        Return Now.ToString(mText)
    End Function


    '-Sub PlaySound (returns nothing, parameters (file2play -> string)
    ' This sub plays sound. It is intentionally set into the module because frmMain has
    ' to many functions already. 
    '
    Friend Sub PlaySound(ByVal file2play As String)
        player.SoundLocation = file2play
        ' Loaded first, so a missing file throws here, to the caller, and not on the playing thread.
        player.Load()
        ' Play returns at once, and the sound plays on another thread.
        player.Play()

    End Sub


End Module
