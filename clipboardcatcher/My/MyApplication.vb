Imports System.IO

Namespace My

    ''' <summary>
    ''' The start: frmClipboardCatcher is the main form; start-up fills Module1's globals, and exit
    ''' saves the settings.
    ''' </summary>
    Partial Friend Class MyApplication

        ''' <summary>
        ''' Allows several running copies, and ends the program only when the main form closes, so
        ''' hiding it to the tray keeps the program running.
        ''' </summary>
        Public Sub New()
            MyBase.New(ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.ShutdownStyle = ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            ' LoadGlobals runs before the main form is created, so the form's Load already finds
            ' AppSettings, Localizator, CoreHandler and allStrings filled in.
            LoadGlobals()
            Me.MainForm = Global.clipboardcatcher.frmClipboardCatcher
        End Sub

        ''' <summary>Fills Module1's globals: settings, texts, localizator and core handler.</summary>
        Friend Shared Sub LoadGlobals()
            ' The working folder must exist before any clip's own file is written into it; an
            ' existing folder is left as it is.
            Directory.CreateDirectory(strWorkingFolder)
            AppSettings = clsSettings.Load()
            ' The image format setting picks the GDI+ encoder. Anything not listed, including the
            ' default "JPG", falls to JPEG, which CatchImage then saves with the ImageQuality
            ' setting.
            Select Case AppSettings.ImagesFormat
                Case "BMP" : currImgFormat = Imaging.ImageFormat.Bmp
                Case "GIF" : currImgFormat = Imaging.ImageFormat.Gif
                Case "PNG" : currImgFormat = Imaging.ImageFormat.Png
                Case Else : currImgFormat = Imaging.ImageFormat.Jpeg
            End Select
            ' Culture files are looked for in a "lang" folder next to the executable.
            Localizator = New clsLocalizator.clsLocalizator(Windows.Forms.Application.StartupPath & "\lang")
            CoreHandler = New clsCoreHandler
            ' Makes 88 slots, 0 to 87. The forms read these texts by fixed index, so an index must
            ' not move without changing every reader.
            ReDim allStrings(87)
            allStrings(0) = "&Start"
            allStrings(1) = "&Stop"
            allStrings(2) = "Catching the clipboard. Clips caught:"
            allStrings(3) = "Stopped. Clips caught:"
            allStrings(4) = "Photo comment"
            allStrings(5) = "Comment for the photo:"
            allStrings(6) = "E-mail"
            allStrings(7) = "Message text:"
            allStrings(60) = "(not set)"
            allStrings(61) = "File name:"
            allStrings(62) = "Delimiter:"
            allStrings(63) = "Signing in to Google Docs... "
            allStrings(64) = "OK"
            allStrings(65) = "Signing in to Google Photos... "
            allStrings(66) = "Albums loaded."
            allStrings(67) = "Error:"
            allStrings(68) = "New album"
            allStrings(69) = "Album name:"
            allStrings(70) = "The hotkey could not be registered: it is already in use."
            allStrings(71) = "File name mask"
            allStrings(72) = "File name:"
            allStrings(73) = "Text delimiter"
            allStrings(74) = "Delimiter:"
            allStrings(75) = "Mail subject"
            allStrings(76) = "Mail body"
            allStrings(79) = "History settings"
            allStrings(80) = "Remove clip from history"
            allStrings(81) = "Save clip as..."
            allStrings(82) = "Push it back to clipboard"
            allStrings(83) = "Send clip to e-mail"
            allStrings(84) = "Upload clip to ftp"
            allStrings(85) = "Upload clip to Google"
            allStrings(86) = "[image]"
            allStrings(87) = "Close"
            ' Without a file for the current culture, the English texts set above are kept.
            If Localizator.CurrentCultureFileExists Then Localizator.LocalizeArray(allStrings)
        End Sub

        ''' <summary>
        ''' Settings changed while the program runs, such as ItemsCounter and the history window's
        ''' place and size, reach the file only here, on a normal shutdown.
        ''' </summary>
        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shutdown
            AppSettings.Save()
        End Sub
    End Class

End Namespace
