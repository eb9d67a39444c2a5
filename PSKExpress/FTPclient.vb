Imports System.IO
Imports System.Net

''' <summary>
''' Downloads files from an FTP server with FtpWebRequest.
''' </summary>
Public Class FTPclient
    Public Property Hostname As String = ""
    Public Property Username As String = ""
    Public Property Password As String = ""

    ''' <summary>
    ''' Fetches remoteFile (a path on the server) into localFile; an existing local file is kept
    ''' unless overwrite is set. False when the file could not be fetched.
    ''' </summary>
    Public Function Download(ByVal remoteFile As String, ByVal localFile As String, ByVal overwrite As Boolean) As Boolean
        If File.Exists(localFile) And Not overwrite Then Return False
        Try
            Dim req As FtpWebRequest = CType(WebRequest.Create("ftp://" & Hostname & "/" & remoteFile.TrimStart("/"c)), FtpWebRequest)
            req.Method = WebRequestMethods.Ftp.DownloadFile
            req.Credentials = New NetworkCredential(Username, Password)
            req.UseBinary = True
            Using resp As FtpWebResponse = CType(req.GetResponse, FtpWebResponse), src As Stream = resp.GetResponseStream, dst As FileStream = File.Create(localFile)
                src.CopyTo(dst)
            End Using
            Return True
        Catch ex As Exception
            LastErrorMsg = ex.Message
            Return False
        End Try
    End Function
End Class
