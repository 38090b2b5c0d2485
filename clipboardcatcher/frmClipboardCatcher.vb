Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' The main window and tray icon: starts and stops catching, watches the clipboard while catching,
''' handles the hotkeys and tray clicks, and opens the settings and the history window.
''' </summary>
Public Class frmClipboardCatcher
    ''' <summary>
    ''' Backing field of Watching. Set it through the property so the clipboard snapshot and the
    ''' displayed state stay in step.
    ''' </summary>
    Private booWatching As Boolean = False
    ''' <summary>
    ''' Signature of the clipboard contents last seen. Timer1 catches only when the current
    ''' signature differs from it.
    ''' </summary>
    Private lastClip As String = ""
    ''' <summary>
    ''' Set by -hide. It is acted on in Shown, after the form has been made visible, because a Hide
    ''' during Load would be undone when the form is shown.
    ''' </summary>
    Private hideOnShow As Boolean = False
    ''' <summary>
    ''' Kept so one history window is reused instead of opening a new one each time.
    ''' </summary>
    Private history As frmClipboardContent

    ''' <summary>
    ''' Catching on or off. Turning it on takes what is on the clipboard now as already seen.
    ''' </summary>
    Friend Property Watching() As Boolean
        Get
            Return booWatching
        End Get
        Set(ByVal value As Boolean)
            ' Taking the signature when catching starts makes the timer skip whatever is already
            ' on the clipboard. Turning catching off leaves lastClip unchanged.
            If value Then lastClip = ClipSignature()
            booWatching = value
            ShowState()
        End Set
    End Property

    Private Sub frmClipboardCatcher_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Localizator.CurrentCultureFileExists Then
            Localizator.LocalizeForm(Me)
            Localizator.LocalizeMenu(ContextMenuStrip1)
        End If
        NotifyIcon1.Icon = Me.Icon
        NotifyIcon1.Visible = True
        RegisterHotKeys()
        ' The command line is read after the hotkeys are registered; "-start" can begin catching
        ' while the form is still loading.
        ReadCommandLine(My.Application.CommandLineArgs)
        ShowState()
    End Sub

    Friend Sub ReadCommandLine(ByVal args As IEnumerable(Of String))
        For Each arg As String In args
            Select Case arg
                ' StartStop toggles, so it is called only when catching is off; otherwise "-start"
                ' would stop it.
                Case "-start" : If Not Watching Then StartStop()
                Case "-topmost" : Me.TopMost = True
                Case "-hide" : hideOnShow = True
                Case "-savelastcliponly" : savelastcliponly = True
            End Select
        Next
    End Sub

    Private Sub frmClipboardCatcher_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        If hideOnShow Then Me.Hide()
    End Sub

    Private Sub frmClipboardCatcher_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Unregisters every id that RegisterHotKeys may have used, before the window handle goes
        ' away.
        For Each id As Integer In New Integer() {hkShowHide, hkStartStop, hkGSearch, hkHistory}
            UnregisterHotKey(Me.Handle.ToInt32, id)
        Next
        NotifyIcon1.Visible = False
    End Sub

    Private Sub RegisterHotKeys()
        ' Each hotkey is the stored key together with the Windows key. Key code 0 means no hotkey
        ' is set.
        If AppSettings.hkShowHide <> 0 Then RegisterHotKey(Me.Handle.ToInt32, hkShowHide, MOD_WIN, AppSettings.hkShowHide)
        If AppSettings.hkStartStop <> 0 Then RegisterHotKey(Me.Handle.ToInt32, hkStartStop, MOD_WIN, AppSettings.hkStartStop)
        If AppSettings.hkGSearch <> 0 Then RegisterHotKey(Me.Handle.ToInt32, hkGSearch, MOD_WIN, AppSettings.hkGSearch)
        If AppSettings.hkHistory <> 0 Then RegisterHotKey(Me.Handle.ToInt32, hkHistory, MOD_WIN, AppSettings.hkHistory)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' WParam carries the id given at registration. Every message, hotkey or not, still goes on
        ' to the base WndProc.
        If m.Msg = WM_HOTKEY Then
            Select Case m.WParam.ToInt32
                Case hkShowHide : ShowHide()
                Case hkStartStop : StartStop()
                Case hkGSearch : GoogleSearch()
                Case hkHistory : ShowHistory()
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>Starting or stopping by the user, with its sound.</summary>
    Friend Sub StartStop()
        ' Toggling through the property takes the clipboard snapshot and refreshes the labels.
        Watching = Not Watching
        ' A failing sound is ignored, so a missing sound file does not stop the toggle.
        Try
            If Watching AndAlso AppSettings.SoundOnStart <> "" Then PlaySound(AppSettings.SoundOnStart)
            If Not Watching AndAlso AppSettings.SoundOnStop <> "" Then PlaySound(AppSettings.SoundOnStop)
        Catch ex As Exception
        End Try
        ' Catches the current contents at once, since the snapshot taken above would otherwise
        ' make the timer skip them.
        If Watching AndAlso AppSettings.SaveOnstart Then CatchNow()
    End Sub

    Private Sub ShowState()
        ' Index 0 or 1 gives the button text; 2 or 3, followed by the global counter, gives the
        ' state, for example "Stopped. Clips caught: 3".
        btnStartStop.Text = allStrings(If(Watching, 1, 0))
        mnuStartStop.Text = btnStartStop.Text
        lblState.Text = allStrings(If(Watching, 2, 3)) & " " & counter
    End Sub

    Private Sub ShowHide()
        If Me.Visible Then
            Me.Hide()
        Else
            Me.Show()
            Me.Activate()
        End If
    End Sub

    Private Sub GoogleSearch()
        If Not Clipboard.ContainsText() Then Exit Sub
        ' The clipboard text is escaped for the query, so "a b&c" becomes "a%20b%26c".
        Dim url As String = "https://www.google.com/search?q=" & Uri.EscapeDataString(Clipboard.GetText())
        ' Mono opens no URL by itself; the desktop's xdg-open starts the default browser there.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", url) Else Process.Start(url)
    End Sub

    Friend Sub ShowHistory()
        ' A closed modeless form is disposed, so a new one is made after the history window has
        ' been closed.
        If history Is Nothing OrElse history.IsDisposed Then history = New frmClipboardContent
        ' Show(Me) makes this form the owner, which the history window casts Owner to when it puts
        ' a clip back.
        history.Show(Me)
        history.Activate()
    End Sub

    ''' <summary>Opens the settings with this window as owner; page 2 Google, 3 E-mail, 4 FTP.</summary>
    Friend Sub ShowSettings(Optional ByVal page As Integer = 1)
        Dim f As New frmSettings
        ' The page index tells the settings form which page to open; the dialog is modal.
        f.intMode = page
        f.ShowDialog(Me)
    End Sub

    ''' <summary>Runs a tray-click action, by its index in frmSettings.cmbItems.</summary>
    Friend Sub RunTrayAction(ByVal index As Integer)
        ' Any index outside 0 to 4 does nothing.
        Select Case index
            Case 0 : ShowHide()
            Case 1 : StartStop()
            Case 2 : ShowHistory()
            Case 3 : ShowSettings()
            Case 4 : GoogleSearch()
        End Select
    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = MouseButtons.Left Then RunTrayAction(AppSettings.TrayLeftClick)
        If e.Button = MouseButtons.Middle Then RunTrayAction(AppSettings.TrayMiddleClick)
    End Sub

    ''' <summary>Text, or an image's hash, of what the clipboard holds now.</summary>
    Private Function ClipSignature() As String
        Try
            ' Text is checked before an image. The "T" and "I" prefixes keep a text signature from
            ' ever equalling an image one.
            If Clipboard.ContainsText() Then Return "T" & Clipboard.GetText()
            Dim img As Image = Clipboard.GetImage()
            If img IsNot Nothing Then
                Using ms As New MemoryStream
                    img.Save(ms, Imaging.ImageFormat.Bmp)
                    ' The image is compared by an MD5 hash of its BMP bytes, not by the whole
                    ' image.
                    Return "I" & Convert.ToBase64String(MD5.Create().ComputeHash(ms.ToArray()))
                End Using
            End If
        Catch ex As Exception
        End Try
        Return ""
    End Function

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        If Not Watching Then Exit Sub
        Dim sig As String = ClipSignature()
        ' An unchanged signature or an empty one is skipped, so the same text copied twice in a
        ' row is caught once.
        If sig = lastClip OrElse sig = "" Then Exit Sub
        lastClip = sig
        CatchNow()
    End Sub

    Private Sub CatchNow()
        Try
            ' A failed catch is shown as an error; ShowState still runs afterwards, so the count
            ' stays current.
            CoreHandler.CatchClipboard()
        Catch ex As Exception
            MsgBox(allStrings(67) & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ShowState()
    End Sub

    Private Sub btnStartStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStartStop.Click, mnuStartStop.Click
        StartStop()
    End Sub

    Private Sub btnHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHistory.Click, mnuHistory.Click
        ShowHistory()
    End Sub

    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSettings.Click, mnuSettings.Click
        ShowSettings()
    End Sub

    Private Sub mnuShowHide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuShowHide.Click
        ShowHide()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        ' Closing the main form unregisters the hotkeys in FormClosed and, given the shutdown
        ' mode, ends the program, which saves the settings.
        Me.Close()
    End Sub
End Class
