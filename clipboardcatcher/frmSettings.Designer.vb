<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTextFileName = New System.Windows.Forms.TextBox
        Me.btnBrowText = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbFileFormat = New System.Windows.Forms.ComboBox
        Me.chkMerge = New System.Windows.Forms.CheckBox
        Me.chkDelimiter = New System.Windows.Forms.CheckBox
        Me.lblDelimiter = New System.Windows.Forms.Label
        Me.btnChangeDelimiter = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtImagesDirName = New System.Windows.Forms.TextBox
        Me.btnBrowImages = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbImagesFormat = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.trbImageQuality = New System.Windows.Forms.TrackBar
        Me.lblFileNameMask = New System.Windows.Forms.Label
        Me.btnChangeFileNameMask = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtItemCounter = New System.Windows.Forms.NumericUpDown
        Me.chkEditImage = New System.Windows.Forms.CheckBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtImageEditor = New System.Windows.Forms.TextBox
        Me.btnBrowImageEditor = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtAlbumLogin = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAlbumPwd = New System.Windows.Forms.TextBox
        Me.btnTestGoogle = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lstPhotos = New System.Windows.Forms.ListBox
        Me.btnNewAlbum = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.chkAskComment = New System.Windows.Forms.CheckBox
        Me.chkProxyGoogle = New System.Windows.Forms.CheckBox
        Me.btnProxyGoogle = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMailServer = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMailLogin = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtMailPWD = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtMailFrom = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtMailTo = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblMailSubject = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblMailBody = New System.Windows.Forms.Label
        Me.chkAskMailBody = New System.Windows.Forms.CheckBox
        Me.chkAsAttachment = New System.Windows.Forms.CheckBox
        Me.chkReceipt = New System.Windows.Forms.CheckBox
        Me.btnEMailTest = New System.Windows.Forms.Button
        Me.lblEMailResult = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtFTPServer = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtFTPLogin = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtFTPpwd = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtFTPfolder = New System.Windows.Forms.TextBox
        Me.chkProxyFTP = New System.Windows.Forms.CheckBox
        Me.btnProxyFTP = New System.Windows.Forms.Button
        Me.btnFTPtest = New System.Windows.Forms.Button
        Me.lblFTPResult = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtSoundFileOnSave = New System.Windows.Forms.TextBox
        Me.btnBrowSounds = New System.Windows.Forms.Button
        Me.btnTestSound = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSoundFileOnUpload = New System.Windows.Forms.TextBox
        Me.btnBrowseSoundOnUpload = New System.Windows.Forms.Button
        Me.btnTestSoundOnUpload = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSoundStart = New System.Windows.Forms.TextBox
        Me.btnBrowseStart = New System.Windows.Forms.Button
        Me.btnTestStart = New System.Windows.Forms.Button
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtSoundStop = New System.Windows.Forms.TextBox
        Me.btnBrowseStop = New System.Windows.Forms.Button
        Me.btnTestStop = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtSoundOnMailSent = New System.Windows.Forms.TextBox
        Me.btnBrowseMailSent = New System.Windows.Forms.Button
        Me.btnTestMailSent = New System.Windows.Forms.Button
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txthkShowHide = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txthkStartStop = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txthkGSearch = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtHKHistory = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmbLeftClick = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbMiddleClick = New System.Windows.Forms.ComboBox
        Me.chkSaveOnStart = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkStartUp = New System.Windows.Forms.CheckBox
        Me.pnParams = New System.Windows.Forms.GroupBox
        Me.chkParaStart = New System.Windows.Forms.CheckBox
        Me.chkParaTopMost = New System.Windows.Forms.CheckBox
        Me.chkParaHide = New System.Windows.Forms.CheckBox
        Me.chkLastClipOnly = New System.Windows.Forms.CheckBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pnFiles = New System.Windows.Forms.Panel
        Me.pnImages = New System.Windows.Forms.Panel
        Me.pnGoogle = New System.Windows.Forms.Panel
        Me.pnEMail = New System.Windows.Forms.Panel
        Me.pnFTP = New System.Windows.Forms.Panel
        Me.pnSound = New System.Windows.Forms.Panel
        Me.pnHotKeys = New System.Windows.Forms.Panel
        Me.pnMisc = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        CType(Me.trbImageQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemCounter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Text file:"
        Me.txtTextFileName.Location = New System.Drawing.Point(140, 12)
        Me.txtTextFileName.Name = "txtTextFileName"
        Me.txtTextFileName.Size = New System.Drawing.Size(200, 21)
        Me.btnBrowText.Location = New System.Drawing.Point(345, 12)
        Me.btnBrowText.Name = "btnBrowText"
        Me.btnBrowText.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowText.Text = "..."
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "File format:"
        Me.cmbFileFormat.Location = New System.Drawing.Point(140, 42)
        Me.cmbFileFormat.Name = "cmbFileFormat"
        Me.cmbFileFormat.Size = New System.Drawing.Size(120, 21)
        Me.chkMerge.AutoSize = True
        Me.chkMerge.Location = New System.Drawing.Point(8, 72)
        Me.chkMerge.Name = "chkMerge"
        Me.chkMerge.Text = "Merge images into the RTF file"
        Me.chkDelimiter.AutoSize = True
        Me.chkDelimiter.Location = New System.Drawing.Point(8, 102)
        Me.chkDelimiter.Name = "chkDelimiter"
        Me.chkDelimiter.Text = "Insert a delimiter before each text"
        Me.lblDelimiter.Location = New System.Drawing.Point(8, 132)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(300, 20)
        Me.btnChangeDelimiter.Location = New System.Drawing.Point(345, 132)
        Me.btnChangeDelimiter.Name = "btnChangeDelimiter"
        Me.btnChangeDelimiter.Size = New System.Drawing.Size(70, 25)
        Me.btnChangeDelimiter.Text = "Change..."
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Images folder:"
        Me.txtImagesDirName.Location = New System.Drawing.Point(140, 12)
        Me.txtImagesDirName.Name = "txtImagesDirName"
        Me.txtImagesDirName.Size = New System.Drawing.Size(200, 21)
        Me.btnBrowImages.Location = New System.Drawing.Point(345, 12)
        Me.btnBrowImages.Name = "btnBrowImages"
        Me.btnBrowImages.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowImages.Text = "..."
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Image format:"
        Me.cmbImagesFormat.Location = New System.Drawing.Point(140, 42)
        Me.cmbImagesFormat.Name = "cmbImagesFormat"
        Me.cmbImagesFormat.Size = New System.Drawing.Size(120, 21)
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(8, 72)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "JPG quality:"
        Me.trbImageQuality.Location = New System.Drawing.Point(140, 72)
        Me.trbImageQuality.Name = "trbImageQuality"
        Me.trbImageQuality.Size = New System.Drawing.Size(200, 45)
        Me.lblFileNameMask.Location = New System.Drawing.Point(8, 102)
        Me.lblFileNameMask.Name = "lblFileNameMask"
        Me.lblFileNameMask.Size = New System.Drawing.Size(300, 20)
        Me.btnChangeFileNameMask.Location = New System.Drawing.Point(345, 102)
        Me.btnChangeFileNameMask.Name = "btnChangeFileNameMask"
        Me.btnChangeFileNameMask.Size = New System.Drawing.Size(70, 25)
        Me.btnChangeFileNameMask.Text = "Change..."
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 132)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Items counter:"
        Me.txtItemCounter.Location = New System.Drawing.Point(140, 132)
        Me.txtItemCounter.Name = "txtItemCounter"
        Me.txtItemCounter.Size = New System.Drawing.Size(90, 21)
        Me.chkEditImage.AutoSize = True
        Me.chkEditImage.Location = New System.Drawing.Point(8, 162)
        Me.chkEditImage.Name = "chkEditImage"
        Me.chkEditImage.Text = "Open a saved image in an editor"
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(8, 192)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Image editor:"
        Me.txtImageEditor.Location = New System.Drawing.Point(140, 192)
        Me.txtImageEditor.Name = "txtImageEditor"
        Me.txtImageEditor.Size = New System.Drawing.Size(200, 21)
        Me.btnBrowImageEditor.Location = New System.Drawing.Point(345, 192)
        Me.btnBrowImageEditor.Name = "btnBrowImageEditor"
        Me.btnBrowImageEditor.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowImageEditor.Text = "..."
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Google account"
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Login:"
        Me.txtAlbumLogin.Location = New System.Drawing.Point(140, 42)
        Me.txtAlbumLogin.Name = "txtAlbumLogin"
        Me.txtAlbumLogin.Size = New System.Drawing.Size(200, 21)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Password:"
        Me.txtAlbumPwd.Location = New System.Drawing.Point(140, 72)
        Me.txtAlbumPwd.Name = "txtAlbumPwd"
        Me.txtAlbumPwd.Size = New System.Drawing.Size(200, 21)
        Me.btnTestGoogle.Location = New System.Drawing.Point(8, 102)
        Me.btnTestGoogle.Name = "btnTestGoogle"
        Me.btnTestGoogle.Size = New System.Drawing.Size(80, 25)
        Me.btnTestGoogle.Text = "Test"
        Me.Label13.Location = New System.Drawing.Point(8, 312)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(330, 56)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 132)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Album:"
        Me.lstPhotos.Location = New System.Drawing.Point(140, 132)
        Me.lstPhotos.Name = "lstPhotos"
        Me.lstPhotos.Size = New System.Drawing.Size(200, 80)
        Me.btnNewAlbum.Location = New System.Drawing.Point(345, 132)
        Me.btnNewAlbum.Name = "btnNewAlbum"
        Me.btnNewAlbum.Size = New System.Drawing.Size(70, 25)
        Me.btnNewAlbum.Text = "New..."
        Me.btnRefresh.Location = New System.Drawing.Point(345, 182)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(70, 25)
        Me.btnRefresh.Text = "Refresh"
        Me.chkAskComment.AutoSize = True
        Me.chkAskComment.Location = New System.Drawing.Point(8, 252)
        Me.chkAskComment.Name = "chkAskComment"
        Me.chkAskComment.Text = "Ask for a comment on upload"
        Me.chkProxyGoogle.AutoSize = True
        Me.chkProxyGoogle.Location = New System.Drawing.Point(8, 282)
        Me.chkProxyGoogle.Name = "chkProxyGoogle"
        Me.chkProxyGoogle.Text = "Use a proxy"
        Me.btnProxyGoogle.Location = New System.Drawing.Point(345, 282)
        Me.btnProxyGoogle.Name = "btnProxyGoogle"
        Me.btnProxyGoogle.Size = New System.Drawing.Size(70, 25)
        Me.btnProxyGoogle.Text = "Proxy..."
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "SMTP server:"
        Me.txtMailServer.Location = New System.Drawing.Point(140, 12)
        Me.txtMailServer.Name = "txtMailServer"
        Me.txtMailServer.Size = New System.Drawing.Size(200, 21)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Login:"
        Me.txtMailLogin.Location = New System.Drawing.Point(140, 42)
        Me.txtMailLogin.Name = "txtMailLogin"
        Me.txtMailLogin.Size = New System.Drawing.Size(200, 21)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Password:"
        Me.txtMailPWD.Location = New System.Drawing.Point(140, 72)
        Me.txtMailPWD.Name = "txtMailPWD"
        Me.txtMailPWD.Size = New System.Drawing.Size(200, 21)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 102)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "From:"
        Me.txtMailFrom.Location = New System.Drawing.Point(140, 102)
        Me.txtMailFrom.Name = "txtMailFrom"
        Me.txtMailFrom.Size = New System.Drawing.Size(200, 21)
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 132)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "To (a;b):"
        Me.txtMailTo.Location = New System.Drawing.Point(140, 132)
        Me.txtMailTo.Name = "txtMailTo"
        Me.txtMailTo.Size = New System.Drawing.Size(200, 21)
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 162)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Subject:"
        Me.lblMailSubject.Location = New System.Drawing.Point(140, 162)
        Me.lblMailSubject.Name = "lblMailSubject"
        Me.lblMailSubject.Size = New System.Drawing.Size(260, 20)
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 192)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Body:"
        Me.lblMailBody.Location = New System.Drawing.Point(140, 192)
        Me.lblMailBody.Name = "lblMailBody"
        Me.lblMailBody.Size = New System.Drawing.Size(260, 20)
        Me.chkAskMailBody.AutoSize = True
        Me.chkAskMailBody.Location = New System.Drawing.Point(8, 222)
        Me.chkAskMailBody.Name = "chkAskMailBody"
        Me.chkAskMailBody.Text = "Ask for the message text"
        Me.chkAsAttachment.AutoSize = True
        Me.chkAsAttachment.Location = New System.Drawing.Point(8, 252)
        Me.chkAsAttachment.Name = "chkAsAttachment"
        Me.chkAsAttachment.Text = "Send text as an attachment"
        Me.chkReceipt.AutoSize = True
        Me.chkReceipt.Location = New System.Drawing.Point(8, 282)
        Me.chkReceipt.Name = "chkReceipt"
        Me.chkReceipt.Text = "Request a delivery receipt"
        Me.btnEMailTest.Location = New System.Drawing.Point(8, 312)
        Me.btnEMailTest.Name = "btnEMailTest"
        Me.btnEMailTest.Size = New System.Drawing.Size(80, 25)
        Me.btnEMailTest.Text = "Test"
        Me.lblEMailResult.Location = New System.Drawing.Point(140, 312)
        Me.lblEMailResult.Name = "lblEMailResult"
        Me.lblEMailResult.Size = New System.Drawing.Size(260, 20)
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 12)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "FTP server:"
        Me.txtFTPServer.Location = New System.Drawing.Point(140, 12)
        Me.txtFTPServer.Name = "txtFTPServer"
        Me.txtFTPServer.Size = New System.Drawing.Size(200, 21)
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 42)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Login:"
        Me.txtFTPLogin.Location = New System.Drawing.Point(140, 42)
        Me.txtFTPLogin.Name = "txtFTPLogin"
        Me.txtFTPLogin.Size = New System.Drawing.Size(200, 21)
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 72)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Password:"
        Me.txtFTPpwd.Location = New System.Drawing.Point(140, 72)
        Me.txtFTPpwd.Name = "txtFTPpwd"
        Me.txtFTPpwd.Size = New System.Drawing.Size(200, 21)
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(8, 102)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Folder:"
        Me.txtFTPfolder.Location = New System.Drawing.Point(140, 102)
        Me.txtFTPfolder.Name = "txtFTPfolder"
        Me.txtFTPfolder.Size = New System.Drawing.Size(200, 21)
        Me.chkProxyFTP.AutoSize = True
        Me.chkProxyFTP.Location = New System.Drawing.Point(8, 132)
        Me.chkProxyFTP.Name = "chkProxyFTP"
        Me.chkProxyFTP.Text = "Use a proxy"
        Me.btnProxyFTP.Location = New System.Drawing.Point(345, 132)
        Me.btnProxyFTP.Name = "btnProxyFTP"
        Me.btnProxyFTP.Size = New System.Drawing.Size(70, 25)
        Me.btnProxyFTP.Text = "Proxy..."
        Me.btnFTPtest.Location = New System.Drawing.Point(8, 162)
        Me.btnFTPtest.Name = "btnFTPtest"
        Me.btnFTPtest.Size = New System.Drawing.Size(80, 25)
        Me.btnFTPtest.Text = "Test"
        Me.lblFTPResult.Location = New System.Drawing.Point(140, 162)
        Me.lblFTPResult.Name = "lblFTPResult"
        Me.lblFTPResult.Size = New System.Drawing.Size(260, 20)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Sounds (WAV files)"
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "On save:"
        Me.txtSoundFileOnSave.Location = New System.Drawing.Point(140, 42)
        Me.txtSoundFileOnSave.Name = "txtSoundFileOnSave"
        Me.txtSoundFileOnSave.Size = New System.Drawing.Size(200, 21)
        Me.btnBrowSounds.Location = New System.Drawing.Point(345, 42)
        Me.btnBrowSounds.Name = "btnBrowSounds"
        Me.btnBrowSounds.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowSounds.Text = "..."
        Me.btnTestSound.Location = New System.Drawing.Point(380, 42)
        Me.btnTestSound.Name = "btnTestSound"
        Me.btnTestSound.Size = New System.Drawing.Size(30, 23)
        Me.btnTestSound.Text = ">"
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "On upload:"
        Me.txtSoundFileOnUpload.Location = New System.Drawing.Point(140, 72)
        Me.txtSoundFileOnUpload.Name = "txtSoundFileOnUpload"
        Me.txtSoundFileOnUpload.Size = New System.Drawing.Size(200, 21)
        Me.btnBrowseSoundOnUpload.Location = New System.Drawing.Point(345, 72)
        Me.btnBrowseSoundOnUpload.Name = "btnBrowseSoundOnUpload"
        Me.btnBrowseSoundOnUpload.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseSoundOnUpload.Text = "..."
        Me.btnTestSoundOnUpload.Location = New System.Drawing.Point(380, 72)
        Me.btnTestSoundOnUpload.Name = "btnTestSoundOnUpload"
        Me.btnTestSoundOnUpload.Size = New System.Drawing.Size(30, 23)
        Me.btnTestSoundOnUpload.Text = ">"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "On start:"
        Me.txtSoundStart.Location = New System.Drawing.Point(140, 102)
        Me.txtSoundStart.Name = "txtSoundStart"
        Me.txtSoundStart.Size = New System.Drawing.Size(200, 21)
        Me.btnBrowseStart.Location = New System.Drawing.Point(345, 102)
        Me.btnBrowseStart.Name = "btnBrowseStart"
        Me.btnBrowseStart.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseStart.Text = "..."
        Me.btnTestStart.Location = New System.Drawing.Point(380, 102)
        Me.btnTestStart.Name = "btnTestStart"
        Me.btnTestStart.Size = New System.Drawing.Size(30, 23)
        Me.btnTestStart.Text = ">"
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(8, 132)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "On stop:"
        Me.txtSoundStop.Location = New System.Drawing.Point(140, 132)
        Me.txtSoundStop.Name = "txtSoundStop"
        Me.txtSoundStop.Size = New System.Drawing.Size(200, 21)
        Me.btnBrowseStop.Location = New System.Drawing.Point(345, 132)
        Me.btnBrowseStop.Name = "btnBrowseStop"
        Me.btnBrowseStop.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseStop.Text = "..."
        Me.btnTestStop.Location = New System.Drawing.Point(380, 132)
        Me.btnTestStop.Name = "btnTestStop"
        Me.btnTestStop.Size = New System.Drawing.Size(30, 23)
        Me.btnTestStop.Text = ">"
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 162)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "On mail sent:"
        Me.txtSoundOnMailSent.Location = New System.Drawing.Point(140, 162)
        Me.txtSoundOnMailSent.Name = "txtSoundOnMailSent"
        Me.txtSoundOnMailSent.Size = New System.Drawing.Size(200, 21)
        Me.btnBrowseMailSent.Location = New System.Drawing.Point(345, 162)
        Me.btnBrowseMailSent.Name = "btnBrowseMailSent"
        Me.btnBrowseMailSent.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowseMailSent.Text = "..."
        Me.btnTestMailSent.Location = New System.Drawing.Point(380, 162)
        Me.btnTestMailSent.Name = "btnTestMailSent"
        Me.btnTestMailSent.Size = New System.Drawing.Size(30, 23)
        Me.btnTestMailSent.Text = ">"
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(8, 12)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "Hotkeys (with the Windows key)"
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Press a key in a box; Backspace or Escape clears it."
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 72)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Show/hide window:"
        Me.txthkShowHide.Location = New System.Drawing.Point(140, 72)
        Me.txthkShowHide.Name = "txthkShowHide"
        Me.txthkShowHide.Size = New System.Drawing.Size(200, 21)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 102)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Start/stop catching:"
        Me.txthkStartStop.Location = New System.Drawing.Point(140, 102)
        Me.txthkStartStop.Name = "txthkStartStop"
        Me.txthkStartStop.Size = New System.Drawing.Size(200, 21)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 132)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Google search:"
        Me.txthkGSearch.Location = New System.Drawing.Point(140, 132)
        Me.txthkGSearch.Name = "txthkGSearch"
        Me.txthkGSearch.Size = New System.Drawing.Size(200, 21)
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(8, 162)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "Clipboard history:"
        Me.txtHKHistory.Location = New System.Drawing.Point(140, 162)
        Me.txtHKHistory.Name = "txtHKHistory"
        Me.txtHKHistory.Size = New System.Drawing.Size(200, 21)
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Tray left click:"
        Me.cmbLeftClick.Location = New System.Drawing.Point(140, 12)
        Me.cmbLeftClick.Name = "cmbLeftClick"
        Me.cmbLeftClick.Size = New System.Drawing.Size(120, 21)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 42)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Tray middle click:"
        Me.cmbMiddleClick.Location = New System.Drawing.Point(140, 42)
        Me.cmbMiddleClick.Name = "cmbMiddleClick"
        Me.cmbMiddleClick.Size = New System.Drawing.Size(120, 21)
        Me.chkSaveOnStart.AutoSize = True
        Me.chkSaveOnStart.Location = New System.Drawing.Point(8, 72)
        Me.chkSaveOnStart.Name = "chkSaveOnStart"
        Me.chkSaveOnStart.Text = "Catch the clipboard at once on start"
        Me.GroupBox2.Location = New System.Drawing.Point(8, 102)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 190)
        Me.GroupBox2.Text = "Start-up"
        Me.chkStartUp.AutoSize = True
        Me.chkStartUp.Location = New System.Drawing.Point(8, 20)
        Me.chkStartUp.Name = "chkStartUp"
        Me.chkStartUp.Text = "Start with the system"
        Me.pnParams.Location = New System.Drawing.Point(8, 44)
        Me.pnParams.Name = "pnParams"
        Me.pnParams.Size = New System.Drawing.Size(370, 130)
        Me.pnParams.Text = "Parameters"
        Me.chkParaStart.AutoSize = True
        Me.chkParaStart.Location = New System.Drawing.Point(8, 20)
        Me.chkParaStart.Name = "chkParaStart"
        Me.chkParaStart.Text = "Start catching"
        Me.chkParaTopMost.AutoSize = True
        Me.chkParaTopMost.Location = New System.Drawing.Point(8, 44)
        Me.chkParaTopMost.Name = "chkParaTopMost"
        Me.chkParaTopMost.Text = "Always on top"
        Me.chkParaHide.AutoSize = True
        Me.chkParaHide.Location = New System.Drawing.Point(8, 68)
        Me.chkParaHide.Name = "chkParaHide"
        Me.chkParaHide.Text = "Hide the window"
        Me.chkLastClipOnly.AutoSize = True
        Me.chkLastClipOnly.Location = New System.Drawing.Point(8, 92)
        Me.chkLastClipOnly.Name = "chkLastClipOnly"
        Me.chkLastClipOnly.Text = "Keep only the last clip in the text file"
        Me.RadioButton1.Location = New System.Drawing.Point(4, 4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(100, 28)
        Me.RadioButton1.Text = "Files"
        Me.RadioButton1.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton1.Tag = "pnFiles"
        Me.RadioButton2.Location = New System.Drawing.Point(4, 36)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(100, 28)
        Me.RadioButton2.Text = "Google"
        Me.RadioButton2.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton2.Tag = "pnGoogle"
        Me.RadioButton3.Location = New System.Drawing.Point(4, 68)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(100, 28)
        Me.RadioButton3.Text = "E-mail"
        Me.RadioButton3.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton3.Tag = "pnEMail"
        Me.RadioButton4.Location = New System.Drawing.Point(4, 100)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(100, 28)
        Me.RadioButton4.Text = "FTP"
        Me.RadioButton4.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton4.Tag = "pnFTP"
        Me.RadioButton5.Location = New System.Drawing.Point(4, 132)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(100, 28)
        Me.RadioButton5.Text = "Images"
        Me.RadioButton5.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton5.Tag = "pnImages"
        Me.RadioButton6.Location = New System.Drawing.Point(4, 164)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(100, 28)
        Me.RadioButton6.Text = "Sounds"
        Me.RadioButton6.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton6.Tag = "pnSound"
        Me.RadioButton7.Location = New System.Drawing.Point(4, 196)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(100, 28)
        Me.RadioButton7.Text = "Hotkeys"
        Me.RadioButton7.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton7.Tag = "pnHotKeys"
        Me.RadioButton8.Location = New System.Drawing.Point(4, 228)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(100, 28)
        Me.RadioButton8.Text = "Misc"
        Me.RadioButton8.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton8.Tag = "pnMisc"
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(108, 262)
        Me.pnFiles.Location = New System.Drawing.Point(124, 8)
        Me.pnFiles.Name = "pnFiles"
        Me.pnFiles.Size = New System.Drawing.Size(420, 372)
        Me.pnImages.Location = New System.Drawing.Point(124, 8)
        Me.pnImages.Name = "pnImages"
        Me.pnImages.Size = New System.Drawing.Size(420, 372)
        Me.pnGoogle.Location = New System.Drawing.Point(124, 8)
        Me.pnGoogle.Name = "pnGoogle"
        Me.pnGoogle.Size = New System.Drawing.Size(420, 372)
        Me.pnEMail.Location = New System.Drawing.Point(124, 8)
        Me.pnEMail.Name = "pnEMail"
        Me.pnEMail.Size = New System.Drawing.Size(420, 372)
        Me.pnFTP.Location = New System.Drawing.Point(124, 8)
        Me.pnFTP.Name = "pnFTP"
        Me.pnFTP.Size = New System.Drawing.Size(420, 372)
        Me.pnSound.Location = New System.Drawing.Point(124, 8)
        Me.pnSound.Name = "pnSound"
        Me.pnSound.Size = New System.Drawing.Size(420, 372)
        Me.pnHotKeys.Location = New System.Drawing.Point(124, 8)
        Me.pnHotKeys.Name = "pnHotKeys"
        Me.pnHotKeys.Size = New System.Drawing.Size(420, 372)
        Me.pnMisc.Location = New System.Drawing.Point(124, 8)
        Me.pnMisc.Name = "pnMisc"
        Me.pnMisc.Size = New System.Drawing.Size(420, 372)
        Me.Button1.Location = New System.Drawing.Point(384, 388)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 27)
        Me.Button1.Text = "OK"
        Me.Button2.Location = New System.Drawing.Point(465, 388)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 27)
        Me.Button2.Text = "Cancel"
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.txtAlbumPwd.UseSystemPasswordChar = True
        Me.txtMailPWD.UseSystemPasswordChar = True
        Me.txtFTPpwd.UseSystemPasswordChar = True
        Me.Label13.Visible = False
        Me.Label13.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblMailSubject.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMailSubject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMailBody.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMailBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEMailResult.Size = New System.Drawing.Size(320, 40)
        Me.lblFTPResult.Size = New System.Drawing.Size(320, 40)
        Me.trbImageQuality.Minimum = 10
        Me.trbImageQuality.Maximum = 100
        Me.trbImageQuality.TickFrequency = 10
        Me.txtItemCounter.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.cmbFileFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImagesFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLeftClick.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMiddleClick.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLeftClick.Size = New System.Drawing.Size(250, 21)
        Me.cmbMiddleClick.Size = New System.Drawing.Size(250, 21)
        Me.btnProxyGoogle.Enabled = False
        Me.btnProxyFTP.Enabled = False
        Me.btnTestSound.Enabled = False
        Me.btnTestSoundOnUpload.Enabled = False
        Me.btnTestStart.Enabled = False
        Me.pnFiles.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.txtTextFileName, Me.btnBrowText, Me.Label7, Me.cmbFileFormat, Me.chkMerge, Me.chkDelimiter, Me.lblDelimiter, Me.btnChangeDelimiter})
        Me.pnImages.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtImagesDirName, Me.btnBrowImages, Me.Label5, Me.cmbImagesFormat, Me.Label33, Me.trbImageQuality, Me.lblFileNameMask, Me.btnChangeFileNameMask, Me.Label34, Me.txtItemCounter, Me.chkEditImage, Me.Label39, Me.txtImageEditor, Me.btnBrowImageEditor})
        Me.pnGoogle.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label21, Me.Label9, Me.txtAlbumLogin, Me.Label8, Me.txtAlbumPwd, Me.btnTestGoogle, Me.Label13, Me.Label10, Me.lstPhotos, Me.btnNewAlbum, Me.btnRefresh, Me.chkAskComment, Me.chkProxyGoogle, Me.btnProxyGoogle})
        Me.pnEMail.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.txtMailServer, Me.Label6, Me.txtMailLogin, Me.Label11, Me.txtMailPWD, Me.Label12, Me.txtMailFrom, Me.Label26, Me.txtMailTo, Me.Label25, Me.lblMailSubject, Me.Label28, Me.lblMailBody, Me.chkAskMailBody, Me.chkAsAttachment, Me.chkReceipt, Me.btnEMailTest, Me.lblEMailResult})
        Me.pnFTP.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label31, Me.txtFTPServer, Me.Label30, Me.txtFTPLogin, Me.Label29, Me.txtFTPpwd, Me.Label32, Me.txtFTPfolder, Me.chkProxyFTP, Me.btnProxyFTP, Me.btnFTPtest, Me.lblFTPResult})
        Me.pnSound.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label19, Me.Label14, Me.txtSoundFileOnSave, Me.btnBrowSounds, Me.btnTestSound, Me.Label15, Me.txtSoundFileOnUpload, Me.btnBrowseSoundOnUpload, Me.btnTestSoundOnUpload, Me.Label2, Me.txtSoundStart, Me.btnBrowseStart, Me.btnTestStart, Me.Label35, Me.txtSoundStop, Me.btnBrowseStop, Me.btnTestStop, Me.Label27, Me.txtSoundOnMailSent, Me.btnBrowseMailSent, Me.btnTestMailSent})
        Me.pnHotKeys.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label37, Me.Label17, Me.Label16, Me.txthkShowHide, Me.Label18, Me.txthkStartStop, Me.Label20, Me.txthkGSearch, Me.Label36, Me.txtHKHistory})
        Me.pnMisc.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label23, Me.cmbLeftClick, Me.Label24, Me.cmbMiddleClick, Me.chkSaveOnStart, Me.GroupBox2})
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkStartUp, Me.pnParams})
        Me.pnParams.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkParaStart, Me.chkParaTopMost, Me.chkParaHide, Me.chkLastClipOnly})
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton1, Me.RadioButton2, Me.RadioButton3, Me.RadioButton4, Me.RadioButton5, Me.RadioButton6, Me.RadioButton7, Me.RadioButton8})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(552, 424)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.pnFiles, Me.pnImages, Me.pnGoogle, Me.pnEMail, Me.pnFTP, Me.pnSound, Me.pnHotKeys, Me.pnMisc, Me.Button1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        CType(Me.trbImageQuality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemCounter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtTextFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkDelimiter As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbFileFormat As System.Windows.Forms.ComboBox
    Friend WithEvents chkMerge As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowText As System.Windows.Forms.Button
    Friend WithEvents cmbImagesFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtImagesDirName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBrowImages As System.Windows.Forms.Button
    Friend WithEvents lstPhotos As System.Windows.Forms.ListBox
    Friend WithEvents btnTestGoogle As System.Windows.Forms.Button
    Friend WithEvents txtAlbumPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAlbumLogin As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnNewAlbum As System.Windows.Forms.Button
    Friend WithEvents chkAskComment As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowSounds As System.Windows.Forms.Button
    Friend WithEvents txtSoundFileOnSave As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnTestSound As System.Windows.Forms.Button
    Friend WithEvents btnTestSoundOnUpload As System.Windows.Forms.Button
    Friend WithEvents btnBrowseSoundOnUpload As System.Windows.Forms.Button
    Friend WithEvents txtSoundFileOnUpload As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txthkShowHide As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txthkStartStop As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnTestStart As System.Windows.Forms.Button
    Friend WithEvents btnBrowseStart As System.Windows.Forms.Button
    Friend WithEvents txtSoundStart As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnProxyGoogle As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txthkGSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents cmbLeftClick As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbMiddleClick As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblFileNameMask As System.Windows.Forms.Label
    Friend WithEvents lblDelimiter As System.Windows.Forms.Label
    Friend WithEvents txtMailPWD As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtMailLogin As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMailServer As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblMailSubject As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtMailFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblMailBody As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtMailTo As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents btnTestMailSent As System.Windows.Forms.Button
    Friend WithEvents btnBrowseMailSent As System.Windows.Forms.Button
    Friend WithEvents txtSoundOnMailSent As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkAskMailBody As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTPfolder As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtFTPpwd As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtFTPLogin As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtFTPServer As System.Windows.Forms.TextBox
End Class
