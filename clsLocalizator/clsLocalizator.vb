Imports System
Imports System.IO
Imports System.Windows.Forms
Imports System.Collections.Generic
Public Class clsLocalizator
    Public CurrentCultureFileExists As Boolean = False
    Dim data As New Dictionary(Of String, String)

    Public Sub New(ByVal folder As String)


        ' File is named by the installed UI language's three-letter code, e.g. "deu.txt".
        Dim path As String = folder & "\" & My.Computer.Info.InstalledUICulture.ThreeLetterISOLanguageName & ".txt"
        If IO.File.Exists(path) Then
            CurrentCultureFileExists = True
            FileOpen(1, path, OpenMode.Input)
            Dim strLine As String
            Do Until EOF(1)
                strLine = LineInput(1)
                If strLine <> "" Then
                    If Not strLine.StartsWith("#") Then
                        Try
                            ' The key is the text before the first "=", the value the text up to
                            ' any second "="; a line without "=" or a repeated key throws and is
                            ' skipped, so the first entry wins.
                            data.Add(strLine.Split("="c)(0), strLine.Split("="c)(1))
                        Catch ex As Exception

                        End Try

                    End If
                End If
            Loop
            FileClose(1)
        End If
    End Sub

    Public Function GetLocalizedString(ByVal engstring As String) As String
        If engstring = "" Then Return ""
        If Not CurrentCultureFileExists Then Return engstring
        Dim translation As String = ""
        ' A missing key or empty translation returns the English text.
        If Not data.TryGetValue(engstring, translation) OrElse translation = "" Then translation = engstring
        Return translation

    End Function

    Sub LocalizeForm(ByRef f As Form)
        For Each c As Control In f.Controls
            LocalizeControl(c)
        Next
        f.Text = GetLocalizedString(f.Text)
    End Sub

    Sub LocalizeControl(ByVal c As Control)
        Try
            ' Only controls without children are translated; a container keeps its caption.
            If c.Controls.Count > 0 Then
                For i = 0 To c.Controls.Count - 1
                    LocalizeControl(c.Controls.Item(i))
                Next
            Else
                c.Text = GetLocalizedString(c.Text)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Sub LocalizeMenu(ByVal c As ContextMenuStrip)
        ' Only top-level items are visited, not dropdown sub-items.
        For Each element As ToolStripItem In c.Items
            element.Text = GetLocalizedString(element.Text)
            If Not element.ToolTipText Is Nothing OrElse element.ToolTipText <> "" Then element.ToolTipText = GetLocalizedString(element.ToolTipText)
        Next
    End Sub

    Sub LocalizeArray(ByRef strings As String())
    
        For i = 0 To strings.Length - 1
            strings(i) = GetLocalizedString(strings(i))
        Next
        
    End Sub
End Class
