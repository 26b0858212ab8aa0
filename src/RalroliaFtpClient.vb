Imports System.Net

''' <summary>
''' The program's own FTP client, used to send registration and error files to the given host.
''' </summary>
Public Class RalroliaFtpClient
    Private ReadOnly m_host As String
    Private ReadOnly m_credentials As NetworkCredential

    Public Sub New(ByVal host As String, ByVal user As String, ByVal password As String)
        m_host = host
        m_credentials = New NetworkCredential(user, password)
    End Sub

    ''' <summary>
    ''' Stores localFile under remotePath on the host, making its folders first; "\" and "/" both
    ''' separate folders. Returns True when the server confirms it has stored the whole file.
    ''' A failure to connect, log in or store the file raises.
    ''' </summary>
    Public Function Upload(ByVal localFile As String, ByVal remotePath As String) As Boolean
        Dim parts() As String = remotePath.Split(New Char() {"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim url As String = "ftp://" & m_host

        For idx = 0 To parts.Length - 2
            url &= "/" & Uri.EscapeDataString(parts(idx))
            Try
                Request(url, WebRequestMethods.Ftp.MakeDirectory).GetResponse().Close()
            Catch ex As WebException
                ' The folder is already there; a real failure shows in the upload below.
            End Try
        Next
        url &= "/" & Uri.EscapeDataString(parts(parts.Length - 1))

        Dim data() As Byte = IO.File.ReadAllBytes(localFile)
        Dim storeRequest As FtpWebRequest = Request(url, WebRequestMethods.Ftp.UploadFile)
        Using stream As IO.Stream = storeRequest.GetRequestStream()
            stream.Write(data, 0, data.Length)
        End Using
        Using stored As FtpWebResponse = CType(storeRequest.GetResponse(), FtpWebResponse)
            Return stored.StatusCode = FtpStatusCode.ClosingData
        End Using
    End Function

    Private Function Request(ByVal url As String, ByVal method As String) As FtpWebRequest
        Dim ftp As FtpWebRequest = CType(WebRequest.Create(url), FtpWebRequest)
        ftp.Method = method
        ftp.Credentials = m_credentials
        ftp.KeepAlive = False
        Return ftp
    End Function
End Class
