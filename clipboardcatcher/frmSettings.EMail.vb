' Sends a test e-mail with the SMTP server, login, sender and recipients typed on the form, and
' reports the result in a status label: blue while sending, green on success, red with the
' exception text on failure. The client and message are built for each click and disposed in the
' Finally block.
Imports System.Net.Mail

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    '-Sub btnEMailTest_Click (returns nothing, handles others events) 
    'tries to send a test email
    '
    Private Sub btnEMailTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEMailTest.Click
        lblEMailResult.Text = "sending test message..."
        lblEMailResult.ForeColor = Color.Blue

        ' Repaints the label now, because Send blocks the UI thread and the "sending" text would
        ' otherwise not appear first.
        lblEMailResult.Refresh()
        Dim m_client As New SmtpClient()
        ' Starts as Nothing so the Finally block can tell whether the message was created before
        ' an error.
        Dim m_message As MailMessage = Nothing
        Try
            m_client.Host = txtMailServer.Text

            m_client.Credentials = New System.Net.NetworkCredential(txtMailLogin.Text, txtMailPWD.Text)

            m_message = New MailMessage()
            m_message.From = New MailAddress(txtMailFrom.Text, txtMailFrom.Text, System.Text.Encoding.UTF8)
            m_message.SubjectEncoding = System.Text.Encoding.UTF8
            m_message.Subject = "Test message from ClipboardCC"
            m_message.Sender = m_message.From

            ' Recipients are separated by semicolons, and RemoveEmptyEntries drops blanks, so
            ' "a@x;;b@y;" gives two addresses. An empty field gives none, and Send then throws
            ' into the Catch.
            Dim to_array() As String = txtMailTo.Text.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
            Dim to_item As String
            For Each to_item In to_array
                m_message.To.Add(New MailAddress(to_item, to_item, System.Text.Encoding.UTF8))
            Next

            ' When checked, the server is asked to notify on both delivery success and failure.
            If chkReceipt.Checked Then
                m_message.DeliveryNotificationOptions = Net.Mail.DeliveryNotificationOptions.OnSuccess Or _
                                                        Net.Mail.DeliveryNotificationOptions.OnFailure
            Else
                m_message.DeliveryNotificationOptions = Net.Mail.DeliveryNotificationOptions.None
            End If

            m_message.BodyEncoding = System.Text.Encoding.UTF8
            m_message.Body = "This is a test message from ClipBoardCC."

            m_client.Send(m_message)
            lblEMailResult.Text = "Success: test message sent."
            lblEMailResult.ForeColor = Color.Green
            lblEMailResult.Refresh()
        Catch ex As Exception
            lblEMailResult.Text = "Error: " & ex.Message
            lblEMailResult.ForeColor = Color.Red
            lblEMailResult.Refresh()
        Finally
            ' Disposing closes the server connection after each test.
            If m_message IsNot Nothing Then m_message.Dispose()
            m_client.Dispose()
        End Try


    End Sub


End Class
