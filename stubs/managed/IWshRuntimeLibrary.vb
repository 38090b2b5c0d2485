' Stand-in for the Windows Script Host shell library (IWshRuntimeLibrary), which is COM and not
' to be had here. It writes a shortcut as a small text file of its fields at the given path.
Namespace IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(ByVal PathLink As String) As WshShortcut
            Return New WshShortcut(PathLink)
        End Function
    End Class

    Public Class WshShortcut
        Public ReadOnly FullName As String
        Public Property TargetPath As String = ""
        Public Property IconLocation As String = ""
        Public Property WorkingDirectory As String = ""
        Public Property Arguments As String = ""

        Friend Sub New(ByVal PathLink As String)
            FullName = PathLink
        End Sub

        Public Sub Save()
            File.WriteAllLines(FullName, New String() {"[Shortcut]", "TargetPath=" & TargetPath, _
                "IconLocation=" & IconLocation, "WorkingDirectory=" & WorkingDirectory, "Arguments=" & Arguments})
        End Sub
    End Class

End Namespace
