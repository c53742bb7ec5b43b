' Downloads one file from an FTP server to a local path and reports whether the whole copy
' completed.
Imports System.IO
Imports System.Net
Imports System.Text

Public Class VentaEnRuta
    Public Function BajarArchivo(ByVal stRutaServ As String, ByVal stUsuario As String, ByVal stContrasena As String, ByVal stRutaDes As String) As Boolean
        Dim stR As Boolean = False

        Try
            Dim ftpRequest As FtpWebRequest = FtpWebRequest.Create("ftp://" & stRutaServ)
            ftpRequest.Method = WebRequestMethods.Ftp.DownloadFile
            ftpRequest.Credentials = New NetworkCredential(stUsuario, stContrasena)
            Using FtpWebResponse As FtpWebResponse = ftpRequest.GetResponse()
            Dim fileStream As Stream = FtpWebResponse.GetResponseStream()
            Using fileStreamReader As New StreamReader(fileStream)
            ' The whole download is read as text, then written back encoded as UTF-8. File.Create
            ' replaces any existing file at stRutaDes.
            Dim stFX As String = fileStreamReader.ReadToEnd()
            Using f As FileStream = File.Create(stRutaDes)
            Dim bytes() As Byte = (New UTF8Encoding(True)).GetBytes(stFX)
            f.Write(bytes, 0, bytes.Length)
            f.Close()
            End Using
            fileStreamReader.Close()
            End Using
            FtpWebResponse.Close()
            End Using
            stR = True
        Catch ex As Exception
        End Try

        Return stR
    End Function

End Class
