' Wraps a web service proxy for card, patient, bonus and sales-folio operations. Each method calls
' one remote operation and copies the reply's error flag and message into the shared HuboError and
' MensajeError state. Set URL first so the proxy reaches the intended endpoint. Call Login next,
' because the session token it stores is the first argument of most later calls. A local INI file
' named by ArchivoAuxiliar carries data between calls: GetBonusProductList writes the bonus lines,
' and CreaVentaFolioReceta reads them into the sale and then replaces the file with the articles
' still pending. GetPromocionesEspeciales overwrites that same file with promotion data.
Imports LorbeRio.wsMiveVio

Public Class MiveVio
    ''' <summary>
    ''' One proxy is shared by every method. Its Url changes only through the URL property, so set
    ''' that before any call that must reach a chosen endpoint.
    ''' </summary>
    Private objCS As New WSJaldeRel
    ''' <summary>
    ''' Error state is overwritten by each service method. Read it right after the call of interest,
    ''' because the next call replaces it.
    ''' </summary>
    Private mvHuboError As Boolean
    Private mvActivada As Boolean
    ''' <summary>
    ''' Set only by CreaVentaFolioReceta, from the sale reply.
    ''' </summary>
    Private mvPuntosGenerados As Long
    Private mvURL As String = Nothing
    Private mvInvoke As String
    Private mvResponse As String
    ''' <summary>
    ''' Session token returned by Login and passed as the first argument to most service calls.
    ''' Logout does not clear it.
    ''' </summary>
    Private mvSesion As String
    Private mvMensajeError As String
    ''' <summary>
    ''' Path of the INI file shared by GetBonusProductList, CreaVentaFolioReceta and
    ''' GetPromocionesEspeciales. It starts as Nothing, so assign it through ArchivoAuxiliar before
    ''' those calls.
    ''' </summary>
    Private mvArchivoAuxiliar As String = Nothing
    ''' <summary>
    ''' Order number from the last CreaVentaFolioReceta reply.
    ''' </summary>
    Private mvPedido As String
    Private mvFechaVigencia As String
    Private mvClienteNombre As String
    Private mvClienteApellidoPaterno As String
    Private mvClienteApellidoMaterno As String
    ''' <summary>
    ''' Filled by GetBonusProduct from the first and second elements of its reply.
    ''' </summary>
    Private mvProd1 As ResponseBonus
    Private mvProd2 As ResponseBonus

    Public WriteOnly Property ArchivoAuxiliar() As String
        Set(ByVal value As String)
            mvArchivoAuxiliar = value
        End Set
    End Property

    Public ReadOnly Property FechaVigencia() As String
        Get
            FechaVigencia = mvFechaVigencia
        End Get
    End Property

    Public ReadOnly Property ClienteNombre() As String
        Get
            ClienteNombre = mvClienteNombre
        End Get
    End Property

    Public ReadOnly Property ClienteApellidoMaterno() As String
        Get
            ClienteApellidoMaterno = mvClienteApellidoMaterno
        End Get
    End Property

    Public ReadOnly Property ClienteApellidoPaterno() As String
        Get
            ClienteApellidoPaterno = mvClienteApellidoPaterno
        End Get
    End Property

    Public ReadOnly Property HuboError() As Boolean
        Get
            HuboError = mvHuboError
        End Get
    End Property

    Public ReadOnly Property MensajeError() As String
        Get
            MensajeError = mvMensajeError
        End Get
    End Property

    Public ReadOnly Property Pedido() As String
        Get
            Pedido = mvPedido
        End Get
    End Property

    Public ReadOnly Property Producto1() As ResponseBonus
        Get
            Producto1 = mvProd1
        End Get
    End Property

    Public ReadOnly Property Producto2() As ResponseBonus
        Get
            Producto2 = mvProd2
        End Get
    End Property

    Public ReadOnly Property PuntosGenerados() As Long
        Get
            PuntosGenerados = mvPuntosGenerados
        End Get
    End Property

    Public ReadOnly Property Sesion() As String
        Get
            Sesion = mvSesion
        End Get
    End Property

    Public WriteOnly Property URL() As String
        Set(ByVal value As String)
            mvURL = value
            'Establece la URL del Web Service
            objCS.Url = mvURL
        End Set
    End Property

    Public Function ActivateCardUser( _
    ByVal Usuario As String, _
    ByVal NoTarjeta As String, _
    ByVal Nombre As String, _
    ByVal ApellidoPaterno As String, _
    ByVal ApellidoMaterno As String, _
    ByVal Telefono As String, _
    ByVal Email As String, _
    ByVal Sexo As String, _
    ByVal FechaNacimiento As String, _
    ByVal CP As String) As Boolean

        Dim Res As ResponseActivateCard

        ' CDate converts the birth date text using the current culture. Text it cannot read raises
        ' an exception before the service is called, and nothing here catches it.
        Res = objCS.ActivateCardUser(mvSesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, CDate(FechaNacimiento), CP)
        'Guarda en las variables públicas de la clase el resultado
        mvHuboError = Res.HuboError
        mvMensajeError = Res.MensajeError

        ' Returns only the Activada flag. Read HuboError and MensajeError to tell a refusal apart
        ' from a failed call.
        ActivateCardUser = Res.Activada
    End Function

    Public Function CancelaVentaFolio( _
    ByVal Tarjeta As String, _
    ByVal Ticket As String, _
    ByVal Autorizacion As String, _
    ByVal Usuario As String) As String

        Dim Req As New CancelaPedido
        Dim Res As ResponseCancela
        Dim Resultado As String = Nothing

        'Establece los parámetros en el objeto request
        Req.NoTarjeta = Tarjeta
        ' The authorization number is what the service receives as the order number to cancel.
        Req.NoPedido = Autorizacion
        Req.Usuario = Usuario
        Req.NoTicket = Ticket
        Res = objCS.Cancel_Sales_Folio(mvSesion, Req)

        'Guarda en las variables públicas de la clase el resultado
        mvHuboError = Res.HuboError
        mvMensajeError = Res.MensajeError

        'Si el resultado no fue un error, devuelve el número del pedido en la variable de resultado 
        If Not Res.HuboError Then Resultado = Res.Pedido

        ' Nothing when the service reports an error; otherwise the order number it returned.
        CancelaVentaFolio = Resultado
    End Function

    Public Function CreaVentaFolioReceta( _
    ByVal Tarjeta As String, _
    ByVal CedulaProfesional As String, _
    ByVal Usuario As String, _
    ByVal Total As Double, _
    ByVal Ticket As String, _
    ByVal FolioReceta As String) As Boolean

        Dim Req As New Pedido
        Dim ListaProductos() As PedidoArticulos
        Dim I, NoProductos As Short
        Dim sI As String
        Dim oINIs As DeINIs
        Dim Res As ResponseSales

        Req.CedulaProfesionalMedico = CedulaProfesional
        Req.NoTarjeta = Tarjeta
        Req.NoTicket = Ticket
        Req.Total = Total
        Req.Usuario = Usuario

        oINIs = New DeINIs
        'Lee los productos previamente guardados con la opción de GetBonusProductList
        If System.IO.File.Exists(mvArchivoAuxiliar) Then
            'Lee el número de productos con la lista configurada
            NoProductos = Val(oINIs.LeeIni("Generales", "Productos", mvArchivoAuxiliar))
            ' A stored count of 0 gives ReDim(-1), which is an empty array, so the loop below does
            ' not run.
            ReDim ListaProductos(NoProductos - 1)

            For I = 1 To NoProductos
                ' Str puts a leading space before positive numbers, so item 1 reads keys like
                ' "Precio 1". The writers in this class build keys the same way, which keeps them
                ' matching.
                sI = Str(I)

                ListaProductos(I - 1) = New PedidoArticulos
                ' IVA and PorcentajeIVA are always sent as zero. The other fields of each article
                ' come from the file.
                ListaProductos(I - 1).IVA = 0

                ' Val reads the leading number and yields 0 for text without one, so non-numeric
                ' values turn into 0 instead of raising an error.
                ListaProductos(I - 1).MontoDescuento = Val(oINIs.LeeIni("Productos", "MontoDescuento" & sI, mvArchivoAuxiliar))
                ListaProductos(I - 1).PiezasGratis = Val(oINIs.LeeIni("Productos", "PiezasGratis" & sI, mvArchivoAuxiliar))
                ListaProductos(I - 1).PiezasPagadas = Val(oINIs.LeeIni("Productos", "PiezasPagadas" & sI, mvArchivoAuxiliar))
                ListaProductos(I - 1).PorcentajeDescuento = Val(oINIs.LeeIni("Productos", "PorcentajeDescuento" & sI, mvArchivoAuxiliar))
                ListaProductos(I - 1).PorcentajeIVA = 0

                ListaProductos(I - 1).Precio = Val(oINIs.LeeIni("Productos", "Precio" & sI, mvArchivoAuxiliar))
                ListaProductos(I - 1).PrecioFijo = Val(oINIs.LeeIni("Productos", "PrecioFijo" & sI, mvArchivoAuxiliar))
                ListaProductos(I - 1).PrecioPOS = Val(oINIs.LeeIni("Productos", "PrecioPOS" & sI, mvArchivoAuxiliar))
                ListaProductos(I - 1).Sku = oINIs.LeeIni("Productos", "Sku" & sI, mvArchivoAuxiliar)
            Next
        End If

        ' Sent whether or not the file existed.
        Res = objCS.Create_Sales_Folio_Receta(mvSesion, Req, ListaProductos, FolioReceta)
        ' Result fields are stored before any file work, so Pedido and PuntosGenerados are already
        ' set if the file handling below throws.
        mvPedido = Res.Pedido
        mvHuboError = Res.HuboError
        mvMensajeError = Res.MensajeError
        mvPuntosGenerados = Res.PuntosGenerados
        ' The consumed bonus list is deleted so a later sale does not resend it. What gets
        ' rewritten below holds only the count plus the Sku and PiezasPendientes of each pending
        ' article.
        If System.IO.File.Exists(mvArchivoAuxiliar) Then
            System.IO.File.Delete(mvArchivoAuxiliar)
        End If
        NoProductos = Res.ArticulosPendientes.Length
        ' With no pending articles the file stays deleted. With two, it gets Productos=2 and the
        ' keys "Sku 1", "PiezasPendientes 1", "Sku 2" and "PiezasPendientes 2".
        If NoProductos > 0 Then
            oINIs.EscribeIni("Generales", "Productos", NoProductos.ToString, mvArchivoAuxiliar)
            For I = 1 To NoProductos
                sI = Str(I)
                'Guarda la información de las promociones que se van a utilizar
                'Para procesar promociones
                oINIs.EscribeIni("Productos", "PiezasPendientes" & sI, Res.ArticulosPendientes(I - 1).PiezasPendientes, mvArchivoAuxiliar)
                oINIs.EscribeIni("Productos", "Sku" & sI, Res.ArticulosPendientes(I - 1).Sku, mvArchivoAuxiliar)
            Next
        End If

        ' Success is the inverse of the service's error flag. It does not depend on whether
        ' pending articles remain.
        CreaVentaFolioReceta = Not mvHuboError
    End Function

    Public Function GetBonusProduct( _
    ByVal Tarjeta As String, _
        ByVal Sku As String, _
        ByVal Cantidad As Long) As Boolean

        Dim Res() As ResponseBonus
        'Llle a la función que devuelve el producto con la descripción del producto que se va a utilizar
        Res = objCS.GetBonusProduct(mvSesion, Tarjeta, Sku, Cantidad)

        ' Error state comes from the first element only.
        mvHuboError = Res(0).HuboError
        mvMensajeError = Res(0).MensajeError
        mvProd1 = Res(0)
        Try
            ' When the reply has a single element, Res(1) raises an index exception. Both product
            ' properties then refer to the same ResponseBonus.
            mvProd2 = Res(1)
        Catch ex As Exception
            mvProd2 = mvProd1
        End Try
        GetBonusProduct = Not mvHuboError
    End Function

    Public Function GetBonusProductList( _
    ByVal Tarjeta As String, _
        ByVal Skus() As String, _
        ByVal Cantidades() As Integer) As Boolean

        Dim I, NoProductos As Short
        Dim sI As String
        Dim oINIs As DeINIs
        Dim Res() As ResponseBonusList
        Dim Ok As Boolean = True
        Dim BPLs As BonusProductList
        Dim BPL As List(Of BonusProductList)

        ' A name that is blank after trimming is reported as an error and returns False without
        ' calling the service.
        If mvArchivoAuxiliar.Trim = Space(0) Then
            mvHuboError = True
            mvMensajeError = "El nombre del archivo para la lista de productos está vacío"
            Ok = False
        Else
            BPL = New List(Of BonusProductList)
            ' Skus and Cantidades are paired by index. Cantidades needs at least as many entries
            ' as Skus, or this loop raises an index exception.
            For I = 0 To Skus.Length - 1
                BPLs = New BonusProductList
                BPLs.Piezas = Cantidades(I)
                BPLs.Sku = Skus(I)
                BPL.Add(BPLs)
            Next

            ' Cleared before the call so a stale error from an earlier method does not survive a
            ' successful list.
            mvHuboError = False
            mvMensajeError = Space(0)

            Res = objCS.GetBonusProductList(mvSesion, Tarjeta, BPL.ToArray)
            NoProductos = Res.Length
            ' Only a one-element reply is checked: its error counts as failure of the whole
            ' request. With several elements, each element's own HuboError and MensajeError are
            ' saved into the file instead.
            If NoProductos = 1 Then
                If Res(0).HuboError Then
                    mvHuboError = True
                    mvMensajeError = Res(0).MensajeError

                    Ok = False
                End If
            End If
            If Ok Then
                'Escribe en un archivo INI toda la información que fue correcta
                oINIs = New DeINIs
                ' Deleted first so that keys from a longer earlier list cannot remain alongside
                ' the new ones.
                If System.IO.File.Exists(mvArchivoAuxiliar) Then
                    System.IO.File.Delete(mvArchivoAuxiliar)
                End If
                ' The count goes under Generales/Productos, the key CreaVentaFolioReceta reads.
                ' Each item's fields go under Productos, with its 1-based index appended through
                ' Str.
                oINIs.EscribeIni("Generales", "Productos", NoProductos.ToString, mvArchivoAuxiliar)
                For I = 1 To NoProductos
                    sI = Str(I)
                    With Res(I - 1)
                        oINIs.EscribeIni("Productos", "EfectivoxPunto" & sI, .EfectivoxPunto.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "HuboError" & sI, .HuboError.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "MensajeError" & sI, .MensajeError, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "MontoDescuento" & sI, .MontoDescuento.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "PiezasAcumuladas" & sI, .PiezasAcumuladas.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "PiezasGratis" & sI, .PiezasGratis.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "PiezasPendientes" & sI, .PiezasPendientes.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "PiezasPorComprar" & sI, .PiezasPorComprar.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "PorcentajeDescuento" & sI, .PorcentajeDescuento.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "PorcentajePuntos" & sI, .PorcentajePuntos.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "PrecioFijo" & sI, .PrecioFijo.ToString, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "Sku" & sI, .Sku, mvArchivoAuxiliar)
                        oINIs.EscribeIni("Productos", "TipoPrecioDescuento" & sI, .TipoPrecioDescuento.ToString, mvArchivoAuxiliar)
                    End With
                Next
            End If
        End If

        ' Also True when individual items of a multi-element reply carry errors.
        GetBonusProductList = Ok
    End Function

    Public Function GetInfoCard(ByVal Tarjeta As String) As Boolean

        Dim Res As Tarjeta
        Res = objCS.GetInfoCard(mvSesion, Tarjeta)
        ' Copies the expiry date and the three name parts into the read-only properties. They
        ' reflect this card only when the method returns True.
        mvFechaVigencia = Res.fecha_vigencia
        mvClienteNombre = Res.cliente.Nombre
        mvClienteApellidoPaterno = Res.cliente.ApellidoPaterno
        mvClienteApellidoMaterno = Res.cliente.ApellidoMaterno
        mvHuboError = Res.HuboError
        mvMensajeError = Res.MensajeError
        GetInfoCard = Not mvHuboError
    End Function

    Public Function GetInfoPatient(ByVal Tarjeta As String) As InfoPaciente
        Dim Res As InfoPaciente
        Res = objCS.GetInfoPatient(mvSesion, Tarjeta)

        GetInfoPatient = Res

        ' The reply is returned as received. Its error fields are also copied so HuboError
        ' reflects this call.
        mvHuboError = Res.HuboError
        mvMensajeError = Res.MensajeError
    End Function

    Public Function GetPromocionesEspeciales( _
            ByVal Usuario As String, _
            ByVal Password As String, _
            ByVal Cadena As String) As Boolean

        Dim Res As GetPromocionesResponse
        Dim Req As GetPromocionesRequest
        Dim oINIs As DeINIs
        Dim I As Integer
        Dim NoProductos As Short
        Dim sI As String

        ' Res is created before the call so it is never Nothing. If the service call itself
        ' throws, MensajeError takes the exception text.
        Res = New GetPromocionesResponse
        Req = New GetPromocionesRequest
        Req.CodigoCadena = Cadena
        Req.Password = Password
        Req.Usuario = Usuario
        Try
            ' Uses the given credentials directly, not the session from Login.
            Res = objCS.GetPromocionesEspeciales(Req)
            mvHuboError = Res.HuboError
            mvMensajeError = Res.ErrorMessage
            ' Any exception in this block, such as a null Promociones array or a failed file
            ' write, goes to the Catch and becomes the error message.
            NoProductos = Res.Promociones.Length
            oINIs = New DeINIs
            ' The file is rewritten even when the service reports an error, provided Promociones
            ' is present. Because the path is shared, this replaces any stored bonus list.
            If System.IO.File.Exists(mvArchivoAuxiliar) Then
                System.IO.File.Delete(mvArchivoAuxiliar)
            End If
            ' Promotions are counted under Generales/Promociones and stored in a Promociones
            ' section, apart from the Productos keys used by the sale flow.
            oINIs.EscribeIni("Generales", "Promociones", NoProductos.ToString, mvArchivoAuxiliar)
            For I = 1 To NoProductos
                sI = Str(I)
                With Res.Promociones(I - 1)
                    oINIs.EscribeIni("Promociones", "FechaFin" & sI, .FechaFin.ToString, mvArchivoAuxiliar)
                    oINIs.EscribeIni("Promociones", "NombrePromocion" & sI, .NombrePromocion.ToString, mvArchivoAuxiliar)
                    oINIs.EscribeIni("Promociones", "Politicas" & sI, .Politicas.ToString, mvArchivoAuxiliar)
                    oINIs.EscribeIni("Promociones", "Presentacion" & sI, .Presentacion.ToString, mvArchivoAuxiliar)
                    oINIs.EscribeIni("Promociones", "Sku" & sI, .Sku.ToString, mvArchivoAuxiliar)
                    oINIs.EscribeIni("Promociones", "TipoPromocion" & sI, .TipoPromocion.ToString, mvArchivoAuxiliar)
                End With
            Next
        Catch ex As Exception
            mvHuboError = True
            mvMensajeError = ex.Message
        End Try

        GetPromocionesEspeciales = Not mvHuboError
    End Function

    Public Function GetInfoPromocionProduct(ByVal Sku As String) As PromocionActual
        Dim Res As GetPromocionCurrentResponse
        Res = objCS.GetInfoPromocionProduct(mvSesion, Sku)
        mvHuboError = Res.HuboError
        mvMensajeError = Res.ErrorMessage

        ' The promotion is returned whatever the error flag says, so check HuboError first.
        GetInfoPromocionProduct = Res.Promocion
    End Function

    Public Function GetStatementPatientProducts(ByVal Tarjeta As String) As Collection
        Dim NuevaColeccion As Collection
        Dim ResGetStatement As ResponseStatementPatientProducts
        Dim vDetalle As DetalleCompras

        NuevaColeccion = New Collection
        ResGetStatement = objCS.GetStatementPatientProducts(mvSesion, Tarjeta)

        ' Always returns a Collection, which is empty when the reply has no details. Error state
        ' is not updated here.
        If ResGetStatement.HayDetalles Then
            For Each vDetalle In ResGetStatement.Detalles
                NuevaColeccion.Add(vDetalle)
            Next
        End If

        GetStatementPatientProducts = NuevaColeccion
    End Function

    Public Function GetTarjetaVirtual() As String
        Dim ResTarjeta As ResponseTarjetaV

        ResTarjeta = objCS.GetTarjetaVirtual(mvSesion)
        mvHuboError = ResTarjeta.HuboError
        mvMensajeError = ResTarjeta.MensajeError

        ' Membership is returned whatever the error flag says.
        GetTarjetaVirtual = ResTarjeta.Membresia
    End Function

    Public Function getVersion() As String
        ' Needs no session.
        getVersion = objCS.getVersion
    End Function

    Public Function Login( _
        ByVal Usuario As String, _
        ByVal Password As String, _
        ByVal CodigoCadena As String, _
        ByVal CodigoSucursal As String) As Boolean

        Dim Res As ResponseLogin

        Res = objCS.Login(Usuario, Password, CodigoCadena, CodigoSucursal)

        ' Login uses no session. The token it returns replaces mvSesion even when the service
        ' reports an error.
        mvSesion = Res.Sesion

        mvHuboError = Res.HuboError
        mvMensajeError = Res.MensajeError
        Login = Not mvHuboError
    End Function

    Public Function Logout() As Boolean
        ' Returns the service's answer without changing mvSesion or the error state.
        Logout = objCS.Logout(mvSesion)
    End Function

    Public Function SearhByPhone(ByVal Telefono As String, _
    ByVal FechaNacimiento As String, _
    ByVal CP As String, _
    ByVal Nombre As String, _
    ByVal ApellidoPat As String, _
    ByVal ApellidoMat As String, _
    ByVal Email As String, _
    ByRef TextoError As String, _
    ByRef Iniciales As String, _
    ByRef Tarjeta As String) As Boolean

        Dim blEncontrado As Boolean = False
        TextoError = Nothing

        ' Valid dates are normalized to yyyy-MM-dd; anything else is sent as a single space.
        If IsDate(FechaNacimiento) Then
            FechaNacimiento = Format(DateValue(FechaNacimiento), "yyyy-MM-dd")
        Else
            FechaNacimiento = Space(1)
        End If

        ' A string compared with = Nothing in VB is also equal when empty, so both Nothing and ""
        ' are sent as a single space. For example, CP = "" becomes " ".
        CP = IIf(CP = Nothing, Space(1), CP)
        Nombre = IIf(Nombre = Nothing, Space(1), Nombre)
        ApellidoPat = IIf(ApellidoPat = Nothing, Space(1), ApellidoPat)
        ApellidoMat = IIf(ApellidoMat = Nothing, Space(1), ApellidoMat)
        Email = IIf(Email = Nothing, Space(1), Email)

        Dim objSBT As SearchByTelefonoInfo
        objSBT = objCS.SearchByPhone(mvSesion, Telefono, _
                                FechaNacimiento, CP, Nombre, ApellidoPat, _
                                ApellidoMat, Email)

        ' This method reports only through TextoError and its ByRef outputs, leaving HuboError and
        ' MensajeError untouched.
        If objSBT.HuboError Then
            TextoError = objSBT.MensajeError
        Else
            ' A match counts only when exactly one record comes back. Zero or several matches
            ' return False with the service message in TextoError, and Iniciales and Tarjeta keep
            ' whatever the caller passed.
            If objSBT.cuantos = 1 Then
                blEncontrado = True
                Iniciales = objSBT.Telefonos(0).Iniciales.ToString
                Tarjeta = objSBT.Telefonos(0).membresia.ToString
            Else
                TextoError = objSBT.MensajeError
            End If
        End If

        Return blEncontrado
    End Function

    Public Function UpdatePatient(ByVal Tarjeta As String, _
                                  ByVal Nombre As String, _
                                  ByVal ApellidoPaterno As String, _
                                  ByVal ApellidoMaterno As String, _
                                  ByVal Celular As String, _
                                  ByVal Telefono As String, _
                                  ByVal Direccion As String, _
                                  ByVal CodigoPostal As String, _
                                  ByVal Colonia As String, _
                                  ByVal Ciudad As String, _
                                  ByVal Estado As String, _
                                  ByVal CURP As String, _
                                  ByVal Email As String, _
                                  ByVal EstadoCivil As String, _
                                  ByVal FechaNacimiento As String, _
                                  ByVal RFC As String, _
                                  ByVal Sexo As String) As Boolean
        Dim Res As ResponseUpdatePatient
        Dim Req As New RequestUpdatePatient
        Dim Estado_Civil As String
        Dim Actualizado As Boolean

        Actualizado = False

        ' Validation runs before the request is sent. Any failure leaves Actualizado False and the
        ' service is not called.
        mvHuboError = False
        'Llena el request
        Req.ApellidoMaterno = ApellidoMaterno
        Req.ApellidoPaterno = ApellidoPaterno
        Req.Celular = IIf(Celular = Nothing, Space(1), Celular)
        Req.Ciudad = IIf(Ciudad = Nothing, Space(1), Ciudad)
        Req.CodigoPostal = CodigoPostal
        Req.Colonia = IIf(Colonia = Nothing, Space(1), Colonia)
        Req.Curp = IIf(CURP = Nothing, Space(1), CURP)
        Req.Direccion = IIf(Direccion = Nothing, Space(1), Direccion)
        Req.Email = Email
        Req.Estado = IIf(Estado = Nothing, Space(1), Estado)
        Req.Rfc = IIf(RFC = Nothing, Space(1), RFC)

        ' Only the first letter is kept, in upper case. For example, "soltero" becomes "S" and
        ' passes, while "x" fails.
        Estado_Civil = Microsoft.VisualBasic.Left(EstadoCivil, 1).ToUpper
        ' InStr returns 1 when the searched string is empty, so an empty EstadoCivil is rejected
        ' separately. Sexo below is checked the same way.
        If Estado_Civil.Length = 0 OrElse InStr(1, "CSVD", Estado_Civil, CompareMethod.Text) = 0 Then
            mvHuboError = True
            mvMensajeError = "Estado civil incorrecto"
        End If

        If Not mvHuboError Then
            Req.EstadoCivil = Estado_Civil
        End If

        ' The date check runs even after an estado civil failure. When both fail, the date message
        ' is the one left in MensajeError.
        If IsDate(FechaNacimiento) Then
            FechaNacimiento = Format(DateValue(FechaNacimiento), "yyyy-MM-dd")
        Else
            mvHuboError = True
            mvMensajeError = "Fecha de nacimiento incorrecta"
        End If

        ' Sexo is validated only when the earlier checks passed.
        If Not mvHuboError Then
            Req.FechaNacimiento = FechaNacimiento
            Req.Membresia = Tarjeta
            Req.Nombre = Nombre

            'Verifica que el sexo sólo sea M o F
            Dim stSexo As String = Microsoft.VisualBasic.Left(Sexo, 1).ToUpper
            If stSexo.Length = 0 OrElse InStr(1, "MF", stSexo, CompareMethod.Text) = 0 Then
                mvHuboError = True
                mvMensajeError = "Campo para género incorrecto"
            End If

            If Not mvHuboError Then
                Req.Sexo = stSexo
                Req.Telefono = Telefono
                Res = objCS.UpdatePatient(mvSesion, Req)

                mvHuboError = Res.HuboError
                mvMensajeError = Res.MensajeError

                ' Returns the service's Actualizado flag, which is separate from its HuboError.
                Actualizado = Res.Actualizado
            End If
        End If

        UpdatePatient = Actualizado
    End Function

    Public Function TestConnect() As Boolean
        Try
            ' An exception from the connection attempt becomes False with a prefixed message. A
            ' plain False reply leaves the error state as it was.
            TestConnect = objCS.TestConnect
        Catch ex As Exception
            mvHuboError = True
            mvMensajeError = "Error al intentar conectar: " & ex.Message
            TestConnect = False
        End Try
    End Function

End Class
