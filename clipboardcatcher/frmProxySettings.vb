Public Class frmProxySettings

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Empty, non-numeric or out-of-range port text is reported before anything is stored, and
        ' the dialog stays open.
        Dim port As Integer
        Try
            port = Integer.Parse(txtProxyPort.Text)
        Catch ex As Exception
            MsgBox(allStrings(67) & " " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        With AppSettings
            .ProxyAddr = txtProxyAddr.Text
            .ProxyLogin = txtProxyLogin.Text
            .ProxyPassword = txtProxyPwd.Text
            .ProxyPort = port
        End With
        ' Reached only after the port parses, so the caller never gets OK with the port unsaved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmProxySettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'localize
        If Localizator.CurrentCultureFileExists Then Localizator.LocalizeForm(Me)
        'call after localization
        With AppSettings
            txtProxyAddr.Text = .ProxyAddr
            txtProxyLogin.Text = .ProxyLogin
            txtProxyPwd.Text = .ProxyPassword
            txtProxyPort.Text = .ProxyPort.ToString
        End With
    End Sub
End Class
