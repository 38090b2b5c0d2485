''' <summary>A small input dialog: a prompt and a text box; callers read TextBox1 after OK.</summary>
Public Class frmDialog

    Public Sub New(ByVal title As String, ByVal prompt As String)
        InitializeComponent()
        Me.Text = title
        Label1.Text = prompt
    End Sub

    Private Sub frmDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Localizator.CurrentCultureFileExists Then Localizator.LocalizeForm(Me)
    End Sub
End Class
