Imports System.Reflection

Public Class MainWindowTests
    Inherits ProgramTest

    Private Shared Sub Pump(ByVal ms As Integer)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Shared Sub Hotkey(ByVal f As Form, ByVal id As Integer)
        Dim m As Message = Message.Create(f.Handle, WM_HOTKEY, New IntPtr(id), IntPtr.Zero)
        GetType(Form).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {m})
    End Sub

    <Fact>
    Public Sub CatchingTakesOnlyWhatComesAfterTheStart()
        Clipboard.SetText("there before")
        Using f As New frmClipboardCatcher
            f.Show()
            f.StartStop()
            Pump(1200)
            Assert.Empty(CoreHandler.ItemList)
            Clipboard.SetText("caught")
            Pump(1200)
            Assert.Equal("caught", CoreHandler.ItemList.Single().SimpleText)
            f.StartStop()
            Clipboard.SetText("after the stop")
            Pump(1200)
            Assert.Single(CoreHandler.ItemList)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithSaveOnStartCatchesAtOnce()
        AppSettings.SaveOnstart = True
        Clipboard.SetText("there before")
        Using f As New frmClipboardCatcher
            f.Show()
            f.StartStop()
            Assert.Equal("there before", CoreHandler.ItemList.Single().SimpleText)
        End Using
    End Sub

    <Fact>
    Public Sub HotkeysAndTrayClicksRunTheirActions()
        ' The default browser (xdg-open's $BROWSER) writes down what it is asked to open.
        File.WriteAllText(Folder & "/browser", "#!/bin/sh" & vbLf & "echo ""$1"" > " & Folder & "/opened" & vbLf)
        Process.Start("chmod", "+x " & Folder & "/browser").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", Folder & "/browser")
        AppSettings.TrayMiddleClick = 1
        AppSettings.hkGSearch = Keys.F8
        Using f As New frmClipboardCatcher
            f.Show()
            ' The stored hotkey is registered at the start, so it is held.
            Assert.Equal(0, RegisterHotKey(0, 1, MOD_WIN, Keys.F8))
            Hotkey(f, hkStartStop)
            Assert.True(f.Watching)
            Hotkey(f, hkShowHide)
            Assert.False(f.Visible)
            Hotkey(f, hkHistory)
            Assert.True(Application.OpenForms.OfType(Of frmClipboardContent)().Single().Visible)
            Clipboard.SetText("a b")
            Hotkey(f, hkGSearch)
            Pump(1500)
            Assert.Equal("https://www.google.com/search?q=a%20b", File.ReadAllText(Folder & "/opened").Trim())
            f.GetType().GetMethod("NotifyIcon1_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {Nothing, New MouseEventArgs(MouseButtons.Middle, 1, 0, 0, 0)})
            Assert.False(f.Watching)
        End Using
    End Sub

    <Fact>
    Public Sub CommandLineFlagsAct()
        Using f As New frmClipboardCatcher
            f.ReadCommandLine({"-start", "-topmost", "-hide", "-savelastcliponly"})
            f.Show()
            Pump(300)
            Assert.True(f.Watching)
            Assert.True(f.TopMost)
            Assert.False(f.Visible)
            Assert.True(savelastcliponly)
        End Using
    End Sub
End Class
