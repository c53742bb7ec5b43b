Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Threading


Public Class ZalbeTixPZLocal
    Private mvCodigoRespuesta As String
    ''' <summary>
    ''' The default base points at the local machine. The URL property replaces it and adds a
    ''' trailing slash.
    ''' </summary>
    Private mvURL As String = "http://localhost:8080/"

    Public ReadOnly Property Codigorespuesta As String
        Get
            Codigorespuesta = mvCodigoRespuesta
        End Get
    End Property

    Public WriteOnly Property URL As String
        Set(value As String)
            mvURL = value
            If Right$(mvURL, 1) <> "/" Then
                mvURL &= "/"
            End If
        End Set
    End Property


    Public Sub New()
        Try
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Catch ex As Exception

        End Try
    End Sub


    Public Function EnviarTicket(stJsonTicket As String) As Boolean

        ' Blocks the calling thread until the async post finishes. The JSON text is sent as the
        ' body under a form-urlencoded content type.
        Dim resultadoRequest As HttpResult = PostResponseHttpClient(mvURL + "recibirTickets.php", stJsonTicket).GetAwaiter().GetResult()

        mvCodigoRespuesta = resultadoRequest.StatusCode
        Dim stRespuesta As String
        stRespuesta = "NULL"
        If resultadoRequest.Content IsNot Nothing Then
            stRespuesta = Encoding.UTF8.GetString(resultadoRequest.Content)
        End If
        ' Returns True unless the reply contains ":false". A request with no answer leaves the
        ' text "NULL" and so also returns True, so check Codigorespuesta to tell the cases apart.
        Return InStr(stRespuesta, ":false") = 0

    End Function

    ''' <summary>
    ''' Sends the file as the multipart field "xmlFile", keeping its file name. Any exception,
    ''' including a missing file, returns False. It does not update Codigorespuesta.
    ''' </summary>
    Public Function SubirXml(rutaArchivo As String) As Boolean

        Try
            Using clientf As New Net.Http.HttpClient
                Using content As New Net.Http.MultipartFormDataContent()
                    Dim archivoBytes() As Byte = File.ReadAllBytes(rutaArchivo)
                    Dim byteArrayContent As New Net.Http.ByteArrayContent(archivoBytes)
                    byteArrayContent.Headers.ContentType = Headers.MediaTypeHeaderValue.Parse("text/xml")
                    content.Add(byteArrayContent, "xmlFile", Path.GetFileName(rutaArchivo))


                    Dim stResp = clientf.PostAsync(mvURL & "cargaXML.php", content).GetAwaiter.GetResult().Content.ReadAsStringAsync().GetAwaiter.GetResult()

                    Return InStr(stResp, ":false") = 0
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' A new HttpClient is made for each call. Unlike ZalbeTix.PostResponse, error statuses such as
    ''' 500 come back with their real code and body. A timeout after 120 s maps to RequestTimeout,
    ''' and a connection failure maps to ExpectationFailed. Other exceptions pass to the caller.
    ''' </summary>
    Private Async Function PostResponseHttpClient(url As String, content As String) As Task(Of HttpResult)
        Dim respuesta As New HttpResult
        Try

            Using cliente As New HttpClient
                cliente.Timeout = TimeSpan.FromSeconds(120)
                Using Stringcontent As New StringContent(content, System.Text.Encoding.UTF8, "application/x-www-form-urlencoded")
                    Dim res = Await cliente.PostAsync(url, Stringcontent)
                    respuesta.StatusCode = res.StatusCode
                    respuesta.Content = Await res.Content.ReadAsByteArrayAsync
                End Using
            End Using
        Catch ex As TaskCanceledException
            respuesta.StatusCode = HttpStatusCode.RequestTimeout
            respuesta.Content = Nothing
        Catch ex As HttpRequestException
            respuesta.StatusCode = HttpStatusCode.ExpectationFailed
            respuesta.Content = Nothing
        End Try

        Return respuesta
    End Function

End Class
