' The settings form copies stored AppSettings values into its controls when it loads. Localized
' texts are applied first, so the translated tray-action list fills the click combos. Stored mail,
' file-name and delimiter masks are shown through GetMaskedText, with placeholders when they are
' empty. The startup options are read from the Startup folder and from the space-separated
' CommandParams string. Load then shows the page picked by intMode and clears booLoading. The
' text-file browse button builds its save dialog from the chosen format.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Security.Cryptography
Imports Google.GData.Client
Imports Google.GData.Extensions
Imports Google.GData.Photos
Imports Google.GData.Documents


Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The controls are declared WithEvents so that Handles clauses in this class can bind to their
    ''' events.
    ''' </summary>
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents chkProxyGoogle As System.Windows.Forms.CheckBox
    Friend WithEvents chkProxyFTP As System.Windows.Forms.CheckBox
    Friend WithEvents btnProxyFTP As System.Windows.Forms.Button
    Friend WithEvents chkAsAttachment As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowImageEditor As System.Windows.Forms.Button
    Friend WithEvents txtImageEditor As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents chkEditImage As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkStartUp As System.Windows.Forms.CheckBox
    Friend WithEvents chkParaHide As System.Windows.Forms.CheckBox
    Friend WithEvents chkParaTopMost As System.Windows.Forms.CheckBox
    Friend WithEvents chkParaStart As System.Windows.Forms.CheckBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents pnParams As System.Windows.Forms.GroupBox
    Friend WithEvents txtItemCounter As System.Windows.Forms.NumericUpDown
    Friend WithEvents trbImageQuality As System.Windows.Forms.TrackBar
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents pnFiles As System.Windows.Forms.Panel
    Friend WithEvents pnGoogle As System.Windows.Forms.Panel
    Friend WithEvents pnEMail As System.Windows.Forms.Panel
    Friend WithEvents pnFTP As System.Windows.Forms.Panel
    Friend WithEvents pnSound As System.Windows.Forms.Panel
    Friend WithEvents pnMisc As System.Windows.Forms.Panel
    Friend WithEvents btnTestStop As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btnBrowseStop As System.Windows.Forms.Button
    Friend WithEvents txtSoundStop As System.Windows.Forms.TextBox
    Friend WithEvents chkSaveOnStart As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents pnHotKeys As System.Windows.Forms.Panel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtHKHistory As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents pnImages As System.Windows.Forms.Panel
    Friend WithEvents btnChangeDelimiter As System.Windows.Forms.Button
    Friend WithEvents btnChangeFileNameMask As System.Windows.Forms.Button
    Friend WithEvents btnFTPtest As System.Windows.Forms.Button
    Friend WithEvents lblFTPResult As System.Windows.Forms.Label
    Friend WithEvents lblEMailResult As System.Windows.Forms.Label
    Friend WithEvents btnEMailTest As System.Windows.Forms.Button
    Friend WithEvents chkLastClipOnly As System.Windows.Forms.CheckBox

    'page to open: 2 Google, 3 E-mail, 4 FTP, else Files
    Friend intMode As Integer = 1
    ''' <summary>
    ''' Stays True from construction until the last step of frmSettings_Load, so it marks the time
    ''' while controls are being filled from settings.
    ''' </summary>
    Private booLoading As Boolean = True
    Friend gFriend As clsGoogleFriend
    'tray-click actions, in the order of frmClipboardCatcher.RunTrayAction
    Friend cmbItems() As String = {"Show/hide the window", "Start/stop catching", "Show the clipboard history", "Open the settings", "Search Google for the clipboard text", "Nothing"}
    ''' <summary>
    ''' The order matters: btnBrowText indexes this array with cmbFileFormat.SelectedIndex, and
    ''' because the array is that combo's DataSource, both share the same positions.
    ''' </summary>
    Friend extensions() As String = {"TXT", "HTML", "RTF", "CSV"}
    ''' <summary>
    ''' Bound as the DataSource of cmbImagesFormat; the stored ImagesFormat is matched against these
    ''' texts.
    ''' </summary>
    Friend imgformats() As String = {"BMP", "GIF", "JPG", "PNG"}

    ''' <summary>
    ''' A form's KeyUp only reaches it when the form itself has focus or KeyPreview is set.
    ''' </summary>
    Private Sub frmSettings_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub
    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tempPara() As String
        Dim curPara, s As String


        ' Runs before cmbItems is copied into the combos, so the localized texts are what the user
        ' sees.
        If Localizator.CurrentCultureFileExists Then
            Localizator.LocalizeForm(Me)
            Localizator.LocalizeArray(cmbItems)
        End If

        ' Both combos get the same entries in the same order, so a stored tray-action number is a
        ' direct index into either list.
        For Each s In cmbItems
            Me.cmbLeftClick.Items.Add(s)
            Me.cmbMiddleClick.Items.Add(s)
        Next
        Me.cmbFileFormat.DataSource = extensions
        Me.cmbImagesFormat.DataSource = imgformats

        Me.txtTextFileName.Text = AppSettings.TextFile
        ' Setting Text on a bound combo selects the entry with that text.
        Me.cmbFileFormat.Text = AppSettings.FileFormat
        Me.chkMerge.Checked = AppSettings.MergeImages
        Me.chkDelimiter.Checked = AppSettings.InsertDelimiter
        ' The delimiter button is usable only while delimiter insertion is on, matching the
        ' checkbox.
        Me.btnChangeDelimiter.Enabled = AppSettings.InsertDelimiter

        Me.txtImagesDirName.Text = AppSettings.ImagesDir
        Me.cmbImagesFormat.Text = AppSettings.ImagesFormat
        ' A TrackBar throws if the stored quality lies outside its Minimum..Maximum.
        Me.trbImageQuality.Value = AppSettings.ImageQuality

        Me.chkEditImage.Checked = AppSettings.EditImage
        Me.txtImageEditor.Text = AppSettings.ImageEditor
        ' Called directly because setting Checked raises CheckedChanged only when the value
        ' changes, so a stored False would otherwise leave the dependent controls unsynchronized.
        chkEditImage_CheckedChanged(sender, e)

        Me.chkProxyGoogle.Checked = AppSettings.UseProxyGoogle
        Me.txtAlbumLogin.Text = AppSettings.GoogleWebLogin
        Me.txtAlbumPwd.Text = AppSettings.GoogleWebPwd

        Me.chkAskComment.Checked = AppSettings.AskForComment

        Me.txtSoundFileOnSave.Text = AppSettings.SoundOnSave
        Me.txtSoundFileOnUpload.Text = AppSettings.SoundOnUpload
        Me.txtSoundStart.Text = AppSettings.SoundOnStart
        Me.txtSoundStop.Text = AppSettings.SoundOnStop
        Me.txtSoundOnMailSent.Text = AppSettings.SoundOnMailSent

        ' Enum.GetName returns Nothing for a value not defined in Keys, which leaves the box
        ' empty.
        Me.txthkShowHide.Text = [Enum].GetName(GetType(Keys), AppSettings.hkShowHide)
        Me.txthkStartStop.Text = [Enum].GetName(GetType(Keys), AppSettings.hkStartStop)
        Me.txthkGSearch.Text = [Enum].GetName(GetType(Keys), AppSettings.hkGSearch)
        Me.txtHKHistory.Text = [Enum].GetName(GetType(Keys), AppSettings.hkHistory)

        ' The stored number is used as an index. For example, 3 gives the fourth entry, "Open the
        ' settings" or its translation. A value of 6 or more throws.
        Me.cmbLeftClick.Text = Me.cmbLeftClick.Items(AppSettings.TrayLeftClick).ToString
        Me.cmbMiddleClick.Text = Me.cmbMiddleClick.Items(AppSettings.TrayMiddleClick).ToString

        Me.txtMailServer.Text = AppSettings.MailServer
        Me.txtMailLogin.Text = AppSettings.MailLogin
        Me.txtMailPWD.Text = AppSettings.MailPWD
        Me.txtMailFrom.Text = AppSettings.MailFrom
        Me.txtMailTo.Text = AppSettings.MailTo
        Me.chkAsAttachment.Checked = AppSettings.TextAsAttachment
        Me.chkReceipt.Checked = AppSettings.MailReceiptRequest

        Me.chkSaveOnStart.Checked = AppSettings.SaveOnstart

        ' An empty subject shows the placeholder allStrings(60); otherwise the mask is shown in
        ' its rendered form.
        If AppSettings.MailSubject <> "" Then
            Me.lblMailSubject.Text = GetMaskedText(AppSettings.MailSubject)
        Else
            Me.lblMailSubject.Text = allStrings(60)
        End If

        If AppSettings.MailBody <> "" Then
            Me.lblMailBody.Text = GetMaskedText(AppSettings.MailBody)
        Else
            Me.lblMailBody.Text = allStrings(60)
        End If
        Me.chkAskMailBody.Checked = AppSettings.AskMailBody

        ' The label is prefix, masked name, "." and the image format. For example, with format PNG
        ' it ends in ".PNG", so the preview follows ImagesFormat.
        If AppSettings.FileNameMask = "" Then
            Me.lblFileNameMask.Text = allStrings(61) & " " & allStrings(60)
        Else
            Me.lblFileNameMask.Text = allStrings(61) & " " & GetMaskedText(AppSettings.FileNameMask) & "." & AppSettings.ImagesFormat
        End If

        If AppSettings.TextDelimiter = "" Then
            Me.lblDelimiter.Text = allStrings(62) & " " & allStrings(60)
        Else
            Me.lblDelimiter.Text = allStrings(62) & " " & GetMaskedText(AppSettings.TextDelimiter)
        End If

        Me.txtFTPfolder.Text = AppSettings.FTPFolder
        Me.txtFTPLogin.Text = AppSettings.FTPLogin
        Me.txtFTPpwd.Text = AppSettings.FTPPwd
        Me.txtFTPServer.Text = AppSettings.FTPserver

        ' A NumericUpDown throws if the stored counter is outside its Minimum..Maximum.
        Me.txtItemCounter.Value = AppSettings.ItemsCounter
        ' Only the saved album name is listed. It is selected at index 0 so that it counts as the
        ' current choice without fetching albums.
        If AppSettings.GoogleWebAlbum <> "" Then
            Me.lstPhotos.Items.Add(AppSettings.GoogleWebAlbum)
            Me.lstPhotos.SelectedItem = Me.lstPhotos.Items(0)
        End If


        ' This is not a stored setting. It is True only when a shortcut named after the product
        ' exists in the user's Startup folder.
        Me.chkStartUp.Checked = File.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\" & Application.ProductName & ".lnk")

        ' The parameter group can be edited only when the startup shortcut exists.
        Me.pnParams.Enabled = Me.chkStartUp.Checked
        ' Splitting on single spaces turns double spaces into empty tokens, and those match no
        ' case. For example, "-start  -hide" still checks just the two boxes.
        tempPara = AppSettings.CommandParams.Split(" "c)

        ' Checkboxes are only ever set here, never cleared, so a flag missing from the string
        ' keeps its designer default.
        For Each curPara In tempPara
            Select Case curPara
                Case "-start"
                    Me.chkParaStart.Checked = True
                Case "-topmost"
                    Me.chkParaTopMost.Checked = True
                Case "-hide"
                    Me.chkParaHide.Checked = True
                Case "-savelastcliponly"
                    Me.chkLastClipOnly.Checked = True
            End Select
        Next

        ' Values other than 2, 3 and 4, including the default 1, open the Files page. The matching
        ' radio button is checked as well, so the button and the panel agree.
        Select Case intMode
            Case 2
                Me.RadioButton2.Checked = True
                Me.pnGoogle.BringToFront()
            Case 3
                Me.RadioButton3.Checked = True
                Me.pnEMail.BringToFront()
            Case 4
                Me.RadioButton4.Checked = True
                Me.pnFTP.BringToFront()

            Case Else
                Me.RadioButton1.Checked = True
                Me.pnFiles.BringToFront()
        End Select

        ' Cleared last, so everything set above counts as loading.
        booLoading = False
    End Sub

    Private Sub btnBrowText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowText.Click
        With SaveFileDialog1

            ' Needs a selected format, since an index of -1 lies outside extensions.
            .DefaultExt = extensions(Me.cmbFileFormat.SelectedIndex)
            .CheckFileExists = False
            .AddExtension = True
            ' For example, CSV gives the filter "CSV files (*.CSV)|*.CSV".
            .Filter = extensions(Me.cmbFileFormat.SelectedIndex) & " files (*." & extensions(Me.cmbFileFormat.SelectedIndex) & ")|*." & extensions(Me.cmbFileFormat.SelectedIndex)
            ' The current name is preselected only when that file already exists.
            If IO.File.Exists(Me.txtTextFileName.Text) Then
                .FileName = Me.txtTextFileName.Text
            End If
            ' GetDirectoryName throws on a malformed or empty path, so the dialog then starts in
            ' the user's Documents folder.
            Try
                .InitialDirectory = Path.GetDirectoryName(Me.txtTextFileName.Text)
            Catch ex As Exception
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End Try
            ' Only OK replaces the path; cancelling leaves the text box unchanged.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtTextFileName.Text = .FileName
            End If
        End With

    End Sub


End Class
