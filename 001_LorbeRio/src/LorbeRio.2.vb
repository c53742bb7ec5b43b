' Wraps a set of SOAP/WCF web services for stamping and cancelling invoice and retention XML, plus
' account and stamp-balance queries, and separately drives a two-step backup request over HTTP
' with JSON. In SoluWeb, each public operation first calls Autenticacion, which stores a fresh
' token in mvToken, then builds the service URL from mvURL and keeps the result in a field that
' read-only properties expose. The stamped XML is held once in mvXML, and properties such as UUID
' and SelloSAT re-parse it on every read through ExtraerDato. ServicioPZWeb posts a JSON payload
' to a configured API and then forwards the returned connection data to a local service.
Imports System.Security.Authentication
Imports System.Net

Public Class SoluWeb

    Const _Tls12 As SslProtocols = SslProtocols.Tls12
    Const Tls12 As SecurityProtocolType = SecurityProtocolType.Tls12

    ''' <summary>
    ''' Set only when the login call throws, and cleared at the start of every Autenticacion call,
    ''' so TextoError reports the login failure only for the most recent operation.
    ''' </summary>
    Private blErrorAutenticando As Boolean
    ''' <summary>
    ''' These three counters start at -1 in New and change only when ObtenerSaldoTimbres reads them,
    ''' so -1 means no balance has been read yet.
    ''' </summary>
    Private mvSaldoTimbres As Long
    Private mvTimbresUsados As Long
    Private mvTimbresAsignados As Long
    Private mvObjetoUser As Object
    Private mvTextoError As String = Space(0)
    Private mvUsuario, mvPassword As String
    ''' <summary>
    ''' Overwritten by every Autenticacion call; each service call passes it as proof of login.
    ''' </summary>
    Private mvToken As String = Space(0)
    ''' <summary>
    ''' Holds the last successfully stamped XML; a failed Timbrar or TimbrarRetencion leaves it
    ''' unchanged, so the parsed properties still describe the previous stamp.
    ''' </summary>
    Private mvXML As String = Space(0)
    Private mvAcuseCancelacion As String = Space(0)
    Private mvURL As String
    Private mvIdUsuario As String
    Private mvIdCliente As String

    ''' <summary>
    ''' Logs in again with the stored user and password before each operation rather than reusing an
    ''' old token, and returns False only when the login call throws.
    ''' </summary>
    Private Function Autenticacion() As Boolean
        Autenticacion = True
        blErrorAutenticando = False

        ' Clearing the error text here means TextoError holds only the message of the operation
        ' now running.
        mvTextoError = Space(0)

        Try
            Dim WSLogin As New wsAutenticacion.wsAutenticacion
            WSLogin.Url = mvURL & "Autenticacion/wsAutenticacion.asmx"

            mvToken = WSLogin.AutenticarBasico(mvUsuario, mvPassword)

        Catch ex As Exception
            ' The exception text is not copied into mvTextoError; TextoError instead appends the
            ' fixed text because blErrorAutenticando is set.
            MsgBox("Error al autenticar", vbOKOnly + vbCritical, "Alerta")
            Autenticacion = False
            blErrorAutenticando = True
        End Try
    End Function


    ''' <summary>
    ''' Shared by CancelarCSD, which supplies the endpoint file name in stMetodo; the certificate
    ''' and key files are read from disk and sent base64-encoded, and a read failure is caught like
    ''' a service failure.
    ''' </summary>
    Private Function CancelarCSD_(ByVal stNombreArchivoCer As String, ByVal stNombreArchivoKey As String,
                                ByVal stPassword As String, ByVal stRFCemisor As String, ByVal stUUID As String, ByVal stMetodo As String) As Boolean
        Dim arrayUUID() As String

        CancelarCSD_ = True

        If Autenticacion() = True Then
            Try
                Dim apcCancelacion As New wsCancelacion.wsCancelacion
                Dim archCer() As Byte = System.IO.File.ReadAllBytes(stNombreArchivoCer)
                Dim archKey() As Byte = System.IO.File.ReadAllBytes(stNombreArchivoKey)

                Dim base64Cer As String = Convert.ToBase64String(archCer)
                Dim base64Key As String = Convert.ToBase64String(archKey)

                ' ReDim Preserve on the still-empty array creates a one-element array, because
                ' this service takes a list of UUIDs even though only one is cancelled.
                ReDim Preserve arrayUUID(0)
                arrayUUID(0) = stUUID

                ' stMetodo is appended after "Cancelacion/", so it must be a file name on that
                ' path, not a full URL.
                apcCancelacion.Url = mvURL & "Cancelacion/" & stMetodo

                mvAcuseCancelacion = apcCancelacion.CancelarCSD(base64Cer,
                                                                     base64Key,
                                                                     stPassword, stRFCemisor, arrayUUID, mvToken)
            Catch ex As Exception
                CancelarCSD_ = False
                mvTextoError = ex.Message
            End Try
        Else
            CancelarCSD_ = False
        End If

    End Function

    ''' <summary>
    ''' Finds the first case-insensitive match of stBuscar and returns the text after it. With
    ''' Atributo False it returns the text between the next two double quotes: in `UUID="ab-1" x`,
    ''' the match leaves `UUID="ab-1" x`, the first quote is at 6, the rest is `ab-1" x`, and the
    ''' next quote at 5 gives Left 4 = "ab-1". With Atributo True it returns the text between the
    ''' next "&gt;" and "&lt;".
    ''' </summary>
    Private Function ExtraerDato(ByVal stTexto As String, ByVal stBuscar As String, Optional ByVal Atributo As Boolean = False) As String
        ' Any runtime error is suppressed so the caller gets the empty string already assigned,
        ' for example when mvXML is Nothing.
        On Error Resume Next

        Dim inPos As Integer

        ExtraerDato = Space(0)

        inPos = InStr(1, stTexto, stBuscar, vbTextCompare)

        If inPos > 0 Then
            stTexto = Mid(stTexto, inPos)

            ' Both branches search the shortened text, so the delimiter must come after the match
            ' and not before it.
            If Atributo Then
                inPos = InStr(1, stTexto, ">", vbTextCompare)
            Else
                inPos = InStr(1, stTexto, Chr(34), vbTextCompare)
            End If

            If inPos > 0 Then
                stTexto = Mid(stTexto, inPos + 1)

                If Atributo Then
                    inPos = InStr(1, stTexto, "<", vbTextCompare)
                Else
                    inPos = InStr(1, stTexto, Chr(34), vbTextCompare)
                End If

                ' If no closing delimiter is found, inPos is 0 and Left receives -1, which raises
                ' an error; On Error Resume Next skips the assignment and the result stays empty.
                ExtraerDato = Left(stTexto, inPos - 1)
            End If
        End If

        On Error GoTo 0
    End Function

    Public ReadOnly Property AcuseCancelacion As String
        Get
            AcuseCancelacion = mvAcuseCancelacion
        End Get
    End Property

    Public ReadOnly Property FechaTimbrado As String
        Get
            FechaTimbrado = ExtraerDato(mvXML, "FechaTimbrado")
        End Get
    End Property

    Public ReadOnly Property IdCliente As String
        Get
            IdCliente = mvIdCliente
        End Get
    End Property

    Public ReadOnly Property IdUsuario As String
        Get
            IdUsuario = mvIdUsuario
        End Get
    End Property

    Public ReadOnly Property InfoUsuario As Object
        Get
            InfoUsuario = mvObjetoUser
        End Get
    End Property

    Public ReadOnly Property noCertificadoSAT As String
        Get
            noCertificadoSAT = ExtraerDato(mvXML, "noCertificadoSAT")
        End Get
    End Property

    Public WriteOnly Property Password As String
        Set(ByVal Value As String)
            mvPassword = Value
        End Set
    End Property

    Public ReadOnly Property SaldoTimbres As Long
        Get
            SaldoTimbres = mvSaldoTimbres
        End Get
    End Property

    Public ReadOnly Property SelloCFD As String
        Get
            SelloCFD = ExtraerDato(mvXML, "SelloCFD")
        End Get
    End Property

    Public ReadOnly Property SelloSAT As String
        Get
            SelloSAT = ExtraerDato(mvXML, "SelloSAT")
        End Get
    End Property

    Public ReadOnly Property TextoError As String
        Get
            TextoError = mvTextoError

            ' The login text is added on a new line after any service message, so both can appear
            ' together.
            If blErrorAutenticando = True Then
                TextoError += vbCrLf & "Error al autenticar"
            End If
        End Get
    End Property

    Public ReadOnly Property TimbresAsignados As Long
        Get
            TimbresAsignados = mvTimbresAsignados
        End Get
    End Property

    Public ReadOnly Property TimbresUsados As Long
        Get
            TimbresUsados = mvTimbresUsados
        End Get
    End Property

    Public WriteOnly Property Usuario As String
        Set(ByVal Value As String)
            mvUsuario = Value
        End Set
    End Property

    Public ReadOnly Property UUID As String
        Get
            UUID = ExtraerDato(mvXML, "UUID")
        End Get
    End Property

    ''' <summary>
    ''' The setter always leaves a trailing slash, because every call site appends a relative path
    ''' such as "Timbrado/wsTimbrado.asmx"; for example, a value ending in "api" becomes "api/".
    ''' </summary>
    Public Property URL As String
        Get
            URL = mvURL

        End Get
        Set(value As String)
            mvURL = value
            If Right(mvURL, 1) <> "/" Then
                mvURL += "/"
            End If
        End Set

    End Property

    ''' <summary>
    ''' Searches only after the XML declaration, because the case-insensitive search would otherwise
    ''' match the declaration's own version attribute.
    ''' </summary>
    Public ReadOnly Property Version As String
        Get
            ' When there is no "?>", InStr returns 0 and Mid starts at 1, so the whole XML is
            ' searched.
            Dim inFinDeclaracion As Integer = InStr(1, mvXML, "?>")
            Version = ExtraerDato(Mid(mvXML, inFinDeclaracion + 1), "Version")
        End Get
    End Property

    Public ReadOnly Property XML As String
        Get
            XML = mvXML
        End Get
    End Property

    ''' <summary>
    ''' Sets a default service root and -1 counters; Usuario and Password must still be set before
    ''' any operation, or the login call receives Nothing.
    ''' </summary>
    Public Sub New()
        mvSaldoTimbres = -1
        mvTimbresUsados = -1
        mvTimbresAsignados = -1
        blErrorAutenticando = False
        mvURL = "https://cfdi.smartweb.com.mx/"
        mvIdUsuario = Space(0)
        mvIdCliente = Space(0)
    End Sub

    Public Function CancelarCSD(ByVal stNombreArchivoCer As String, ByVal stNombreArchivoKey As String,
                                ByVal stPassword As String, ByVal stRFCemisor As String, ByVal stUUID As String) As Boolean
        CancelarCSD = CancelarCSD_(stNombreArchivoCer, stNombreArchivoKey, stPassword, stRFCemisor, stUUID, "wsCancelacion.asmx")
    End Function

    ''' <summary>
    ''' Retentions use a different service and a single-UUID call, so this does not go through
    ''' CancelarCSD_; its error handling follows the same pattern.
    ''' </summary>
    Public Function CancelarCSDretencion(ByVal stNombreArchivoCer As String, ByVal stNombreArchivoKey As String,
                                         ByVal stPassword As String, ByVal stRFCemisor As String, ByVal stUUID As String) As Boolean
        CancelarCSDretencion = True

        If Autenticacion() = True Then
            Try
                Dim apcCancelacion As New wsCancelacionRetenc.CancelacionRetencion
                Dim archCer() As Byte = System.IO.File.ReadAllBytes(stNombreArchivoCer)
                Dim archKey() As Byte = System.IO.File.ReadAllBytes(stNombreArchivoKey)

                Dim base64Cer As String = Convert.ToBase64String(archCer)
                Dim base64Key As String = Convert.ToBase64String(archKey)

                apcCancelacion.Url = mvURL & "Cancelacion/CancelacionRetencion.svc"

                ' The token comes first here and the UUID is passed as a plain string, unlike the
                ' array used by CancelarCSD.
                mvAcuseCancelacion = apcCancelacion.CancelaUnoCSD(mvToken, base64Cer,
                                                                     base64Key,
                                                                     stPassword, stRFCemisor, stUUID)
            Catch ex As Exception
                CancelarCSDretencion = False
                mvTextoError = ex.Message
            End Try
        Else
            CancelarCSDretencion = False
        End If

    End Function

    ''' <summary>
    ''' Fills IdUsuario, IdCliente and InfoUsuario from the account service; on failure they keep
    ''' their previous values.
    ''' </summary>
    Public Function CuentaDelUsuario() As Boolean
        Dim rwsLoginCuenta As New wsAccountLS.wsAccount1
        Dim Objeto As New wsAccountLS.Usuario

        If Autenticacion() = True Then
            Try

                rwsLoginCuenta.Url = mvURL & "Account/wsAccount.asmx"
                Objeto = rwsLoginCuenta.GetUserInfo(mvToken)
                mvIdUsuario = Objeto.IdUsuario.ToString
                mvIdCliente = Objeto.IdCliente.ToString

                ' The whole returned object is kept so callers can read fields that are not copied
                ' into their own properties.
                mvObjetoUser = Objeto
                CuentaDelUsuario = True
            Catch ex As Exception
                CuentaDelUsuario = False
                mvTextoError = ex.Message
            End Try
        Else
            CuentaDelUsuario = False
        End If

    End Function

    ''' <summary>
    ''' Returns True when the balance was read; SaldoTimbres, TimbresUsados and TimbresAsignados
    ''' hold the results.
    ''' </summary>
    Public Function ObtenerSaldoTimbres() As Boolean
        ObtenerSaldoTimbres = True

        If Autenticacion() = True Then
            Dim objSaldoCliente As New wsAccountLS.SaldoCliente
            Dim rwsLoginCuenta As New wsAccountLS.wsAccount1
            Try

                rwsLoginCuenta.Url = mvURL & "Account/wsAccount.asmx"
                objSaldoCliente = rwsLoginCuenta.GetSaldoClientById(mvToken, Nothing)

                ' The balance is assigned before the other two counters, so if reading either of
                ' them throws, SaldoTimbres already has the new value while the others keep their
                ' earlier ones.
                mvSaldoTimbres = objSaldoCliente.SaldoTimbres
                mvTimbresUsados = objSaldoCliente.TimbresUtilizados.Value
                mvTimbresAsignados = objSaldoCliente.TimbresAsignados.Value

            Catch ex As Exception
                ObtenerSaldoTimbres = False
                mvTextoError = ex.Message
            End Try
        Else
            ObtenerSaldoTimbres = False
        End If

    End Function

    ''' <summary>
    ''' On success mvXML receives the stamped XML that the UUID, SelloSAT, SelloCFD,
    ''' noCertificadoSAT, FechaTimbrado and Version properties parse.
    ''' </summary>
    Public Function Timbrar(ByVal stXML As String) As Boolean
        Timbrar = True

        If Autenticacion() = True Then
            Try
                Dim WSTimbrado As New wsTimbrado.wsTimbrado

                WSTimbrado.Url = mvURL & "Timbrado/wsTimbrado.asmx"

                'Aqui se manda a llamarla funcion de timbrado 
                mvXML = WSTimbrado.TimbrarXML(stXML, mvToken)
            Catch ex As Exception
                Timbrar = False
                mvTextoError = ex.Message.ToString
                ' Some service errors carry a blank message, so a fixed text keeps TextoError from
                ' being empty after a failure.
                If mvTextoError.Trim() = Space(0) Then
                    mvTextoError = "Error al timbrar"
                End If
            End Try
        Else
            Timbrar = False
        End If
    End Function

    Public Function TimbrarRetencion(ByVal stXML As String) As Boolean
        TimbrarRetencion = True
        If Autenticacion() = True Then
            Try
                Dim WSTimbrado As New wsTimbradoRetenc.wcfTimbradoRetencionesEndpoint
                Dim WSTimbrado2 As New wsTimbradoRetenc.wcfTimbradoRetencionesEndpoint()
                ' This is the instance that is pointed at the retention endpoint and then called.
                WSTimbrado2.Url = mvURL & "Timbrado/wcfTimbradoRetenciones.svc"

                'Aqui se manda a llamarla funcion de timbrado 
                mvXML = WSTimbrado2.TimbrarRetencionXML(stXML, mvToken)
            Catch ex As Exception
                TimbrarRetencion = False
                mvTextoError = ex.Message.ToString
                If mvTextoError.Trim() = Space(0) Then
                    mvTextoError = "Error al timbrar retención"
                End If
            End Try
        Else
            TimbrarRetencion = False
        End If
    End Function

End Class

''' <summary>
''' Sends a backup request in two steps: first a JSON POST to the API named in the application
''' settings, then a POST of the returned connection data to a local service; every outcome is
''' reported to the user in message boxes.
''' </summary>
Public Class ServicioPZWeb
    Public Sub Respaldar(ByVal stDireccion As String, ByVal stUsuario As String, ByVal stContrasena As String, ByVal inPuerto As Integer, ByVal stBaseDeDatos As String, ByVal stToken As String)
        Dim MostraR, xFechai, xFechaf, Catalogos, Host, User, Port, Pass, Database, Token, payload As String
        MostraR = "2"
        xFechai = "2024-06-01"
        ' Going through ToShortDateString and DateValue drops the time part, and the date is
        ' formatted as zero-padded year-month-day.
        xFechaf = Format(DateValue(DateTime.Now.ToShortDateString), "yyyy-MM-dd")
        Catalogos = "todos"
        Host = stDireccion
        User = stUsuario
        Port = inPuerto.ToString
        Pass = stContrasena
        Database = stBaseDeDatos
        Token = stToken

        payload = write_json(MostraR, xFechai, xFechaf, Catalogos, Host, User, Port, Pass, Database, Token)

        Try
            ' Enviar POST request
            Dim responseFromServer As String
            Dim url As String

            ' Errors thrown while writing the request body inside SendPostRequest or
            ' ActivarRespaldo are not caught there and arrive in the Catch below.
            url = My.Settings.UrlReportesPZ
            responseFromServer = SendPostRequest(url, payload)

            ' Verificar si la respuesta no está vacía
            If Not String.IsNullOrEmpty(responseFromServer) Then
                ' The reply is parsed without a fixed type and must contain "code"; for a 2xx code
                ' it must also contain a "data" object with "codigo".
                Dim jsonObjc As Object = Newtonsoft.Json.JsonConvert.DeserializeObject(responseFromServer)
                Dim codigoSalto As Integer = jsonObjc("code")

                ' Only 2xx and 4xx codes are acted on; any other code falls through with no
                ' message.
                If codigoSalto >= 200 AndAlso codigoSalto <= 299 Then
                    Dim jsonConn As String = Newtonsoft.Json.JsonConvert.SerializeObject(jsonObjc("data"))
                    Dim codigoFecha As String = jsonObjc("data")("codigo").ToString
                    ActivarRespaldo(jsonConn, codigoFecha, Catalogos, xFechai, xFechaf)

                ElseIf codigoSalto >= 400 AndAlso codigoSalto <= 499 Then
                    ' SendPostRequest returns Nothing for an HTTP error status, which is handled
                    ' by the empty-response branch, so this branch applies only to a 4xx code
                    ' inside a body that was delivered successfully.
                    MsgBox("Error dentro de la API" & codigoSalto.ToString)
                End If
            Else
                MsgBox("Error de conexión con la API")
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Passes the re-serialized "data" object to the local service as a "url=" line followed by
    ''' "api=mysql"; the codigoFecha, catalogos and date arguments are not placed in the body.
    ''' </summary>
    Private Sub ActivarRespaldo(jsonConn As String, codigoFecha As String, catalogos As String, fechai As String, fechaf As String)
        Dim request As HttpWebRequest = WebRequest.Create("http://localhost:8888")
        request.Method = "POST"
        request.ContentType = "multipart/form-data"

        ' Crear el contenido del cuerpo de la solicitud
        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine(String.Format("url={0}", jsonConn))
        sb.AppendLine("api=mysql")

        ' Disposing the writer closes the request stream, which must happen before GetResponse
        ' sends the request.
        Using writer As New System.IO.StreamWriter(request.GetRequestStream())
            writer.Write(sb)
        End Using

        Try
            Dim response As HttpWebResponse = request.GetResponse()
            Using reader As New System.IO.StreamReader(response.GetResponseStream())
                Dim responseString As String = reader.ReadToEnd()
                Dim jsonObject As Object = Newtonsoft.Json.JsonConvert.DeserializeObject(responseString)
                ' Any Result other than True, including a missing one, shows the service's
                ' Message; a missing Message then throws, which Respaldar's Catch reports.
                Dim resp As Object = jsonObject("Result")

                ' Si hay un error en la API local
                If Not (resp = True) Then
                    MsgBox(jsonObject("Message").ToString)
                End If
            End Using
        Catch ex As WebException
            MsgBox(ex.Message)
        End Try
    End Sub
    ' Método para enviar una solicitud POST
    Private Function SendPostRequest(ByVal url As String, ByVal postData As String) As String
        Try
            ' This setting applies to the whole process, so later HTTP requests made anywhere in
            ' the application also use TLS 1.2.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        Catch
            MsgBox("Error de protocolo")
        End Try

        ' The body is written outside the Try, so a connection failure while opening the request
        ' stream is not turned into Nothing here.
        Dim request As HttpWebRequest = WebRequest.Create(url)
        request.Method = "POST"
        request.ContentType = "application/json"


        Using writer As New System.IO.StreamWriter(request.GetRequestStream())
            writer.Write(postData)
        End Using


        Try
            Dim response As HttpWebResponse = request.GetResponse()
            Using reader As New System.IO.StreamReader(response.GetResponseStream())
                Return reader.ReadToEnd()
            End Using
        Catch ex As WebException
            ' Inside a Catch block Err is filled from the caught exception, so this shows the
            ' WebException message, and the caller then shows its own connection error as a second
            ' box.
            MsgBox(Err.Description)
            Return Nothing ' Retornar nulo si hay un error
        End Try
    End Function
    ''' <summary>
    ''' Newtonsoft serializes the properties under their names as written, so the API receives keys
    ''' such as "mostraR", "fechai" and "pass".
    ''' </summary>
    Function write_json(mostraR As String,
                        fechai As String,
                        fechaf As String,
                        catalogos As String,
                        host As String,
                        user As String,
                        port As String,
                        pass As String,
                        database As String,
                        token As String) As String

        ' Datos a serializar
        Dim HPostPZ As New datospost With {
            .mostraR = mostraR,
            .fechai = fechai,
            .fechaf = fechaf,
            .catalogos = catalogos,
            .host = host,
            .user = user,
            .port = port,
            .pass = pass,
            .database = database,
            .token = token
    }

        ' Serializar el objeto a JSON
        Return Newtonsoft.Json.JsonConvert.SerializeObject(HPostPZ)
    End Function
    Public Class datospost
        Public Property mostraR As String
        Public Property fechai As String
        Public Property fechaf As String
        Public Property catalogos As String
        Public Property host As String
        Public Property user As String
        Public Property port As String
        Public Property pass As String
        Public Property database As String
        Public Property token As String
    End Class
    ' Definición de la estructura para deserializar la respuesta JSON
    Public Class ApiResponse
        ''' <summary>
        ''' Newtonsoft matches JSON keys to these names case-insensitively when deserializing, so
        ''' "code" and "data" in the reply would fill Code and Data.
        ''' </summary>
        Public Property Description As String
        Public Property Code As String
        Public Property Message As String
        Public Property Data As LData
    End Class

    ''' <summary>
    ''' Describes the fields expected inside the reply's "data" object, including "codigo", which
    ''' Respaldar reads by key.
    ''' </summary>
    Public Class LData
        Public Property Host As String
        Public Property User As String
        Public Property Pass As String
        Public Property Port As String
        Public Property DatabasePZ As String
        Public Property Catalogos As String
        Public Property Codigo As String
        Public Property Userftp As String
        Public Property Dominioftp As String
        Public Property BuscarDesdeInicio As String
        Public Property Fini As String
        Public Property Ffin As String
        Public Property Token As String
        Public Property Urlpost As String
    End Class
End Class
