''' <summary>
''' One caught clip: its type, its text as plain text and in its original format, its own file in
''' strWorkingFolder and, for an image, the image.
''' </summary>
Public Class ClipboardItem
    Friend ItemType As ItemTypes
    Public SimpleText As String = ""
    Public OriginalText As String = ""
    Public FileName As String = ""
    Public Image As Image
End Class
