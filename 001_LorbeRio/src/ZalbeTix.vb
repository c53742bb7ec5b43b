Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Globalization
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Public Class ZalbeTix
    ''' <summary>
    ''' Holds the result of the last call. After an api.php call it is the HttpStatusCode converted
    ''' to a string, and after a file upload it is the server's reply text.
    ''' </summary>
    Private mvCodigoRespuesta As String
    ''' <summary>
    ''' Every endpoint name is appended directly to this base.
    ''' </summary>
    Private mvURL As String = "http://billing-portal.example/pages/"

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

    ''' <summary>
    ''' WebClient.UploadFile sends the file as a multipart POST. Unlike the api.php calls, any
    ''' network or HTTP error is thrown to the caller here rather than turned into a status code.
    ''' </summary>
    Private Sub EnviarArchivo(stArchivo As String)
        Dim wc As New WebClient
        Dim lyRes() As Byte
        lyRes = wc.UploadFile(mvURL & "upload_file.php", stArchivo)
        mvCodigoRespuesta = Encoding.UTF8.GetString(lyRes)
    End Sub

    ''' <summary>
    ''' LeerSolicitudes, LeerSolicitudesDos and LeerSolicitudesRem share this method and differ only
    ''' in the action name. When no body comes back it returns the text "NULL", not Nothing.
    ''' </summary>
    Private Function LeerSolics_(stMetodo As String) As String
        Dim lyResponse As Byte()
        Dim stRespuesta As String
        Dim ExtPostStatus As HttpStatusCode
        ExtPostStatus = HttpStatusCode.ExpectationFailed
        lyResponse = PostResponse(mvURL + "api.php", "action=" & stMetodo, ExtPostStatus)

        If lyResponse IsNot Nothing Then
            stRespuesta = Encoding.UTF8.GetString(lyResponse)
        Else
            stRespuesta = "NULL"
        End If
        mvCodigoRespuesta = ExtPostStatus
        LeerSolics_ = stRespuesta
    End Function

    Public Sub New()
        Try
            ' This sets the protocol for the whole process, not just this instance, so every later
            ' ServicePointManager-based request uses TLS 1.2 only.
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the body only when the request succeeds. On every path it sets statusCode: any
    ''' successful answer is reported as OK, an HTTP error reports the server's code (for example
    ''' 404) with Nothing, and a failure with no HTTP answer reports ExpectationFailed.
    ''' </summary>
    Private Function PostResponse(url As String, content As String, ByRef statusCode As HttpStatusCode) As Byte()
        Dim responseData As Byte() = Nothing
        Dim stream As Stream
        Try
            Dim request As WebRequest = WebRequest.Create(url)
            ' The 120000 ms (two minutes) limit covers getting the request stream and the
            ' response.
            request.Timeout = 120000
            request.Method = "POST"
            Dim bytes = Encoding.UTF8.GetBytes(content)

            request.ContentType = "application/x-www-form-urlencoded"
            ' This must be the byte count, not the character count: "ñ" is one character but two
            ' UTF-8 bytes.
            request.ContentLength = bytes.Length
            stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()

            Using response As WebResponse = request.GetResponse()
            stream = response.GetResponseStream()
            Dim ms = New MemoryStream()
            Dim n = 0
            ' A VB array bound is an upper index, so this buffer holds 8193 bytes. The loop copies
            ' until Read returns 0 at the end of the stream.
            Dim buf = New Byte(8192) {}
            Do
                n = stream.Read(buf, 0, buf.Length)
                If n = 0 Then Exit Do
                ms.Write(buf, 0, n)
            Loop
            responseData = ms.ToArray()

            stream.Close()
            response.Close()
            End Using

            statusCode = HttpStatusCode.OK
        Catch ex As WebException

            ' A WebException with a response means the server answered with an error status, and
            ' the cast reads that code.
            If ex.Response IsNot Nothing Then
                stream = ex.Response.GetResponseStream()
                Dim reader As New StreamReader(stream)
                Dim responseString As String = reader.ReadToEnd()

                statusCode = (CType(ex.Response, System.Net.HttpWebResponse)).StatusCode
                reader.Close()
                ex.Response.Close()
            Else
                Dim stCadena As String
                stCadena = Space(0)
                ' No HTTP answer came back (DNS, connect or timeout failure), so ExpectationFailed
                ' stands for "no response" here and in the catch below.
                statusCode = HttpStatusCode.ExpectationFailed
            End If
        Catch e As Exception
            statusCode = HttpStatusCode.ExpectationFailed
        End Try
        Return responseData
    End Function

    Public Sub ActualizarCliente(ByVal RFC As String)
        Dim ExtPostStatus As HttpStatusCode
        Dim ExtPostResponse As Byte()

        ExtPostStatus = HttpStatusCode.ExpectationFailed
        ' The RFC is sent as given, without escaping, so it must not contain "&", "=" or "+".
        ExtPostResponse = PostResponse(mvURL + "api.php", "action=updatestatuscliente&rfc=" & RFC, ExtPostStatus)
        mvCodigoRespuesta = ExtPostStatus
    End Sub

    Public Sub AgregarCliente(ByVal RFC As String, ByVal Nombre As String, ByVal Atencion As String, ByVal CURP As String, ByVal Email1 As String,
                              ByVal Email2 As String, ByVal Telefono As String, ByVal Calle As String, ByVal Num_ext As String, ByVal Num_int As String,
                              ByVal CP As String, ByVal Referencia As String, ByVal Localidad As String, ByVal Ciudad As String, ByVal Estado As String,
                               ByVal Pais As String, ByVal TipoPersona As String, ByVal Uso As String, ByVal Regimen As String)
        Dim cadena As String
        ' Every field is escaped with Uri.EscapeDataString, so an "&" inside a name cannot split
        ' the form. That call throws ArgumentNullException on Nothing, so every argument needs a
        ' string. The status field is always sent as 0.
        cadena = "&rfc=" & Uri.EscapeDataString(RFC) & "&nombre=" & Uri.EscapeDataString(Nombre) & "&atencion=" & Uri.EscapeDataString(Atencion) & "&curp=" & Uri.EscapeDataString(CURP) & "&email1=" & Uri.EscapeDataString(Email1) & "&email2=" & Uri.EscapeDataString(Email2) & "&telefono=" & Uri.EscapeDataString(Telefono) & "&calle=" & Uri.EscapeDataString(Calle) & "&num_ext=" & Uri.EscapeDataString(Num_ext) & "&num_int=" & Uri.EscapeDataString(Num_int) & "&cp=" & Uri.EscapeDataString(CP) & "&referencia=" & Uri.EscapeDataString(Referencia) & "&localidad=" & Uri.EscapeDataString(Localidad) & "&ciudad=" & Uri.EscapeDataString(Ciudad) & "&estado=" & Uri.EscapeDataString(Estado) & "&status=" & 0 & "&pais=" & Uri.EscapeDataString(Pais) & "&tipopersona=" & Uri.EscapeDataString(TipoPersona) & "&uso=" & Uri.EscapeDataString(Uso) & "&regimen=" & Uri.EscapeDataString(Regimen)
        Dim ExtPostStatus As HttpStatusCode
        Dim ExtPostResponse As Byte()

        ExtPostStatus = HttpStatusCode.ExpectationFailed
        ExtPostResponse = PostResponse(mvURL + "api.php", "action=addclient" & cadena, ExtPostStatus)
        mvCodigoRespuesta = ExtPostStatus
    End Sub

    Public Sub EnviarDeSolicitud(ByVal lnIdSolicitud As Long, dbTotal As Double, ByVal stSerieYfactura As String, ByVal stNombrePDF As String, ByVal stNombreXML As String)
        Dim ExtPostStatus As HttpStatusCode
        Dim ExtPostResponse As Byte()

        Dim lni As Int16
        ExtPostStatus = HttpStatusCode.ExpectationFailed
        ' Keeps only the file name: "C:\out\A12.pdf" becomes "A12.pdf". InStrRev returns 0 when
        ' there is no backslash, and the name is then left unchanged.
        lni = InStrRev(stNombrePDF, "\")
        If lni > 0 Then
            stNombrePDF = Mid$(stNombrePDF, lni + 1)
        End If
        lni = InStrRev(stNombreXML, "\")
        If lni > 0 Then
            stNombreXML = Mid$(stNombreXML, lni + 1)
        End If
        Dim stCadena As String

        stCadena = "action=updaterequest"
        ' The values are not escaped. dbTotal is formatted with the invariant culture, so 1234.5 is
        ' always sent as "1234.5".
        stCadena &= "&id_request=" & lnIdSolicitud & "&cantidad=" & dbTotal.ToString(CultureInfo.InvariantCulture) & "&no_factura=" & stSerieYfactura & "&factura_pdf=" & stNombrePDF & "&factura_xml=" & stNombreXML
        ExtPostResponse = PostResponse(mvURL + "api.php", stCadena, ExtPostStatus)
        mvCodigoRespuesta = ExtPostStatus
    End Sub

    ''' <summary>
    ''' EnviarPDF and EnviarXML both do the same upload. The reply text, not a status code, lands in
    ''' Codigorespuesta.
    ''' </summary>
    Public Sub EnviarPDF(ByVal stElPDF As String)
        EnviarArchivo(stElPDF)

    End Sub

    Public Sub EnviarXML(ByVal stElXML As String)
        EnviarArchivo(stElXML)
    End Sub

    Public Function LeerClientes() As String
        Dim lyLeer() As Byte
        Dim ExtPostStatus As HttpStatusCode
        ExtPostStatus = HttpStatusCode.ExpectationFailed
        Dim stRespuesta As String
        lyLeer = PostResponse(mvURL + "api.php", "action=getclients", ExtPostStatus)
        If lyLeer IsNot Nothing Then
            stRespuesta = Encoding.Default.GetString(lyLeer)
        Else
            stRespuesta = "NULL"
        End If
        Globalis.DesUTF8cizar(stRespuesta)
        mvCodigoRespuesta = ExtPostStatus
        LeerClientes = stRespuesta
    End Function

    Public Function LeerSolicitudes() As String
        LeerSolicitudes = LeerSolics_("getrequest")
    End Function
    Public Function LeerSolicitudesDos() As String
        LeerSolicitudesDos = LeerSolics_("getrequestnew")
    End Function
    Public Function LeerSolicitudesRem() As String 'getremision
        LeerSolicitudesRem = LeerSolics_("getremision")
    End Function
    ''' <summary>
    ''' Status 3 is sent through UpdateStatus, like any other status.
    ''' </summary>
    Public Sub NoHayFactura(ByVal lnIdSolicitud As Long)
        UpdateStatus(lnIdSolicitud, 3)
    End Sub

    Public Sub UpdateStatus(ByVal lnIdSolicitud As Long, ByVal byEstatus As Byte)
        Dim ExtPostStatus As HttpStatusCode
        Dim ExtPostResponse As Byte()

        ExtPostStatus = HttpStatusCode.ExpectationFailed
        ExtPostResponse = PostResponse(mvURL + "api.php", "action=updatestatus&id_request=" & lnIdSolicitud & "&status=" & byEstatus, ExtPostStatus)

        mvCodigoRespuesta = ExtPostStatus
    End Sub

    ''' <summary>
    ''' Posts the same setticket action as EnviarTicket, but fills noRemision and serie and sends
    ''' noTicket as 0. DateValue drops the time of day before the date is formatted as yyyy-MM-dd.
    ''' </summary>
    Public Function EnviarRemis(ByVal dbNoRemis As Double, ByVal stSerieRemis As String, ByVal dbTotal As Double, ByVal dtfechaVenta As Date, ByVal stFacturacionClave As String) As Boolean

        Dim ExtPostResponse As Byte()
        Dim ExtPostStatus As HttpStatusCode
        Dim stFechai As String
        ExtPostStatus = HttpStatusCode.ExpectationFailed
        Dim stCadena As String

        stCadena = "action=setticket"

        stFechai = Format$(DateValue(dtfechaVenta), "yyyy-MM-dd")
        stCadena = stCadena & "&totalVenta=" & dbTotal.ToString(CultureInfo.InvariantCulture) & "&noTicket=" & 0 & "&fechaVenta=" & stFechai & "&noRemision=" & dbNoRemis & "&serie=" & stSerieRemis & "&facturacionClave=" & stFacturacionClave
        ExtPostResponse = PostResponse(mvURL + "api.php", stCadena, ExtPostStatus)
        Dim stRes As String
        If ExtPostResponse IsNot Nothing Then

            stRes = Encoding.UTF8.GetString(ExtPostResponse)

        Else
            stRes = "NULL"

        End If
        mvCodigoRespuesta = ExtPostStatus
        ' Success is judged only by the text "0}" appearing anywhere in the reply. A failed call
        ' yields "NULL" and so returns False, while a reply containing "10}" would also count as
        ' success.
        EnviarRemis = InStr(stRes, "0}") > 0

    End Function
    ''' <summary>
    ''' The mirror of EnviarRemis: noTicket is filled, noRemision is sent as 0 and no serie field is
    ''' sent.
    ''' </summary>
    Public Function EnviarTicket(ByVal dbNoTicket As Double, ByVal dbTotal As Double, ByVal dtfechaVenta As Date, ByVal stFacturacionClave As String) As Boolean

        Dim ExtPostResponse As Byte()
        Dim ExtPostStatus As HttpStatusCode
        Dim stFechai As String
        ExtPostStatus = HttpStatusCode.ExpectationFailed
        Dim stCadena As String

        stCadena = "action=setticket"

        stFechai = Format$(DateValue(dtfechaVenta), "yyyy-MM-dd")
        stCadena = stCadena & "&totalVenta=" & dbTotal.ToString(CultureInfo.InvariantCulture) & "&noTicket=" & dbNoTicket & "&fechaVenta=" & stFechai & "&noRemision=" & 0 & "&facturacionClave=" & stFacturacionClave
        ExtPostResponse = PostResponse(mvURL + "api.php", stCadena, ExtPostStatus)
        Dim stRes As String
        If ExtPostResponse IsNot Nothing Then

            stRes = Encoding.UTF8.GetString(ExtPostResponse)

        Else
            stRes = "NULL"

        End If
        mvCodigoRespuesta = ExtPostStatus
        EnviarTicket = InStr(stRes, "0}") > 0
    End Function

End Class

''' <summary>
''' Carries the status and body out of PostResponseHttpClient. Content is Nothing when no HTTP
''' answer arrived.
''' </summary>
Public Class HttpResult
    Public Property StatusCode As Net.HttpStatusCode
    Public Property Content As Byte()

End Class
