Public Class LocalizationTests
    Inherits ProgramTest

    Private Shared ReadOnly CultureFile As String = Globalization.CultureInfo.InstalledUICulture.ThreeLetterISOLanguageName & ".txt"

    <Fact>
    Public Sub FileRulesAndWhatIsTranslated()
        File.WriteAllLines(Folder & "/" & CultureFile, {"# comment=ignored", "Save=Speichern", "", "no equals sign", "Empty=", "Save=Zweimal", "A=B=C", "Tip=Hinweis"})
        Dim loc As New clsLocalizator.clsLocalizator(Folder)
        Assert.True(loc.CurrentCultureFileExists)
        Assert.Equal("Speichern", loc.GetLocalizedString("Save"))
        Assert.Equal("# comment", loc.GetLocalizedString("# comment"))
        Assert.Equal("Empty", loc.GetLocalizedString("Empty"))
        Assert.Equal("B", loc.GetLocalizedString("A"))
        Assert.Equal("Missing", loc.GetLocalizedString("Missing"))

        Dim menu As New ContextMenuStrip
        Dim item As New ToolStripMenuItem("Save") With {.ToolTipText = "Tip"}
        item.DropDownItems.Add("Save")
        menu.Items.Add(item)
        loc.LocalizeMenu(menu)
        Assert.Equal("Speichern", item.Text)
        Assert.Equal("Hinweis", item.ToolTipText)
        Assert.Equal("Save", item.DropDownItems(0).Text)

        Dim f As New Form With {.Text = "Save"}
        Dim box As New GroupBox With {.Text = "Save"}
        box.Controls.Add(New Label With {.Text = "Save"})
        f.Controls.Add(box)
        loc.LocalizeForm(f)
        Assert.Equal("Speichern", f.Text)
        Assert.Equal("Save", box.Text)
        Assert.Equal("Speichern", box.Controls(0).Text)
        Assert.False(New clsLocalizator.clsLocalizator(Folder & "/none").CurrentCultureFileExists)
    End Sub

    <Fact>
    Public Sub ProgramWindowsSpeakTheCultureFile()
        Dim lang As String = Directory.CreateDirectory(Application.StartupPath & "/lang").FullName & "/" & CultureFile
        File.WriteAllLines(lang, {"Proxy settings=Proxy-Einstellungen", "Address:=Adresse:", "Error:=Fehler:", "Exit=Beenden"})
        Try
            Global.clipboardcatcher.My.MyApplication.LoadGlobals()
        Finally
            File.Delete(lang)
        End Try
        Assert.Equal("Fehler:", allStrings(67))
        Dim p As New frmProxySettings
        p.Show()
        Assert.Equal("Proxy-Einstellungen", p.Text)
        Assert.Equal("Adresse:", p.Label1.Text)
        Assert.Equal("Port:", p.Label2.Text)
        Dim main As New frmClipboardCatcher
        main.Show()
        Assert.Equal("Beenden", main.mnuExit.Text)
    End Sub
End Class
