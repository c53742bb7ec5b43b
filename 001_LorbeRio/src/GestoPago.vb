' Wraps a remote top-up and payment service reached over HTTP: write-only properties hold
' credentials and request values, a public command sends them, and read-only properties expose
' what the reply carried. Every command runs IniciaCliente first, which resets the shared prURI,
' then appends query parameters through AgregarParametro, and finally calls LeerRespuesta, which
' posts the request without writing a body and parses the XML reply into the mv fields. Image
' commands take the same path but decode the body into mvLogo and save it to a file. Calls on one
' instance must not overlap, since they share prURI, reader and the reply fields.
Imports System.Xml
Imports System.Net
Imports System.Drawing
Imports System.Security.Cryptography.X509Certificates

Public Class GestoPago
    Public Sub New()
    End Sub

#Region "Privadas Miembros"
    Private mvCodigo As String
    Private mvNumAutorizacion As String
    Private mvCodigoDispositivo As String
    Private mvIdDistribuidor As String
    Private mvNumeroSerie As String
    Private mvPassword As String
    ''' <summary>
    ''' Default host used in every URI until the Servidor property replaces it; it is placed between
    ''' the protocol taken from My.Settings and "/BuyTime/".
    ''' </summary>
    Private mvServidor As String = "203.0.113.10"
    Private mvTelefono As String
    Private mvTexto As String
    Private mvSaldo_F As String
    Private mvSaldo As String
    Private mvElXML As String
    ''' <summary>
    ''' Tab-separated product lines built by LeerProductos: nine attribute values per product, the
    ''' last followed by a CRLF instead of a tab; reset to empty before each XML reply is parsed.
    ''' </summary>
    Private mvListaProds As String
    Private mvFecha As String
    Private mvIdTx As String
    Private mvMontoPago As String
    Private mvIdServicio As String
    Private mvIdProducto As String
    Private mvIdSucursal As String
    Private mvHoraLocal As String
    Private mvTextoError As String
    Private mvReferencia As String
    Private mvComisionCobrada As String
    Private mvMontoTotal As String
    Private mvNombreComercio As String
    Private mvDireccion As String
    Private mvValid As String
    Private mvLogo As Image
    ''' <summary>
    ''' Count of producto elements with attributes seen in the last XML reply; reset to 0 with the
    ''' other reply fields.
    ''' </summary>
    Private mvProductos As Short
    ''' <summary>
    ''' 0 when the last request got a response, 1 when GetResponse threw.
    ''' </summary>
    Private mvNumeroError As Short

    '========================================================
    Private client As HttpWebRequest
    ''' <summary>
    ''' The request URI under construction; IniciaCliente overwrites it and AgregarParametro appends
    ''' to it, so parameters added before IniciaCliente are lost.
    ''' </summary>
    Private prURI As String
    ''' <summary>
    ''' Shared by LeerRespuesta, LeeElemento and LeerProductos: the helpers move this one cursor, so
    ''' where they leave it decides what the loop in LeerRespuesta reads next.
    ''' </summary>
    Private reader As XmlTextReader
#End Region
#Region "Comunes a los comando"
    ''' <summary>
    ''' Adds the three credentials every service command sends, in a fixed order; must follow
    ''' IniciaCliente so the first one lands right after the '?'.
    ''' </summary>
    Private Sub ParametrosIniciales()
        AgregarParametro("codigoDispositivo", mvCodigoDispositivo)
        AgregarParametro("password", mvPassword)
        AgregarParametro("idDistribuidor", mvIdDistribuidor)
    End Sub
    ''' <summary>
    ''' A zero inLogo selects a service command, e.g. "getSaldo" gives
    ''' ".../BuyTime/service/getSaldo.do?"; any other value selects an image, e.g. "logos" with 7
    ''' gives ".../BuyTime/assets/images/logos/7.jpg". Image number 0 therefore cannot be addressed
    ''' as an image.
    ''' </summary>
    Private Sub IniciaCliente(ByVal stMetodo As String, Optional ByVal inLogo As Short = 0)
        prURI = My.Settings.GestoPagoProtocolo + "://" + mvServidor + "/BuyTime/"
        If inLogo = 0 Then
            prURI = prURI + "service/" + stMetodo + ".do?"

        Else
            prURI = prURI + "assets/images/" + stMetodo + "/" + inLogo.ToString() + ".jpg"
        End If
    End Sub
    ''' <summary>
    ''' Chooses the separator from the URI's last character: right after IniciaCliente it ends in
    ''' '?', so the first pair is joined directly and later ones get '&amp;'. Values are
    ''' URL-encoded, e.g. "a b&amp;c" becomes "a+b%26c", so they cannot split the query.
    ''' </summary>
    Private Sub AgregarParametro(ByVal stEtiqueta As String, ByVal stValor As String)
        Dim stSeparador As String
        If Microsoft.VisualBasic.Right(prURI, 1) = "?" Then
            stSeparador = Microsoft.VisualBasic.Space(0)
        Else
            stSeparador = "&"
        End If
        prURI = prURI + stSeparador + stEtiqueta + "=" + WebUtility.UrlEncode(stValor)
    End Sub
    '==========================================================
    Private Sub ComunAbonarConfirmar()
        ' Abonar and ConfirmaTransaccion send the same parameters. Trim turns an unset value into
        ' an empty string, so telefono, referencia and montoPago are left out when unset or blank,
        ' while idServicio and idProducto are always sent.
        ParametrosIniciales()
        If Trim(mvTelefono) <> Microsoft.VisualBasic.Space(0) Then
            AgregarParametro("telefono", mvTelefono)
        End If

        AgregarParametro("idServicio", mvIdServicio)
        AgregarParametro("idProducto", mvIdProducto)
        If Trim(mvReferencia) <> Microsoft.VisualBasic.Space(0) Then
            AgregarParametro("referencia", mvReferencia)
        End If
        If Trim(mvMontoPago) <> Microsoft.VisualBasic.Space(0) Then
            AgregarParametro("montoPago", mvMontoPago)
        End If
    End Sub

    ''' <summary>
    ''' Returns the text of the element the reader sits on: one Read reaches its text node, a second
    ''' reaches its end tag, where the caller's loop resumes. It expects exactly one text node
    ''' inside; for an element with no text the second Read moves one node further. The optional
    ''' flags add a Read before (past a child start tag) and after (past the parent's end tag).
    ''' </summary>
    Private Function LeeElemento(Optional ByVal blLeerEtiqueta As Boolean = False, Optional ByVal blLeerFinElementoPadre As Boolean = False) As String
        If blLeerEtiqueta = True Then
            reader.Read()  '<nombre>
        End If
        reader.Read()
        LeeElemento = reader.Value.ToString()
        reader.Read()      'Fin del Elemento
        If blLeerFinElementoPadre = True Then
            reader.Read()  'Fin Elemento PADRE
        End If
    End Function
    ''' <summary>
    ''' Moves to the next attribute of the current producto and appends its value, followed by a
    ''' tab, or by CRLF for the last field of a product. If the element has fewer attributes,
    ''' MoveToNextAttribute stays put and the last value is appended again.
    ''' </summary>
    Private Sub LeerProductos_(Optional ByVal blTab As Boolean = True)
        reader.MoveToNextAttribute()
        mvListaProds = mvListaProds + reader.Value.ToString() + IIf(blTab, vbTab, vbCrLf)
    End Sub
    ''' <summary>
    ''' Entered with the reader on the productos start tag. Each following node named producto (any
    ''' case) with attributes adds one line from its first nine attributes in document order, e.g.
    ''' id="004", servicio="Telcel" and so on give "004&lt;TAB&gt;Telcel&lt;TAB&gt;...&lt;CRLF&gt;".
    ''' The loop stops at the first node with another name, normally the productos end tag, which
    ''' the caller's Read then passes.
    ''' </summary>
    Private Sub LeerProductos()
        Do While reader.Read()
            If reader.Name.ToString().ToLower() = "producto".ToLower() Then
                If reader.HasAttributes Then
                    mvProductos += 1
                    LeerProductos_() 'id="004"
                    LeerProductos_() 'servicio="Telcel"
                    LeerProductos_() 'categoria="Recarga Electr"
                    LeerProductos_() 'monto="10.00"
                    LeerProductos_() 'descrp="Línea Telcel" 
                    LeerProductos_() 'm="0"
                    LeerProductos_() 'p="1"
                    LeerProductos_() 'soloDigitos="true"
                    LeerProductos_(False)
                End If
            Else
                Exit Do
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Returns False only when GetResponse throws; a reply that is not well-formed XML, or not an
    ''' image, makes XmlTextReader or Image.FromStream throw out of this function instead. With
    ''' blLeerXML False the body is decoded as an image into mvLogo and no reply field is touched.
    ''' </summary>
    Private Function LeerRespuesta(Optional ByVal blLeerXML As Boolean = True) As Boolean
        '
        'Estructura de la respuesta HTTP
        Dim resp As HttpWebResponse
        '
        'Indica si se conecto y proceso la solictud
        'con éxito.
        '
        client = HttpWebRequest.Create(prURI)
        ' A fresh request per call with KeepAlive off and no redirect following; the query string
        ' carries every parameter.
        client.KeepAlive = False
        client.Method = "POST"
        client.ContentType = "text/html"
        client.AllowAutoRedirect = False
        ' Error fields are cleared up front so that after a successful call NumeroError is 0 and
        ' TextoError is empty.
        LeerRespuesta = True
        mvTextoError = Microsoft.VisualBasic.Space(0)
        mvNumeroError = 0
        Try
            ' Le pide al URI su respuesta HTTP
            resp = client.GetResponse()
        Catch e As Exception
            ' On failure the reply fields are not reset, so properties such as Saldo or Codigo
            ' still show the previous successful call; check the return value or NumeroError
            ' first.
            LeerRespuesta = False
            mvNumeroError = 1
            mvTextoError = e.ToString()
        Finally
        End Try
        '
        ' Si se recibió la respuesta, lee los datos para generar los resultados
        '
        If LeerRespuesta Then
            ' The response is closed once its body is read, also when reading fails, so that its
            ' connection is freed for the next call.
            Using resp
            Dim stream As IO.Stream = resp.GetResponseStream()
            If Not blLeerXML Then
                ' Cleared first so that, if Image.FromStream throws, no earlier image is left in
                ' mvLogo.
                mvLogo = Nothing
                Dim my_memory_stream As New IO.MemoryStream()
                Using my_memory_stream
                    my_memory_stream.Position = 0
                    mvLogo = Image.FromStream(stream)
                End Using
            Else
                ' Every reply field is emptied before parsing, so an element absent from this
                ' reply reads as empty rather than as the value of an earlier call.
                mvProductos = 0
                mvListaProds = Microsoft.VisualBasic.Space(0)
                mvNumAutorizacion = Microsoft.VisualBasic.Space(0)
                mvCodigo = Microsoft.VisualBasic.Space(0)
                mvTexto = Microsoft.VisualBasic.Space(0)
                mvSaldo_F = Microsoft.VisualBasic.Space(0)
                mvSaldo = Microsoft.VisualBasic.Space(0)
                mvElXML = Microsoft.VisualBasic.Space(0)
                mvFecha = Microsoft.VisualBasic.Space(0)
                mvIdTx = Microsoft.VisualBasic.Space(0)
                mvComisionCobrada = Microsoft.VisualBasic.Space(0)
                mvMontoTotal = Microsoft.VisualBasic.Space(0)
                mvNombreComercio = Microsoft.VisualBasic.Space(0)
                mvDireccion = Microsoft.VisualBasic.Space(0)
                mvValid = Microsoft.VisualBasic.Space(0)
                'Read the contents (response) of the server.
                Dim sr As New System.IO.StreamReader(stream)

                ' The whole body is kept in mvElXML (exposed as XML) and parsed from that string.
                mvElXML = sr.ReadToEnd().ToString()
                reader = New XmlTextReader(New System.IO.StringReader(mvElXML))
                reader.WhitespaceHandling = WhitespaceHandling.None
                ' With no resolver, external resources referenced by the reply are not fetched.
                reader.XmlResolver = Nothing
                Do While (reader.Read())
                    Select Case reader.NodeType
                        Case XmlNodeType.Element
                            ' Element names are compared lowercased, so "Saldo" and "SALDO" match
                            ' too; unlisted elements are skipped and their text nodes fall into
                            ' the empty cases below.
                            Select Case reader.Name.ToString.ToLower()
                                Case "fecha".ToLower()
                                    mvFecha = LeeElemento()
                                Case "id_tx".ToLower()
                                    mvIdTx = LeeElemento()
                                Case "codigo".ToLower()
                                    mvCodigo = LeeElemento()
                                Case "texto".ToLower()
                                    mvTexto = LeeElemento()
                                Case "num_autorizacion".ToLower()
                                    mvNumAutorizacion = LeeElemento()
                                Case "productos"
                                    LeerProductos()
                                Case "saldo".ToLower()
                                    mvSaldo = LeeElemento()
                                Case "saldo_f".ToLower()
                                    mvSaldo_F = LeeElemento()
                                Case "comision".ToLower()
                                    mvComisionCobrada = LeeElemento()
                                    ' Val reads leading digits with '.' as decimal point and stops
                                    ' at the first other character: "12.50" gives 12.5, written
                                    ' back as "12.5" under the current culture's formatting,
                                    ' "1,234.00" gives 1, and non-numeric text gives "0".
                                    mvComisionCobrada = Val(mvComisionCobrada).ToString()
                                Case "monto".ToLower()
                                    mvMontoTotal = LeeElemento()
                                    ' Same normalisation as comision: "100.00" becomes "100".
                                    mvMontoTotal = Val(mvMontoTotal).ToString()
                                Case "nombrecomercio".ToLower()
                                    mvNombreComercio = LeeElemento()
                                Case "direccion".ToLower()
                                    mvDireccion = LeeElemento()
                                Case "valid".ToLower()
                                    mvValid = LeeElemento()
                            End Select
                        ' Only Element nodes are acted on; every other node type is passed over.
                        Case XmlNodeType.Attribute
                        Case XmlNodeType.CDATA
                        Case XmlNodeType.Comment
                        Case XmlNodeType.Document
                        Case XmlNodeType.DocumentFragment
                        Case XmlNodeType.DocumentType
                        Case XmlNodeType.EndElement
                        Case XmlNodeType.Entity
                        Case XmlNodeType.EntityReference
                        Case XmlNodeType.Notation
                        Case XmlNodeType.ProcessingInstruction
                        Case XmlNodeType.SignificantWhitespace
                        Case XmlNodeType.Text
                        Case XmlNodeType.Whitespace
                    End Select
                Loop
                reader.Close()
            End If
            End Using
        End If
    End Function
#End Region
#Region "Abonar"
    ''' <summary>
    ''' Sends the abonar command with the credentials and the request properties; True means a reply
    ''' arrived, and the reply's own codigo and texto are then in Codigo and Texto.
    ''' </summary>
    Public Function Abonar() As Boolean
        '
        'Adecuando cadena de comando.
        '
        IniciaCliente("abonar")
        ComunAbonarConfirmar()
        '
        ' Escribe los datos a la solicitud
        '
        Abonar = LeerRespuesta()
    End Function
#End Region
#Region "ConfirmaTransaccion"
    ''' <summary>
    ''' Same parameters as Abonar, sent to confirmaTransaccion; values set for an earlier call stay
    ''' in place, so unchanged ones are sent again.
    ''' </summary>
    Public Function ConfirmaTransaccion() As Boolean
        '
        'Adecuando cadena de comando.
        '
        IniciaCliente("confirmaTransaccion")
        ComunAbonarConfirmar()
        '
        'Enviando comando.
        '
        ConfirmaTransaccion = LeerRespuesta()
    End Function
#End Region
#Region "GestoPago"
    '----------------------------------------------------------
    'Inicio de propiedades al ambiente de las peticiones
    '----------------------------------------------------------
    Public WriteOnly Property Servidor() As String
        Set(ByVal value As String)
            ' Replaces the host in every URI built afterwards; it is inserted verbatim, so a port
            ' may be included.
            mvServidor = value
        End Set
    End Property
    Public WriteOnly Property CodigoDispositivo() As String
        Set(ByVal value As String)
            mvCodigoDispositivo = value
        End Set
    End Property
    Public WriteOnly Property Password() As String
        Set(ByVal value As String)
            mvPassword = value
        End Set
    End Property
    Public WriteOnly Property IdDistribuidor() As String
        Set(ByVal value As String)
            mvIdDistribuidor = value
        End Set
    End Property
    Public WriteOnly Property NumeroSerie() As String
        Set(ByVal value As String)
            mvNumeroSerie = value
        End Set
    End Property
    'Fin de propiedades al ambiente de las peticiones
    '----------------------------------------------------------
#End Region
#Region "getLogotipo"
    ''' <summary>
    ''' Fetches the image numbered inServicio from the "logos" or "references" folder and writes it
    ''' to stGuardarComo; the Boolean from LeerRespuesta comes back as Object, hence the CBool in
    ''' both callers. An error while saving reaches the caller.
    ''' </summary>
    Private Function GetDeLogos(ByVal inServicio As Short, ByVal blEsLogo As Boolean, ByVal stGuardarComo As String)
        IniciaCliente(IIf(blEsLogo, "logos", "references"), inServicio)
        GetDeLogos = LeerRespuesta(False)
        If CBool(GetDeLogos) Then
            mvLogo.Save(stGuardarComo)
        End If
    End Function
    Public Function GetLogotipo(ByVal inServicio As Short, ByVal stGuardarComo As String) As Boolean
        GetLogotipo = CBool(GetDeLogos(inServicio, True, stGuardarComo))
    End Function
    ''' <summary>
    ''' Same download, from the "references" folder.
    ''' </summary>
    Public Function GetLogoAyuda(ByVal inServicio As Short, ByVal stGuardarComo As String) As Boolean
        GetLogoAyuda = CBool(GetDeLogos(inServicio, False, stGuardarComo))
    End Function
#End Region
#Region "getListaProduto"
    ''' <summary>
    ''' Returns the product lines described at mvListaProds, or an empty string when the request
    ''' fails; an empty result can also mean the reply held no products, which Productos then shows
    ''' as 0.
    ''' </summary>
    Public Function GetListaProducto() As String
        '
        'Seteando petición
        '
        IniciaCliente("getListaProducto")
        ParametrosIniciales()
        '
        'Proceso de petición
        '
        If LeerRespuesta() Then
            GetListaProducto = mvListaProds
        Else
            GetListaProducto = Microsoft.VisualBasic.Space(0)
        End If
    End Function
#End Region
#Region "getSaldo"
    ''' <summary>
    ''' Returns the saldo element through Val, e.g. "1500.75" gives 1500.75; 0 when the request
    ''' fails, the element is missing or its text is not numeric.
    ''' </summary>
    Public Function GetSaldo() As Double
        '
        'Seteando petición
        '
        IniciaCliente("getSaldo")
        ParametrosIniciales()
        '
        'Proceso de petición
        '
        GetSaldo = 0
        If LeerRespuesta() Then
            GetSaldo = Val(mvSaldo)
        End If
    End Function
#End Region
#Region "identifyMe"
    Public Function IdentifyMe() As Boolean
        IniciaCliente("identifyMe")
        ParametrosIniciales()
        ' True only when the request succeeds and its response code is exactly "10".
        If Not LeerRespuesta() Then Return False
        Return mvCodigo = "10"
    End Function
#End Region
#Region "getUnreadMessages"
    ''' <summary>
    ''' True only reports that a reply arrived; its parsed elements, such as texto, are read through
    ''' the properties.
    ''' </summary>
    Public Function LeerMensajes() As Boolean
        IniciaCliente("getUnreadMessages")
        ParametrosIniciales()
        LeerMensajes = LeerRespuesta()
    End Function
#End Region
#Region "Respuesta de HTTP"
    ''' <summary>
    ''' The getter shows the last URI built, query and credentials included. The setter replaces it
    ''' wholesale and sends it at once as an XML request, discarding the result, so callers check
    ''' NumeroError afterwards.
    ''' </summary>
    Public Property CadenaDeComando As String
        Get
            Return prURI
        End Get
        Set(ByVal Value As String)
            prURI = Value
            LeerRespuesta()
        End Set
    End Property
    ''' <summary>
    ''' Raw codigo of the last XML reply; IdentifyMe treats "10" as success.
    ''' </summary>
    Public ReadOnly Property Codigo() As String
        Get
            Codigo = mvCodigo
        End Get
    End Property
    Public WriteOnly Property IdSucursal() As String
        Set(ByVal value As String)
            mvIdSucursal = value
        End Set
    End Property
    Public WriteOnly Property IdProducto() As String
        Set(ByVal value As String)
            mvIdProducto = value
        End Set
    End Property
    Public WriteOnly Property IdServicio() As String
        Set(ByVal value As String)
            mvIdServicio = value
        End Set
    End Property
    Public WriteOnly Property MontoPago() As String
        Set(ByVal value As String)
            mvMontoPago = value
        End Set
    End Property
    Public WriteOnly Property Referencia() As String
        Set(ByVal value As String)
            mvReferencia = value
        End Set
    End Property
    Public WriteOnly Property Telefono() As String
        Set(ByVal value As String)
            mvTelefono = value
        End Set
    End Property
    Public WriteOnly Property HoraLocal() As String
        Set(ByVal value As String)
            mvHoraLocal = value
        End Set
    End Property
    ''' <summary>
    ''' Full exception text, stack trace included, from the last failed GetResponse; empty after a
    ''' successful one.
    ''' </summary>
    Public ReadOnly Property TextoError() As String
        Get
            TextoError = mvTextoError
        End Get
    End Property
    Public ReadOnly Property NumeroError() As Short
        Get
            NumeroError = mvNumeroError
        End Get
    End Property
    Public ReadOnly Property ComisionCobrada() As String
        Get
            Return mvComisionCobrada
        End Get
    End Property
    Public ReadOnly Property MontoTotal() As String
        Get
            Return mvMontoTotal
        End Get
    End Property
    Public ReadOnly Property NombreComercio() As String
        Get
            Return mvNombreComercio
        End Get
    End Property
    Public ReadOnly Property Direccion() As String
        Get
            Return mvDireccion
        End Get
    End Property
    Public ReadOnly Property Valid() As String
        Get
            Return mvValid
        End Get
    End Property

    Public ReadOnly Property ListaProds() As String
        Get
            Return mvListaProds
        End Get
    End Property

    Public ReadOnly Property Texto()
        Get
            Return mvTexto
        End Get
    End Property
    Public ReadOnly Property Saldo() As String
        Get
            Return mvSaldo
        End Get
    End Property
    Public ReadOnly Property Saldo_F() As String
        Get
            Return mvSaldo_F
        End Get
    End Property
    Public ReadOnly Property NumAutorizacion() As String
        Get
            Return mvNumAutorizacion
        End Get
    End Property
    Public ReadOnly Property ID_TX() As String
        Get
            Return mvIdTx
        End Get
    End Property
    Public ReadOnly Property Fecha() As String
        Get
            Return mvFecha
        End Get
    End Property
    ''' <summary>
    ''' Exact body text of the last parsed reply, including elements the parser did not recognise.
    ''' </summary>
    Public ReadOnly Property XML() As String
        Get
            Return mvElXML
        End Get
    End Property
    Public ReadOnly Property Productos() As Short
        Get
            Productos = mvProductos
        End Get
    End Property
#End Region
End Class
