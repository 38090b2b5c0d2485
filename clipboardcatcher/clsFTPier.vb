Imports System.IO
Imports System.Net

''' <summary>
''' Uploads a clip's file to ftp://FTPserver/FTPFolder/ with the FTP login, through the proxy when
''' UseProxyFTP (as the settings window's FTP test does). Without a server the settings open on
''' their FTP page instead.
''' </summary>
Public Class clsFTPier
    Implements IDisposable

    Public Sub Upload(ByVal clip As ClipboardItem)
        If AppSettings.FTPserver = "" Then
            frmClipboardCatcher.ShowSettings(4)
            Exit Sub
        End If
        Try
            Dim request As FtpWebRequest = CreateRequest(Path.GetFileName(clip.FileName))
            request.Method = WebRequestMethods.Ftp.UploadFile
            request.UseBinary = True
            Dim data() As Byte = File.ReadAllBytes(clip.FileName)
            Using s As Stream = request.GetRequestStream()
                s.Write(data, 0, data.Length)
            End Using
            request.GetResponse().Close()
            uploadsCounter += 1
            If AppSettings.SoundOnUpload <> "" Then PlaySound(AppSettings.SoundOnUpload)
        Catch ex As Exception
            MsgBox(allStrings(67) & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Friend Function CreateRequest(ByVal fileName As String) As FtpWebRequest
        Dim uri As String = "ftp://" & AppSettings.FTPserver
        If AppSettings.FTPFolder <> "" Then uri &= "/" & AppSettings.FTPFolder
        Dim request As FtpWebRequest = DirectCast(WebRequest.Create(uri & "/" & fileName), FtpWebRequest)
        If AppSettings.UseProxyFTP Then
            Dim proxy As New WebProxy(AppSettings.ProxyAddr, AppSettings.ProxyPort)
            proxy.Credentials = New NetworkCredential(AppSettings.ProxyLogin, AppSettings.ProxyPassword)
            ' Mono's FtpWebRequest drops a proxy, and connects directly.
            request.Proxy = proxy
        End If
        request.Credentials = New NetworkCredential(AppSettings.FTPLogin, AppSettings.FTPPwd)
        Return request
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
