Imports System.Net.Mail

''' <summary>
''' Sends a clip by e-mail with the mail settings, as the settings window's test mail does. Without
''' a mail server the settings open on their E-mail page instead.
''' </summary>
Public Class clsMailFriend
    Implements IDisposable

    ''' <summary>
    ''' One SMTP client per instance. The caller disposes the instance after each send, which
    ''' disposes the client.
    ''' </summary>
    Private m_client As New SmtpClient

    Public Sub Send(ByVal clip As ClipboardItem)
        If AppSettings.MailServer = "" Then
            ' Without a server, the settings open on page 3 (E-mail) and nothing is sent.
            frmClipboardCatcher.ShowSettings(3)
            Exit Sub
        End If
        Dim body As String
        If AppSettings.AskMailBody Then
            Dim dlg As New frmDialog(allStrings(6), allStrings(7))
            ' A cancelled body dialog ends the send before any connection is made.
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            body = dlg.TextBox1.Text
        Else
            ' An empty MailBody stays empty and is not passed to GetMaskedText.
            body = If(AppSettings.MailBody = "", "", GetMaskedText(AppSettings.MailBody))
        End If
        Try
            m_client.Host = AppSettings.MailServer
            m_client.Credentials = New System.Net.NetworkCredential(AppSettings.MailLogin, AppSettings.MailPWD)

            Using m_message As New MailMessage()
                m_message.From = New MailAddress(AppSettings.MailFrom, AppSettings.MailFrom, System.Text.Encoding.UTF8)
                m_message.Sender = m_message.From
                ' Recipients are separated by ";" and empty entries are dropped, so "a@x;;b@y;"
                ' gives two addresses.
                For Each to_item As String In AppSettings.MailTo.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                    m_message.To.Add(New MailAddress(to_item, to_item, System.Text.Encoding.UTF8))
                Next
                m_message.SubjectEncoding = System.Text.Encoding.UTF8
                m_message.Subject = If(AppSettings.MailSubject = "", "", GetMaskedText(AppSettings.MailSubject))
                ' The receipt request asks for delivery reports and adds a read-receipt header,
                ' both going to MailFrom.
                If AppSettings.MailReceiptRequest Then
                    m_message.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess Or DeliveryNotificationOptions.OnFailure
                    m_message.Headers.Add("Disposition-Notification-To", AppSettings.MailFrom)
                End If
                ' An image is always sent as an attachment. Text is attached only with
                ' TextAsAttachment; otherwise its plain text follows the body after a blank line.
                If clip.ItemType = ItemTypes.image OrElse AppSettings.TextAsAttachment Then
                    m_message.Attachments.Add(New Attachment(clip.FileName))
                Else
                    body &= vbCrLf & vbCrLf & clip.SimpleText
                End If
                m_message.BodyEncoding = System.Text.Encoding.UTF8
                m_message.Body = body
                m_client.Send(m_message)
            End Using
            ' The sound plays only after Send returns. Any failure, including in the sound, goes
            ' to the error box.
            If AppSettings.SoundOnMailSent <> "" Then PlaySound(AppSettings.SoundOnMailSent)
        Catch ex As Exception
            MsgBox(allStrings(67) & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_client.Dispose()
    End Sub
End Class
