' Client for a web API that holds invoicing requests, customers and sale tickets. Each action is a
' form-encoded POST to api.php under a base URL that the URL property can replace. PostResponse
' performs the request and reports an HTTP status, which each of its callers stores as text in
' Codigorespuesta. Files are uploaded separately to upload_file.php. The constructor switches the
' process-wide protocol to TLS 1.2 before any call.
Imports System.Net
Imports System.IO
Imports System.Net.Http
Imports System.Globalization

Public Class ZalbeTix
    ''' <summary>
    ''' Holds the numeric HTTP status as text, such as "200", after an API call, or the raw response
    ''' body after a file upload.
    ''' </summary>
    Private mvCodigoRespuesta As String
    Private mvURL As String = "http://facturacion.example/pages/"

    Private Sub EnviarArchivo(ByVal stArchivo As String)

        Dim client = New WebClient()
        ' UploadFile posts the file as multipart form data; an upload error is thrown to the
        ' caller, not recorded.
        Dim byRespuesta As Byte() = client.UploadFile(mvURL & "upload_file.php", stArchivo)
        Dim stRespuesta As String = System.Text.Encoding.UTF8.GetString(byRespuesta)
        mvCodigoRespuesta = stRespuesta

    End Sub
    ''' <summary>
    ''' Shared by the three request readers, which differ only in the action name. When no body came
    ''' back, the string "NULL" is returned instead.
    ''' </summary>
    Private Function LeerSolics_(ByVal stMetodo As String) As String
        Dim st, jsonDataString As String
        Dim statusCode As HttpStatusCode = HttpStatusCode.ExpectationFailed
        Dim res As Byte()

        res = PostResponse(mvURL & "api.php", "action=" & stMetodo, statusCode)
        If res IsNot Nothing Then
            jsonDataString = System.Text.Encoding.UTF8.GetString(res)
            st = jsonDataString
        Else
            st = "NULL"
        End If
        ' Converting the enum with CType gives its numeric value as text, so HttpStatusCode.OK
        ' becomes "200" and ExpectationFailed becomes "417".
        mvCodigoRespuesta = CType(statusCode, String)

        Return st
    End Function

    ''' <summary>
    ''' Returns the full response body, or Nothing on any failure. statusCode is OK on success, the
    ''' server's own status when it answered with an error, and ExpectationFailed (417) when no
    ''' response was obtained or another exception occurred.
    ''' </summary>
    Private Function PostResponse(ByVal url As String, ByVal content As String, ByRef statusCode As HttpStatusCode) As Byte()
        Dim result As Byte() = Nothing
        Dim jsonDataBytes As Byte()
        Dim ResponseStream As Stream
        Try
            ' ' request data
            Dim req As WebRequest = WebRequest.Create(url)
            ' Timeout is in milliseconds, so 120000 gives two minutes.
            req.Timeout = 120000
            req.Method = "POST"
            jsonDataBytes = System.Text.Encoding.UTF8.GetBytes(content)
            req.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength is the UTF-8 byte count, matching the bytes written next.
            req.ContentLength = jsonDataBytes.Length
            ResponseStream = req.GetRequestStream()
            ResponseStream.Write(jsonDataBytes, 0, jsonDataBytes.Length)
            ResponseStream.Close()

            ' Get the response. 
            Dim resp As WebResponse = req.GetResponse()
            ' Get the stream from the response. 
            ResponseStream = resp.GetResponseStream()

            Dim memoryStream As New System.IO.MemoryStream()
            Dim count As Integer = 0
            ' New Byte(8192) gives an upper bound, not a length, so the buffer holds 8193 bytes.
            Dim buffer1 As Byte() = New Byte(8192) {}

            ' Reads until Read returns 0, which marks the end of the stream, and gathers every
            ' chunk in memory.
            Do
                count = ResponseStream.Read(buffer1, 0, buffer1.Length)
                If count = 0 Then
                    Exit Do
                End If
                memoryStream.Write(buffer1, 0, count)
            Loop
            result = memoryStream.ToArray()

            ResponseStream.Close()
            resp.Close()
            statusCode = HttpStatusCode.OK
        Catch exception2 As WebException
            ' The status comes from the server's error response, such as 404 or 500.
            If exception2.Response IsNot Nothing Then
                ResponseStream = exception2.Response.GetResponseStream()
                Dim errorText As String = New StreamReader(ResponseStream).ReadToEnd()

                statusCode = DirectCast(exception2.Response, HttpWebResponse).StatusCode
                exception2.Response.Close()
            Else
                Dim errorText As String = Space(0)
                statusCode = HttpStatusCode.ExpectationFailed
            End If
        Catch exc As Exception
            statusCode = HttpStatusCode.ExpectationFailed
        End Try
        Return result
    End Function

    Public ReadOnly Property Codigorespuesta() As String
        Get
            Codigorespuesta = mvCodigoRespuesta
        End Get

    End Property

    ''' <summary>
    ''' A trailing slash is always added, so a base ending in "pages" becomes "pages/" and appending
    ''' "api.php" yields a proper path.
    ''' </summary>
    Public WriteOnly Property URL() As String
        Set(stURL As String)
            mvURL = stURL
            If Right(mvURL, 1) <> "/" Then
                mvURL &= "/"
            End If
        End Set
    End Property
    Public Sub New()
        Try
            ' This sets the protocol for every ServicePointManager connection in the process, not
            ' only for this instance; an exception here is ignored.
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Catch ex As Exception

        End Try
    End Sub
    Public Sub ActualizarCliente(ByVal RFC As String)
        Dim st, jsonDataString As String
        Dim statusCode As HttpStatusCode = HttpStatusCode.ExpectationFailed
        Dim res As Byte()

        res = PostResponse(mvURL & "api.php", "action=updatestatuscliente&rfc=" + RFC, statusCode)
        If res IsNot Nothing Then
            jsonDataString = System.Text.Encoding.UTF8.GetString(res)
            st = jsonDataString
        Else
            st = "NULL"
        End If
        ' The reply body is not returned, so callers learn the outcome only from Codigorespuesta.
        mvCodigoRespuesta = CType(statusCode, String)
    End Sub
    Public Sub AgregarCliente(ByVal RFC As String, ByVal Nombre As String, ByVal Atencion As String, ByVal CURP As String, ByVal Email1 As String,
                           ByVal Email2 As String, ByVal Telefono As String, ByVal Calle As String, ByVal Num_ext As String, ByVal Num_int As String,
                           ByVal CP As String, ByVal Referencia As String, ByVal Localidad As String, ByVal Ciudad As String, ByVal Estado As String,
                           ByVal Pais As String, ByVal TipoPersona As String, ByVal Uso As String, ByVal Regimen As String)
        Dim st, jsonDataString As String
        Dim BodyDeInformacion As String
        Dim statusCode As HttpStatusCode = HttpStatusCode.ExpectationFailed
        Dim res As Byte()

        ' Each field is URL-encoded so characters such as & or spaces cannot split the form, and
        ' status is always sent as 0. The string begins with & because it is appended after the
        ' action parameter.
        BodyDeInformacion = "&rfc=" & WebUtility.UrlEncode(RFC) & "&nombre=" & WebUtility.UrlEncode(Nombre) & "&atencion=" & WebUtility.UrlEncode(Atencion) & "&curp=" & WebUtility.UrlEncode(CURP) &
                        "&email1=" & WebUtility.UrlEncode(Email1) & "&email2=" & WebUtility.UrlEncode(Email2) & "&telefono=" & WebUtility.UrlEncode(Telefono) & "&calle=" & WebUtility.UrlEncode(Calle) &
                        "&num_ext=" & WebUtility.UrlEncode(Num_ext) & "&num_int=" & WebUtility.UrlEncode(Num_int) & "&cp=" & WebUtility.UrlEncode(CP) & "&referencia=" & WebUtility.UrlEncode(Referencia) &
                        "&localidad=" & WebUtility.UrlEncode(Localidad) & "&ciudad=" & WebUtility.UrlEncode(Ciudad) & "&estado=" & WebUtility.UrlEncode(Estado) & "&status=0" &
                        "&pais=" & WebUtility.UrlEncode(Pais) & "&tipopersona=" & WebUtility.UrlEncode(TipoPersona) & "&uso=" & WebUtility.UrlEncode(Uso) & "&regimen=" & WebUtility.UrlEncode(Regimen)

        res = PostResponse(mvURL & "api.php", "action=addclient" & BodyDeInformacion, statusCode)
        If res IsNot Nothing Then
            jsonDataString = System.Text.Encoding.UTF8.GetString(res)
            st = jsonDataString
        Else
            st = "NULL"
        End If
        mvCodigoRespuesta = CType(statusCode, String)
    End Sub
    Public Sub EnviarDeSolicitud(ByVal lnIdSolicitud As Long, ByVal dbTotal As Double, ByVal stSerieYfactura As String, ByVal stNombrePDF As String, ByVal stNombreXML As String)
        Dim stBody As String
        Dim shN As Int16
        Dim jsonDataString As String
        Dim statusCode As HttpStatusCode = HttpStatusCode.ExpectationFailed
        Dim res As Byte()

        ' Only the file name after the last backslash is sent, so a path ending in \out\A123.pdf
        ' becomes A123.pdf; names with no backslash pass unchanged.
        shN = InStrRev(stNombrePDF, "\")
        If shN > 0 Then stNombrePDF = Mid(stNombrePDF, shN + 1)

        shN = InStrRev(stNombreXML, "\")
        If shN > 0 Then stNombreXML = Mid(stNombreXML, shN + 1)

        stBody = "action=updaterequest"
        ' The total is formatted with the invariant culture, so 1234.5 is always sent as "1234.5".
        stBody &= "&id_request=" & lnIdSolicitud & "&cantidad=" & dbTotal.ToString(CultureInfo.InvariantCulture) & "&no_factura=" & stSerieYfactura & "&factura_pdf=" & stNombrePDF & "&factura_xml=" & stNombreXML
        res = PostResponse(mvURL & "api.php", stBody, statusCode)
        If res IsNot Nothing Then
            jsonDataString = System.Text.Encoding.UTF8.GetString(res)
        End If
        mvCodigoRespuesta = CType(statusCode, String)
    End Sub

    Public Sub EnviarPDF(ByVal stElPDF As String)
        EnviarArchivo(stElPDF)
    End Sub

    Public Sub EnviarXML(ByVal stElXML As String)
        EnviarArchivo(stElXML)
    End Sub


    Public Function LeerClientes() As String
        Dim st, jsonDataString As String
        Dim statusCode As HttpStatusCode = HttpStatusCode.ExpectationFailed
        Dim res As Byte()

        res = PostResponse(mvURL & "api.php", "action=getclients", statusCode)
        If res IsNot Nothing Then
            jsonDataString = System.Text.Encoding.Default.GetString(res)
            st = jsonDataString
        Else
            st = "NULL"
        End If
        Globalis.DesUTF8cizar(st)
        mvCodigoRespuesta = CType(statusCode, String)

        Return st
    End Function
    Public Function LeerSolicitudes() As String
        Return LeerSolics_("getrequest")
    End Function
    Public Function LeerSolicitudesDos() As String
        Return LeerSolics_("getrequestnew")
    End Function
    Public Function LeerSolicitudesRem() As String
        Return LeerSolics_("getremision")
    End Function

    Public Sub NoHayFactura(ByVal lnIdSolicitud As Long)
        UpdateStatus(lnIdSolicitud, 3)
    End Sub

    Public Sub UpdateStatus(ByVal lnIdSolicitud As Long, ByVal byEstatus As Byte)
        Dim jsonDataString As String
        Dim statusCode As HttpStatusCode = HttpStatusCode.ExpectationFailed
        Dim res As Byte()
        ' The Byte status is appended as its number, so 3 gives status=3.
        res = PostResponse(mvURL & "api.php", "action=updatestatus&id_request=" & lnIdSolicitud & "&status=" & byEstatus, statusCode)
        If res IsNot Nothing Then
            jsonDataString = System.Text.Encoding.UTF8.GetString(res)
        End If
        mvCodigoRespuesta = CType(statusCode, String)
    End Sub
    Public Function EnviarRemis(ByVal dbNoRemis As Double, ByVal stSerieRemis As String, ByVal dbTotal As Double, ByVal dtfechaVenta As Date, ByVal stFacturacionClave As String) As Boolean
        Dim jsonDataString As String
        Dim statusCode As HttpStatusCode = HttpStatusCode.ExpectationFailed
        Dim res As Byte()
        Dim stRes As String

        Dim stCuerpo As String = "action=setticket"
        Dim stFValor As String

        ' Converting the date to a string and back keeps only the date part, which is then
        ' formatted as yyyy-MM-dd.
        stFValor = Format(DateValue(CType(dtfechaVenta, String)), "yyyy-MM-dd")

        ' A remission sends noTicket=0, while EnviarTicket sends noRemision=0; both use the
        ' setticket action.
        stCuerpo &= "&totalVenta=" & dbTotal.ToString(CultureInfo.InvariantCulture) & "&noTicket=0" &
                    "&fechaVenta=" & stFValor & "&noRemision=" & dbNoRemis &
                    "&serie=" & stSerieRemis & "&facturacionClave=" & stFacturacionClave

        res = PostResponse(mvURL & "api.php", stCuerpo, statusCode)
        If res IsNot Nothing Then
            stRes = System.Text.Encoding.UTF8.GetString(res)
        Else
            stRes = "NULL"
        End If
        mvCodigoRespuesta = CType(statusCode, String)

        ' Success means the text "0}" appears anywhere in the reply. A failed request yields
        ' "NULL", which never contains it, so the result is False.
        Return InStr(stRes, "0}") > 0
    End Function

    Public Function EnviarTicket(ByVal dbNoTicket As Double, ByVal dbTotal As Double, ByVal dtfechaVenta As Date, ByVal stFacturacionClave As String) As Boolean
        Dim jsonDataString As String
        Dim statusCode As HttpStatusCode = HttpStatusCode.ExpectationFailed
        Dim res As Byte()
        Dim stRes As String

        Dim stCuerpo As String = "action=setticket"
        Dim stFValor As String

        stFValor = Format(DateValue(CType(dtfechaVenta, String)), "yyyy-MM-dd")

        stCuerpo &= "&totalVenta=" & dbTotal.ToString(CultureInfo.InvariantCulture) & "&noTicket=" & dbNoTicket &
                    "&fechaVenta=" & stFValor & "&noRemision=0" & "&facturacionClave=" & stFacturacionClave

        res = PostResponse(mvURL & "api.php", stCuerpo, statusCode)
        If res IsNot Nothing Then
            stRes = System.Text.Encoding.UTF8.GetString(res)
        Else
            stRes = "NULL"
        End If
        mvCodigoRespuesta = CType(statusCode, String)

        ' Uses the same success test as EnviarRemis.
        Return InStr(stRes, "0}") > 0

    End Function

End Class
    
