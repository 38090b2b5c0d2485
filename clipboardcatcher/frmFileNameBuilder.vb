''' <summary>
''' Builds a mask (file name, text delimiter, mail subject or mail body) from date and time parts,
''' quoted text and the '!items counter!' bookmark, with a preview; FileNameMask holds it after OK.
''' </summary>
Public Class frmFileNameBuilder
    Friend FileNameMask As String = ""

    Public Sub New(ByVal mode As String)
        InitializeComponent()
        Select Case mode
            Case "filename" : txtMask.Text = AppSettings.FileNameMask
            Case "textdelimiter" : txtMask.Text = AppSettings.TextDelimiter
            Case "mailsubject" : txtMask.Text = AppSettings.MailSubject
            Case "mailbody" : txtMask.Text = AppSettings.MailBody
        End Select
        cmbParts.SelectedIndex = 0
    End Sub

    Private Sub frmFileNameBuilder_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Localizator.CurrentCultureFileExists Then Localizator.LocalizeForm(Me)
        ShowPreview()
    End Sub

    ''' <summary>A date or time part; "#" keeps it apart from a part just before it.</summary>
    Private Sub btnAddPart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddPart.Click
        Dim part As String = cmbParts.Text
        If txtMask.Text <> "" AndAlso Not txtMask.Text.EndsWith("'") AndAlso Not txtMask.Text.EndsWith("#") Then part = "#" & part
        txtMask.Text &= part
    End Sub

    Private Sub btnAddText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddText.Click
        If txtLiteral.Text <> "" Then txtMask.Text &= "'" & txtLiteral.Text.Replace("'", "") & "'"
    End Sub

    Private Sub btnCounter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCounter.Click
        txtMask.Text &= "'!items counter!'"
    End Sub

    Private Sub txtMask_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMask.TextChanged
        ShowPreview()
    End Sub

    Private Sub ShowPreview()
        Try
            lblPreview.Text = GetMaskedText(txtMask.Text)
        Catch ex As FormatException
            lblPreview.Text = allStrings(67) & " " & ex.Message
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        FileNameMask = txtMask.Text
    End Sub
End Class
