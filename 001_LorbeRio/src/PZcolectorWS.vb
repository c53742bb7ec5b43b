' Wraps a remote HTTP API for device activation, subscription expiry and syncing products,
' inventories and pickings. Most calls go through EjecutarWS, which joins mvURL, the endpoint name
' and a query string, POSTs it, and records the request, raw reply and any error message for the
' ElJSON, Solicitud and MensajeError properties. Readers parse the reply text by string
' replacement and splitting, not with a serializer, and return a Collection of string arrays.
' Product add/update/delete build a JSON array by concatenation, sent either in the query string
' or as multipart form fields through HttpClient. The scratch fields are shared by all methods, so
' concurrent calls on one instance overwrite each other's working text.
Option Explicit On
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization
Imports System.Xml.Serialization
Imports System.Net.Http
Imports System.Threading.Tasks

Public Class PZcolectorWS

    ''' <summary>
    ''' Working copy of the current reply; every reader reassigns it step by step, and EjecutarWS
    ''' clears it first.
    ''' </summary>
    Private prRetorno As String
    Private Cadena As String
    ''' <summary>
    ''' Each parser assigns a new Collection here before filling it, so a Collection returned
    ''' earlier is not altered by later calls.
    ''' </summary>
    Private clnRetorno As Collection = New Collection
    ''' <summary>
    ''' Late-bound scratch values: Arreg holds the split records, z the fields of one record, and x
    ''' the typed record those fields are copied into.
    ''' </summary>
    Private Arreg, x, z As Object

    ''' <summary>
    ''' Base address; EjecutarWS and the async senders append "/" plus the endpoint name, and the
    ''' URL property replaces it for later calls.
    ''' </summary>
    Private mvURL As String = "https://servicio.example/api" 'cerrada
    ''' <summary>
    ''' mvError, mvJSON and mvSolicitud describe only the most recent EjecutarWS call, because it
    ''' resets all three before sending.
    ''' </summary>
    Private mvError As String
    Private mvJSON As String
    Private mvSolicitud As String

    ''' <summary>
    ''' Each clnProds item is a string whose fields are separated by ChrW(160): 0 identificador, 1
    ''' nombre, 2 clave, 3 costo, 4 alternate keys, and 5 the server id in update mode only. Add
    ''' mode omits "id". For fields "A1", "Casco", "K1", "650", "" it emits
    ''' {"identificador":"A1","nombre":"Casco","clave":"K1","costo":650}. Values are inserted
    ''' verbatim, so costo must already be numeric text.
    ''' </summary>
    Private Function AgregarActualizarProductos(IdDispositivo As String, clnProds As Object, blAgregar As Boolean) As String
        Dim Pos As Long
        Dim numProd As String, NombreProd As String, IdCveProd As String, IdClvAlt As String
        Dim CadenaJSON As String,
            Arreglo As String()
        Dim ElCosto As String, ClvProd As String
        'ejemplo : /api/sincronizar_productos?dispositivo=crazy-bike-31947&productos=[
        '{"identificador":"769","nombre":"Casco para moto","clave":"COM-XL","claves_alternas":"AERO","costo":650},
        '{"id":80329,"identificador":"779","nombre":"Protecciones de codos","clave":"DYM-01","claves_alternas":"CPE","costo":255}]
        IniciaCadenosa(CadenaJSON)
        With clnProds
            For Pos = 1 To .Count
                ' An item with too few fields throws IndexOutOfRangeException at Arreglo(4), or at
                ' Arreglo(5) in update mode.
                Arreglo = Split(clnProds(Pos), ChrW(160))
                numProd = Arreglo(0)
                NombreProd = Arreglo(1)
                ClvProd = Arreglo(2)
                ElCosto = Arreglo(3)
                If blAgregar Then
                    IdClvAlt = Arreglo(4)
                    CadenaJSON = CadenaJSON & "{""identificador"":""" & numProd & """,""nombre"":""" & NombreProd & """,""clave"":""" & ClvProd & ""","
                    ' VB compares a String to Nothing as to "", so an empty alternate key leaves
                    ' the "claves_alternas" member out entirely.
                    If IdClvAlt <> Nothing Then CadenaJSON = CadenaJSON & """claves_alternas"":""" & IdClvAlt & ""","
                    CadenaJSON = CadenaJSON & """costo"":" & ElCosto & "}"
                Else
                    IdCveProd = Arreglo(5)
                    IdClvAlt = Arreglo(4)
                    CadenaJSON = CadenaJSON & "{""id"":" & IdCveProd & ",""identificador"":""" & numProd & """,""nombre"":""" & NombreProd & """,""clave"":""" & ClvProd & ""","
                    If IdClvAlt <> Nothing Then CadenaJSON = CadenaJSON & """claves_alternas"":""" & IdClvAlt & ""","
                    CadenaJSON = CadenaJSON & """costo"":" & ElCosto & "}"
                End If
                ' The comma goes only between objects, so no trailing comma; an empty collection
                ' produces "productos=[]".
                If Pos < .Count Then CadenaJSON = CadenaJSON & ","
            Next
        End With
        AgregarActualizarProductos = FinalizaCadenosa(IdDispositivo, CadenaJSON)
    End Function

    ''' <summary>
    ''' Body variants carry no "productos=" prefix because the form part name supplies it; they pair
    ''' with the async senders.
    ''' </summary>
    Private Sub FinalizaCadenosaBody(ByRef Cadenosa As String)
        Cadenosa &= "]"
    End Sub
    Private Sub IniciaCadenosaBody(ByRef Cadenosa As String)
        Cadenosa = "["
    End Sub

    ''' <summary>
    ''' Shared parser for inventories, pickings and queue-busting replies, which nest line items in
    ''' a "conceptos" array inside each document. It removes documents with empty conceptos, cuts
    ''' the text down to the line items, strips known keys, and returns one six-element string array
    ''' per line.
    ''' </summary>
    Private Function DesmenuzarComoInvs(IdDispositivo As String, API As String) As Collection
        prRetorno = EjecutarWS(API, "?dispositivo=" & IdDispositivo)
        ' Drops each document whose conceptos list is empty, together with the comma that follows
        ' it.
        prRetorno = Replace(prRetorno, """conceptos"":[]},", "")
        prRetorno = Replace(prRetorno, "]}", "")
        Dim Pos As Integer
        ' vbTextCompare makes the search case-insensitive; 12 is the length of conceptos":[ so Mid
        ' starts just past the bracket.
        Pos = InStr(prRetorno, "conceptos"":[", vbTextCompare)
        If Pos > 0 Then
            prRetorno = Mid(prRetorno, Pos + 12)
            Dim sID1 As String
            'así podrían haber conceptos vacíos
            Do
                ' Each pass finds the next "fecha" key, backs up to the {"id": that opens its
                ' object, and removes from there through the next conceptos":[ marker. The loop
                ' ends only when no "fecha" remains.
                Pos = InStr(prRetorno, """fecha""")
                If Pos = 0 Then Exit Do
                Pos = InStrRev(prRetorno, "{""id"":", Pos, vbTextCompare)
                ' Pos - 1 keeps Left from including the opening brace itself.
                Pos -= 1
                Dim PosFinal As Integer
                ' When no later conceptos":[ exists, InStr returns 0 and PosFinal becomes 12, so
                ' Mid resumes at character 12.
                PosFinal = InStr(prRetorno, "conceptos"":[") + 12
                sID1 = prRetorno
                sID1 = Left(prRetorno, Pos)
                prRetorno = sID1 & Mid(prRetorno, PosFinal)
            Loop

            ' Splicing can leave adjacent or trailing commas; these two steps tidy them before
            ' splitting.
            prRetorno = Replace(prRetorno, ",,", ",")
            If Right(prRetorno, 1) = "," Then prRetorno = Left(prRetorno, prRetorno.Length - 1)
            prRetorno = Replace(prRetorno, """id"":", "")
            prRetorno = Replace(prRetorno, """clave"":", "")
            prRetorno = Replace(prRetorno, """identificador"":", "")
            prRetorno = Replace(prRetorno, """nombre"":", "")
            prRetorno = Replace(prRetorno, """costo"":", "")
            prRetorno = Replace(prRetorno, """cantidad"":", "")
            ' Records are split on "},", then their braces and quotes are stripped, leaving bare
            ' comma-separated values.
            Arreg = Split(prRetorno, "},")
            clnRetorno = New Collection
            For Each Cadena In Arreg
                prRetorno = Replace(Cadena, "{", "")
                prRetorno = Replace(prRetorno, "}", "")
                prRetorno = Replace(prRetorno, """", "")
                'Aquí se pone el tipo de dato a leer según el servicio
                x = New TipoInventario
                z = Split(prRetorno, ",")
                ' Exit For ends the whole loop, so the first record without exactly six values
                ' also drops every record after it. A comma inside a name shifts the count.
                If UBound(z) <> 5 Then Exit For
                x.id = z(0)
                x.Identificador = z(1)
                x.Clave = z(2)
                x.Nombre = z(3)
                x.Costo = z(4)
                x.Cantidad = z(5)
                ' The Collection receives the raw field array z, indexed 0 to 5 in the order
                ' listed above.
                clnRetorno.Add(z)
            Next
        End If
        DesmenuzarComoInvs = clnRetorno
    End Function

    ''' <summary>
    ''' Sends the full URL, query included, as a POST whose body is that same URL text in the system
    ''' default encoding. The reply is decoded with the same encoding and passed through
    ''' DesUTF8cizar before being stored and returned.
    ''' </summary>
    Private Function EjecutarWS(Funcion As String, Optional Parametros As String = Nothing) As String
        Dim wc As New WebClient
        Dim response As String
        Dim URL As String
        URL = mvURL & "/" & Funcion & Parametros
        ' Clearing these first makes the properties describe only this request, even when it
        ' fails.
        prRetorno = Nothing
        mvSolicitud = URL
        mvJSON = Nothing
        mvError = Nothing
        Try
            Dim byteArray1() As Byte
            byteArray1 = System.Text.Encoding.Default.GetBytes(URL)
            Dim responseArray As Byte() = wc.UploadData(URL, "POST", byteArray1)
            response = System.Text.Encoding.Default.GetString(responseArray)
        Catch ex As Exception
            mvError = ex.Message
            response = Nothing
        End Try
        Call DesUTF8cizar(response)
        mvJSON = response
        EjecutarWS = response
    End Function

    ''' <summary>
    ''' Closes the array, sends it as the productos query parameter next to dispositivo, then resets
    ''' the caller's ByRef variable to "productos=[". The same variable is therefore ready for
    ''' another batch.
    ''' </summary>
    Private Function FinalizaCadenosa(IdDispositivo As String, ByRef Cadenosa As String) As String
        Cadenosa = Cadenosa & "]"
        FinalizaCadenosa = EjecutarWS("sincronizar_productos", "?dispositivo=" + IdDispositivo & "&" & Cadenosa)
        Call IniciaCadenosa(Cadenosa)
    End Function

    Private Sub IniciaCadenosa(ByRef Cadenosa As String)
        Cadenosa = "productos=["
    End Sub

    ''' <summary>
    ''' Set only by EjecutarWS; the HttpClient senders leave it, and Solicitud, unchanged.
    ''' </summary>
    Public ReadOnly Property ElJSON() As String
        Get
            ElJSON = mvJSON
        End Get
    End Property

    Public ReadOnly Property MensajeError() As String
        Get
            MensajeError = mvError
        End Get
    End Property

    Public ReadOnly Property Solicitud() As String
        Get
            Solicitud = mvSolicitud
        End Get
    End Property

    Public Property URL() As String
        Get
            URL = mvURL
        End Get
        Set(ByVal value As String)
            mvURL = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning SecurityProtocol replaces the process-wide setting with TLS 1.2 alone, affecting
    ''' every connection in the process. A failure is only shown in a message box, and construction
    ''' continues.
    ''' </summary>
    Public Sub New()
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Catch ex As Exception
            MsgBox("Error creando protocolo TLS 1.2" & vbCrLf & ex.Message, vbCritical, "Alerta")
        End Try
    End Sub

    ''' <summary>
    ''' Blocks on the async sender in update mode, so each item needs six fields. The result is
    ''' either the reply text or the error message, and MensajeError is non-empty only in the second
    ''' case. A malformed item throws before the Try, so .Result raises an AggregateException.
    ''' </summary>
    Public Function ActualizarProductos(IdDispositivo As String, clnProds As Object) As String
        Dim mens As String
        mens = AgregarActualizarProductosBodyAsync(IdDispositivo, clnProds, False).Result
        ActualizarProductos = mens
    End Function

    ''' <summary>
    ''' Matches the lowercased reply against two known messages: success gives 0, already active
    ''' gives 1. Anything else gives 2, including a failed request whose reply is Nothing, since
    ''' InStr then finds nothing.
    ''' </summary>
    Public Function ActivarDispositivo(IdDispositivo As String) As Byte
        'ejemplo http://localhost:84/api/activar_dispositivo?dispositivo=crazy-bike-31947
        prRetorno = EjecutarWS("activar_dispositivo", "?dispositivo=" + IdDispositivo)
        prRetorno = LCase(prRetorno)
        Dim Pos As Integer
        'Retorna 0 si fue éxito, 1 si ya se encontraba activo, otro dato si no es posible
        Pos = InStr(prRetorno, "dispositivo activado correctamente".ToLower)
        If Pos > 0 Then
            ActivarDispositivo = 0
        Else
            Pos = InStr(prRetorno, "el dispositivo ya se encontraba activado".ToLower)
            If Pos > 0 Then
                ActivarDispositivo = 1
            Else
                ActivarDispositivo = 2
            End If
        End If

    End Function

    ''' <summary>
    ''' Add mode: items need at least five fields, and no server id is sent.
    ''' </summary>
    Public Function AgregarProductos(IdDispositivo As String, clnProds As Object) As String
        Dim mens As String
        mens = AgregarActualizarProductosBodyAsync(IdDispositivo, clnProds, True).Result
        AgregarProductos = mens
    End Function

    ''' <summary>
    ''' Field order in these nested types matches the split order each parser uses. Assigning a
    ''' split value to an Integer or Double field converts it, so non-numeric text there throws
    ''' InvalidCastException.
    ''' </summary>
    Private Class TipoDispositivos
        Public Id As Integer
        Public Dispositivo As String
        Public Nombre_Usuario As String
        Public Telefono As String
        Public Correo As String
    End Class
    Private Class TipoInventario
        Public Id As Integer
        Public Identificador As String
        Public Clave As String
        Public Nombre As String
        Public Costo As Double
        Public Cantidad As Double
    End Class

    Private Class TipoVencimientos
        Public Id As Integer
        Public Dispositivo As String
        Public Suscrito As String
        Public Vencimiento As String
        Public Estatus As String
        Public Nombre_Usuario As String
        Public Telefono As String
        Public Correo As String
    End Class

    Private Class TipoProductos
        Public Id As Integer
        Public Identificador As String
        Public Clave As String
        Public Nombre As String
        Public Costo As Double
    End Class

    ''' <summary>
    ''' Field 0 goes unquoted into "id", so it must be numeric text; field 1 goes quoted into
    ''' "identificador". Every object carries "eliminar":true, and the array is sent in the query
    ''' string through FinalizaCadenosa.
    ''' </summary>
    Public Function BorrarProductos(IdDispositivo As String, clnProds As Object) As String
        'ejemplo : /api/sincronizar_productos?dispositivo=crazy-bike-31947&productos=[
        '{"identificador":"769","eliminar":true},
        '{"id":80769,"identificador":"769","eliminar":true}]
        Dim Pos As Integer
        Dim numProd As String, IdProd As String
        Dim Eliminar As String = "true"
        Dim CadenaJSON As String,
            Arreglo As String()
        IniciaCadenosa(CadenaJSON)
        With clnProds
            For Pos = 1 To .Count
                Arreglo = Split(clnProds(Pos), ChrW(160))
                numProd = Arreglo(0)
                IdProd = Arreglo(1)
                CadenaJSON = CadenaJSON & "{""id"":" & numProd & ",""identificador"":""" & IdProd & """,""eliminar"":" & Eliminar & "}"
                If Pos < .Count Then CadenaJSON = CadenaJSON & ","
            Next
        End With
        Dim mens As String
        mens = FinalizaCadenosa(IdDispositivo, CadenaJSON)
        BorrarProductos = mens
    End Function

    ''' <summary>
    ''' Same matching as ActivarDispositivo against the deactivation messages, but the Byte 0, 1 or
    ''' 2 is returned as its String form.
    ''' </summary>
    Public Function DesactivarDispositivo(IdDispositivo As String) As String
        'ejemplo http://localhost:84/api/desactivar_dispositivo?dispositivo=crazy-bike-31947
        prRetorno = EjecutarWS("desactivar_dispositivo", "?dispositivo=" + IdDispositivo)
        prRetorno = LCase(prRetorno)
        Dim Pos As Integer, Retorno As Byte
        'Retorna 0 si fue éxito, 1 si ya se encontraba inactivo, otro dato si no es posible
        Pos = InStr(prRetorno, "dispositivo desactivado correctamente".ToLower)
        If Pos > 0 Then
            Retorno = 0
        Else
            Pos = InStr(prRetorno, "el dispositivo ya se encontraba desactivado".ToLower)
            If Pos > 0 Then
                Retorno = 1
            Else
                Retorno = 2
            End If
        End If
        DesactivarDispositivo = Retorno
    End Function

    ''' <summary>
    ''' Strips the ["dispositivos",[ wrapper and the key names, then splits per device into five
    ''' fields: id, dispositivo, nombre_usuario, telefono, correo. Unlike ObtenerProductos, blank
    ''' pieces are not skipped. A record with fewer than five values throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Function ObtenerDispositivos() As Collection
        'ejemplo : http://localhost:84/api/obtener_dispositivos
        prRetorno = EjecutarWS("obtener_dispositivos")
        prRetorno = Replace(prRetorno, "[""dispositivos"",[", "")
        prRetorno = Replace(prRetorno, "]]", "")
        prRetorno = Replace(prRetorno, """id"":", "")
        prRetorno = Replace(prRetorno, """dispositivo"":", "")
        prRetorno = Replace(prRetorno, """nombre_usuario"":", "")
        prRetorno = Replace(prRetorno, """telefono"":", "")
        prRetorno = Replace(prRetorno, """correo"":", "")
        Arreg = Split(prRetorno, "},")
        clnRetorno = New Collection
        For Each Cadena In Arreg
            prRetorno = Replace(Cadena, "{", "")
            prRetorno = Replace(prRetorno, "}", "")
            prRetorno = Replace(prRetorno, """", "")
            x = New TipoDispositivos
            z = Split(prRetorno, ",")
            x.Id = z(0)
            x.Dispositivo = z(1)
            x.Nombre_Usuario = z(2)
            x.Telefono = z(3)
            x.Correo = z(4)
            clnRetorno.Add(z)
        Next
        ObtenerDispositivos = clnRetorno
    End Function

    ''' <summary>
    ''' Fetches only; the reply is then read from ElJSON and any failure from MensajeError. The two
    ''' methods that follow work the same way.
    ''' </summary>
    Public Sub JSONdeInventarios(IdDispositivo As String)
        '""dispositivo.conceptos[{"id":2385,"fecha":"2020-10-30 08:52:25","identificador":"SI -000032","descripcion":"","tipo_inventario_fisico":3,"estatus_inventario":4,"conceptos":[{"id":952918,"fecha":"2020-10-30 08:52:25","identificador":"SI -000032","descripcion":"","costo":210,"cantidad":10,"producto":{"id":69659,"identificador":"CPE-OF-09","nombre":"Patines en linea recreativos Tishard talla 28 al 31 GlobalSK8 con freno automático Home Office","clave":"CPE-OF-09","claves_alternas":"CPE"}}]}]}"""
        EjecutarWS("obtener_inventarios", "?dispositivo=" + IdDispositivo)
    End Sub

    Public Sub JSONdePickings(IdDispositivo As String)
        '/api/obtener_pickings{"dispositivos.conceptos[{"id":17,"dispositivo":"87387","cliente":"","fecha":"2020-08-20 15:50:58","identificador":"picking-00000003","tipo_pick":"Pick & Pack","tipo_inventario":"Físico","estatus":30,"conceptos":[{"id":962186,"fecha":"2020-08-20 15:50:58","identificador":"picking-00000003","costo":0.0000,"cantidad":0.0000,"producto":{"id":17569,"identificador":"BIC-08","nombre":"Bicis infantiles Montana Rin 12' G'FAN NEGRO/VERDE/ROJO /ARO ALUMIN","clave":"BIC-08","claves_alternas":"RNUM"}}]}]}"""
        EjecutarWS("obtener_pickings", "?dispositivo=" + IdDispositivo)
    End Sub

    Public Sub JSONdeRompeFilas(IdDispositivo As String)
        EjecutarWS("obtener_rompefilas", "?dispositivo=" + IdDispositivo)
    End Sub
    ''' <summary>
    ''' ObtenerInventarios, ObtenerPickings and ObtenerRompeFilas differ only in the endpoint handed
    ''' to DesmenuzarComoInvs, so all three replies must share its nested shape.
    ''' </summary>
    Public Function ObtenerInventarios(IdDispositivo As String) As Collection
        Return DesmenuzarComoInvs(IdDispositivo, "obtener_inventarios")
    End Function

    Public Function ObtenerPickings(IdDispositivo As String) As Collection
        Return DesmenuzarComoInvs(IdDispositivo, "obtener_pickings")
    End Function
    ''' <summary>
    ''' Returns five-field arrays in the order id, identificador, clave, nombre, costo. Pieces that
    ''' are blank after trimming are skipped, so an empty product list yields an empty Collection.
    ''' </summary>
    Public Function ObtenerProductos(IdDispositivo As String) As Collection
        'ejemplo : http://localhost:84/api/obtener_productos?dispositivo=crazy-bike-31947
        prRetorno = EjecutarWS("obtener_productos", "?dispositivo=" + IdDispositivo)
        prRetorno = Replace(prRetorno, "{""productos"":[", "")
        prRetorno = Replace(prRetorno, "]}", "")
        prRetorno = Replace(prRetorno, """id"":", "")
        prRetorno = Replace(prRetorno, """identificador"":", "")
        prRetorno = Replace(prRetorno, """clave"":", "")
        prRetorno = Replace(prRetorno, """nombre"":", "")
        prRetorno = Replace(prRetorno, """costo"":", "")
        clnRetorno = New Collection
        Arreg = Split(prRetorno, "},")
        For Each Cadena In Arreg
            prRetorno = Replace(Cadena, "{", "")
            prRetorno = Replace(prRetorno, "}", "")
            prRetorno = Replace(prRetorno, """", "")
            If Trim(prRetorno) <> Nothing Then
                x = New TipoProductos
                z = Split(prRetorno, ",")
                x.Id = z(0)
                x.Identificador = z(1)
                x.Clave = z(2)
                x.Nombre = z(3)
                x.Costo = z(4)
                clnRetorno.Add(z)
            End If
        Next
        ObtenerProductos = clnRetorno
    End Function

    Public Function ObtenerRompeFilas(IdDispositivo As String) As Collection
        Return DesmenuzarComoInvs(IdDispositivo, "obtener_rompefilas")
    End Function

    ''' <summary>
    ''' Each subscription becomes an eight-field array in the order given in the comment above.
    ''' Values containing commas shift the later fields, and a record with fewer than eight values
    ''' throws.
    ''' </summary>
    Public Function ObtenerVencimientos() As Collection
        'ejemplo : http://localhost:84/api/obtener_suscripciones
        '"id","dispositivo","suscrito","vencimiento","estatus","nombre_usuario","telefono","correo"
        prRetorno = EjecutarWS("obtener_suscripciones")
        prRetorno = Replace(prRetorno, "[""dispositivos"",[", "")
        prRetorno = Replace(prRetorno, "]]", "")
        prRetorno = Replace(prRetorno, """id"":", "")
        prRetorno = Replace(prRetorno, """dispositivo"":", "")
        prRetorno = Replace(prRetorno, """suscrito"":", "")
        prRetorno = Replace(prRetorno, """vencimiento"":", "")
        prRetorno = Replace(prRetorno, """estatus"":", "")
        prRetorno = Replace(prRetorno, """nombre_usuario"":", "")
        prRetorno = Replace(prRetorno, """telefono"":", "")
        prRetorno = Replace(prRetorno, """correo"":", "")
        Arreg = Split(prRetorno, "},")
        clnRetorno = New Collection
        For Each Cadena In Arreg
            prRetorno = Replace(Cadena, "{", "")
            prRetorno = Replace(prRetorno, "}", "")
            prRetorno = Replace(prRetorno, """", "")
            'Aquí se pone el tipo de dato a leer según el servicio
            x = New TipoVencimientos
            z = Split(prRetorno, ",")
            x.Id = z(0)
            x.Dispositivo = z(1)
            x.Suscrito = z(2)
            x.Vencimiento = z(3)
            x.Estatus = z(4)
            x.Nombre_Usuario = z(5)
            x.Telefono = z(6)
            x.Correo = z(7)
            clnRetorno.Add(z)
        Next
        ObtenerVencimientos = clnRetorno
    End Function

    ''' <summary>
    ''' Vencimiento is appended to the query as given, and the lowercased raw reply is returned
    ''' without interpretation.
    ''' </summary>
    Public Function VencimientoDispositivo(IdDispositivo As String, Vencimiento As String) As String
        'ejemplo : http://localhost:48/api/vencimiento_dispositivo?dispositivo=autolavado-dorado-06587&vencimiento=2023-05-26
        prRetorno = EjecutarWS("vencimiento_dispositivo", "?dispositivo=" + IdDispositivo & "&vencimiento=" & Vencimiento)
        prRetorno = LCase(prRetorno)
        VencimientoDispositivo = prRetorno
    End Function

    ''' <summary>
    ''' Same record layout as AgregarActualizarProductos, but posts a multipart form to
    ''' sincronizar_productos with the parts "dispositivo" and "productos" (the JSON array). A new
    ''' HttpClient is created per call. Only mvError is updated, and it is reset at the start.
    ''' </summary>
    Private Async Function AgregarActualizarProductosBodyAsync(IdDispositivo As String, clnProds As Object, blAgregar As Boolean) As Task(Of String)
        Dim Pos As Long
        Dim numProd As String, NombreProd As String, IdCveProd As String, IdClvAlt As String
        Dim Arreglo As String()
        Dim ElCosto As String, ClvProd As String
        Dim Retorno As String
        Dim wc As New HttpClient
        Dim request As New HttpRequestMessage(HttpMethod.Post, mvURL & "/" & "sincronizar_productos")
        Dim multiContent As New MultipartFormDataContent
        Dim body As String = Nothing
        IniciaCadenosaBody(body)
        mvError = Nothing
        multiContent.Add(New StringContent(IdDispositivo), "dispositivo")
        With clnProds
            For Pos = 1 To .Count
                Arreglo = Split(clnProds(Pos), ChrW(160))
                numProd = Arreglo(0)
                NombreProd = Arreglo(1)
                ClvProd = Arreglo(2)
                ElCosto = Arreglo(3)
                If blAgregar Then
                    IdClvAlt = Arreglo(4)
                    body = body & "{""identificador"":""" & numProd & """,""nombre"":""" & NombreProd & """,""clave"":""" & ClvProd & ""","
                    If IdClvAlt <> Nothing Then body = body & """claves_alternas"":""" & IdClvAlt & ""","
                    body = body & """costo"":" & ElCosto & "}"
                Else
                    IdCveProd = Arreglo(5)
                    IdClvAlt = Arreglo(4)
                    body = body & "{""id"":" & IdCveProd & ",""identificador"":""" & numProd & """,""nombre"":""" & NombreProd & """,""clave"":""" & ClvProd & ""","
                    If IdClvAlt <> Nothing Then body = body & """claves_alternas"":""" & IdClvAlt & ""","
                    body = body & """costo"":" & ElCosto & "}"
                End If
                If Pos < .Count Then body = body & ","
            Next
        End With
        ' Errors from sending, or a non-success status raised by EnsureSuccessStatusCode, become
        ' the return value. Callers must check MensajeError rather than the text alone.
        Try
            FinalizaCadenosaBody(body)
            multiContent.Add(New StringContent(body), "productos")
            request.Content = multiContent
            Dim response As HttpResponseMessage = Await wc.SendAsync(request)
            response.EnsureSuccessStatusCode()
            Retorno = Await response.Content.ReadAsStringAsync()
        Catch ex As Exception
            mvError = ex.Message
            Retorno = mvError
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Multipart counterpart of BorrarProductos with the same field rules; the caller awaits it
    ''' directly instead of blocking on .Result. Failures return the error message and set
    ''' MensajeError, as in the add/update sender.
    ''' </summary>
    Public Async Function BorrarProductosBodyAsync(IdDispositivo As String, clnProds As Object) As Task(Of String)
        Dim Pos As Integer
        Dim numProd As String, IdProd As String
        Dim Eliminar As String = "true"
        Dim Retorno As String = Nothing
        Dim Arreglo As String()
        Dim wc As New HttpClient
        Dim request As New HttpRequestMessage(HttpMethod.Post, mvURL & "/" & "sincronizar_productos")
        Dim multiContent As New MultipartFormDataContent
        Dim body As String = Nothing
        IniciaCadenosaBody(body)
        mvError = Nothing
        multiContent.Add(New StringContent(IdDispositivo), "dispositivo")
        With clnProds
            For Pos = 1 To .Count
                Arreglo = Split(clnProds(Pos), ChrW(160))
                numProd = Arreglo(0)
                IdProd = Arreglo(1)
                body = body & "{""id"":" & numProd & ",""identificador"":""" & IdProd & """,""eliminar"":" & Eliminar & "}"
                If Pos < .Count Then body = body & ","
            Next
        End With
        Try
            FinalizaCadenosaBody(body)
            multiContent.Add(New StringContent(body), "productos")
            request.Content = multiContent
            Dim response As HttpResponseMessage = Await wc.SendAsync(request)
            response.EnsureSuccessStatusCode()
            Retorno = Await response.Content.ReadAsStringAsync()
        Catch ex As Exception
            mvError = ex.Message
            Retorno = mvError
        End Try
        Return Retorno
    End Function

End Class
