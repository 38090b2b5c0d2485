Public Class MailTests
    Inherits ProgramTest

    Private ReadOnly Server As New SmtpServer

    Public Overrides Sub Dispose()
        Server.Dispose()
        MyBase.Dispose()
    End Sub

    Public Sub New()
        AppSettings.MailServer = "127.0.0.1"
        AppSettings.MailFrom = "me@here.test"
        AppSettings.MailTo = "a@there.test;b@there.test"
        AppSettings.MailSubject = "'Clip 'yyyy"
        AppSettings.MailBody = "'Caught in 'yyyy"
    End Sub

    Private Function Send(ByVal clip As ClipboardItem) As String
        Using m As New clsMailFriend
            m.Send(clip)
        End Using
        Return Server.Received.Last()
    End Function

    Private Function TextClip() As ClipboardItem
        Clipboard.SetText("the clip")
        CoreHandler.CatchClipboard()
        Return CoreHandler.ItemList(0)
    End Function

    Private Shared Function Body(ByVal mail As String) As String
        Dim lines() As String = mail.Split({vbCrLf, vbLf}, StringSplitOptions.None)
        Dim i As Integer = Array.FindIndex(lines, Function(l) l = "Content-Transfer-Encoding: base64")
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(String.Concat(lines.Skip(i + 1).TakeWhile(Function(l) l <> "." AndAlso Not l.StartsWith("--")))))
    End Function

    <Fact>
    Public Sub TextClipGoesToEveryAddressWithItsMasks()
        AppSettings.MailReceiptRequest = True
        AppSettings.SoundOnMailSent = Folder & "/sent.wav"
        Dim wav As New IO.MemoryStream
        Using w As New BinaryWriter(wav)
            w.Write(Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(36) : w.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(8000) : w.Write(CShort(1)) : w.Write(CShort(8))
            w.Write(Text.Encoding.ASCII.GetBytes("data")) : w.Write(0)
        End Using
        File.WriteAllBytes(AppSettings.SoundOnMailSent, wav.ToArray())
        Dim mail As String = Send(TextClip())
        Assert.Contains("MAIL FROM:<me@here.test>", mail)
        Assert.Contains("RCPT TO:<a@there.test>", mail)
        Assert.Contains("RCPT TO:<b@there.test>", mail)
        Assert.Contains("Disposition-Notification-To: me@here.test", mail)
        Assert.Contains("Subject: Clip " & Now.Year, mail)
        Assert.Equal("Caught in " & Now.Year & vbCrLf & vbCrLf & "the clip", Body(mail))
        Assert.Equal(AppSettings.SoundOnMailSent, player.SoundLocation)
        AppSettings.MailSubject = "" : AppSettings.MailBody = ""
        mail = Send(TextClip())
        Assert.DoesNotMatch("(?m)^Subject: *\S", mail)
        Assert.Equal(vbCrLf & vbCrLf & "the clip", Body(mail))
    End Sub

    <Fact>
    Public Sub ImagesAndTextAsAttachmentGoAsTheClipsFile()
        CoreHandler.CatchImage(New Bitmap(4, 4))
        Dim image As ClipboardItem = CoreHandler.ItemList(0)
        Assert.Contains("name=" & Path.GetFileName(image.FileName), Send(image))
        AppSettings.TextAsAttachment = True
        Dim text As ClipboardItem = TextClip()
        Dim mail As String = Send(text)
        Assert.Contains("name=" & Path.GetFileName(text.FileName), mail)
        Assert.DoesNotContain("the clip", mail)
    End Sub

    <Fact>
    Public Sub AskedBodyIsSent()
        AppSettings.AskMailBody = True
        AnswerNext(Function(f) TypeOf f Is frmDialog, Sub(f)
                                                           DirectCast(f, frmDialog).TextBox1.Text = "typed"
                                                           DirectCast(f, frmDialog).OK_Button.PerformClick()
                                                       End Sub)
        Assert.StartsWith("typed" & vbCrLf, Body(Send(TextClip())))
    End Sub

    <Fact>
    Public Sub AStoppedServerIsReported()
        Server.Dispose()
        Dim message As String = Nothing
        AnswerMessageBox(Sub(t) message = t)
        Using m As New clsMailFriend
            m.Send(TextClip())
        End Using
        Assert.StartsWith(allStrings(67), message)
    End Sub

    <Fact>
    Public Sub SettingsTestMailShowsTheResult()
        Dim main As New frmClipboardCatcher
        main.Show()
        Dim s As New frmSettings
        s.Show(main)
        s.btnEMailTest.PerformClick()
        Assert.Equal(Color.Green, s.lblEMailResult.ForeColor)
        Assert.Contains("Subject: Test message", Server.Received.Last())
        Server.Dispose()
        s.btnEMailTest.PerformClick()
        Assert.Equal(Color.Red, s.lblEMailResult.ForeColor)
    End Sub
End Class
