' Wraps a set of remote SOAP operations as typed Visual Basic calls on a client that inherits
' SoapHttpClientProtocol, so callers never build the XML themselves. Each operation appears in
' three forms: a blocking function that calls Invoke and casts the first result, an Async overload
' without state that forwards Nothing as userState, and an Async overload that lazily creates a
' per-operation callback delegate and hands it to InvokeAsync. When an asynchronous call finishes,
' the matching On...OperationCompleted method unpacks InvokeCompletedEventArgs into an
' operation-specific event args object and raises the matching Completed event, but only if a
' handler is attached. The callback fields and events belong to the class instance and are shared
' by every call of the same operation on it. Option Strict Off lets the file compile with implicit
' narrowing conversions and late binding.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsMiveVio
    
    Partial Public Class WSJaldeRel
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBonusProductList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBonusProductList(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Productos() As BonusProductList) As <System.Xml.Serialization.XmlArrayItemAttribute("Bonos", IsNullable:=false)> ResponseBonusList()
            ' Invoke looks up the operation by this name among the client's own methods, so the
            ' string must match the enclosing function's name. The argument array is bound to the
            ' declared parameters by position, so its order must match the signature, and each
            ' parameter name becomes an XML element name inside the wrapped request element.
            Dim results() As Object = Me.Invoke("GetBonusProductList", New Object() {Sesion, NoTarjeta, Productos})
            ' Invoke returns the return value at index 0, followed by any out or ByRef values;
            ' this operation has none, so only results(0) is read. Items of the returned array are
            ' matched by the element name Bonos given on the return type, not by the class name
            ' ResponseBonusList. A SOAP fault comes back as an exception thrown from Invoke before
            ' this line runs.
            Return CType(results(0),ResponseBonusList())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBonusProductListAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Productos() As BonusProductList)
            ' Passing Nothing as userState means the completion event cannot tell this call apart
            ' from other outstanding GetBonusProductList calls on the same instance.
            Me.GetBonusProductListAsync(Sesion, NoTarjeta, Productos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBonusProductListAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Productos() As BonusProductList, ByVal userState As Object)
            ' The callback delegate is built only on the first asynchronous call and is then
            ' reused by every later call of this operation on this instance, so no delegate is
            ' allocated per request.
            If (Me.GetBonusProductListOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance's private handler, so every completion is
                ' routed back through OnGetBonusProductListOperationCompleted, which is the single
                ' place the public event is raised.
                Me.GetBonusProductListOperationCompleted = AddressOf Me.OnGetBonusProductListOperationCompleted
            End If
            ' InvokeAsync returns at once while the HTTP exchange runs in the background; the
            ' callback then receives an InvokeCompletedEventArgs carrying the result array, any
            ' error, the cancel flag and this userState. Completion is posted through the
            ' synchronization context captured when the call started, so a caller on a UI thread
            ' gets the event on that thread.
            Me.InvokeAsync("GetBonusProductList", New Object() {Sesion, NoTarjeta, Productos}, Me.GetBonusProductListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is typed Object because it arrives as the argument of the callback delegate passed
        ''' to InvokeAsync; the cast below relies on it being an InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetBonusProductListOperationCompleted(ByVal arg As Object)
            ' GetBonusProductListCompletedEvent is the hidden delegate field Visual Basic creates
            ' for the GetBonusProductListCompleted event. With no handler attached it is Nothing,
            ' and the finished call's results, including any error, are dropped without notice.
            If (Not (Me.GetBonusProductListCompletedEvent) Is Nothing) Then
                ' The cast throws InvalidCastException for any other argument type; the
                ' InvokeAsync callback path passes exactly this type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the same kind of array the blocking form gets from Invoke, with the
                ' reply at index 0. Error and Cancelled are forwarded unchanged, so handlers learn
                ' of a failed or cancelled call through these values rather than through a thrown
                ' exception.
                RaiseEvent GetBonusProductListCompleted(Me, New GetBonusProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoProduct(ByVal Sesion As String, ByVal Sku As String, ByVal PiezasCompradas As Long) As Articulo
            ' PiezasCompradas is declared Long, so it is serialized as a 64-bit integer; a count
            ' of 3 goes on the wire as the text 3 inside its element.
            Dim results() As Object = Me.Invoke("GetInfoProduct", New Object() {Sesion, Sku, PiezasCompradas})
            ' CType of Nothing to a reference type yields Nothing, so if the reply carries no
            ' return value the caller receives Nothing rather than an exception.
            Return CType(results(0),Articulo)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoProductAsync(ByVal Sesion As String, ByVal Sku As String, ByVal PiezasCompradas As Long)
            ' Forwards to the four-argument overload, which holds all of the asynchronous logic
            ' for this operation; changes to the async path belong there.
            Me.GetInfoProductAsync(Sesion, Sku, PiezasCompradas, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoProductAsync(ByVal Sesion As String, ByVal Sku As String, ByVal PiezasCompradas As Long, ByVal userState As Object)
            ' Each operation keeps its own callback field, so GetInfoProduct completions never
            ' pass through another operation's handler or raise another operation's event.
            If (Me.GetInfoProductOperationCompleted Is Nothing) Then
                Me.GetInfoProductOperationCompleted = AddressOf Me.OnGetInfoProductOperationCompleted
            End If
            ' This argument array must list the same three values in the same order as the
            ' blocking GetInfoProduct call; if the two drifted apart, the two paths would send
            ' different requests for the same operation.
            Me.InvokeAsync("GetInfoProduct", New Object() {Sesion, Sku, PiezasCompradas}, Me.GetInfoProductOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInfoProductOperationCompleted(ByVal arg As Object)
            ' The product reply is delivered to GetInfoProductCompleted handlers only; nothing is
            ' stored on the client instance between calls.
            If (Not (Me.GetInfoProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInfoProductCompleted(Me, New GetInfoProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getVersion() As String
            ' New Object(-1) {} declares an array whose upper bound is -1, that is, zero elements,
            ' which tells Invoke the operation takes no parameters, so the request body is just
            ' the empty wrapper element.
            Dim results() As Object = Me.Invoke("getVersion", New Object(-1) {})
            ' The lower-case getVersion name must stay as it is, because it is both the key Invoke
            ' looks up and the element name inside the SOAP body; renaming the function would
            ' break that lookup.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getVersionAsync()
            ' Supplies Nothing as userState so the call goes through the same lazily created
            ' callback as the stateful overload.
            Me.getVersionAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getVersionAsync(ByVal userState As Object)
            If (Me.getVersionOperationCompleted Is Nothing) Then
                Me.getVersionOperationCompleted = AddressOf Me.OngetVersionOperationCompleted
            End If
            ' The same zero-length array is used here, so the blocking and asynchronous calls
            ' produce identical empty requests.
            Me.InvokeAsync("getVersion", New Object(-1) {}, Me.getVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OngetVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.getVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getVersionCompleted(Me, New getVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPromocionesEspecialesVigentes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPromocionesEspecialesVigentes(ByVal request As GetPromocionesRequest) As GetPromocionesResponse0
            ' The whole request object is the single parameter, so its members are serialized as
            ' children of one request element inside the wrapper rather than as separate top-level
            ' parameters.
            Dim results() As Object = Me.Invoke("GetPromocionesEspecialesVigentes", New Object() {request})
            ' This operation returns GetPromocionesResponse0, while GetPromocionesEspeciales takes
            ' the same request type but returns GetPromocionesResponse; the two casts are not
            ' interchangeable, and swapping them would throw InvalidCastException.
            Return CType(results(0),GetPromocionesResponse0)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPromocionesEspecialesVigentesAsync(ByVal request As GetPromocionesRequest)
            Me.GetPromocionesEspecialesVigentesAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPromocionesEspecialesVigentesAsync(ByVal request As GetPromocionesRequest, ByVal userState As Object)
            If (Me.GetPromocionesEspecialesVigentesOperationCompleted Is Nothing) Then
                Me.GetPromocionesEspecialesVigentesOperationCompleted = AddressOf Me.OnGetPromocionesEspecialesVigentesOperationCompleted
            End If
            ' Sharing the GetPromocionesRequest type with GetPromocionesEspecialesAsync lets one
            ' request instance be sent to both operations, yet each keeps its own callback field
            ' and Completed event.
            Me.InvokeAsync("GetPromocionesEspecialesVigentes", New Object() {request}, Me.GetPromocionesEspecialesVigentesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPromocionesEspecialesVigentesOperationCompleted(ByVal arg As Object)
            ' Handlers attached to GetPromocionesEspecialesCompleted never fire for this
            ' operation; subscribers must attach to GetPromocionesEspecialesVigentesCompleted.
            If (Not (Me.GetPromocionesEspecialesVigentesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPromocionesEspecialesVigentesCompleted(Me, New GetPromocionesEspecialesVigentesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPromocionesEspeciales", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPromocionesEspeciales(ByVal request As GetPromocionesRequest) As GetPromocionesResponse
            Dim results() As Object = Me.Invoke("GetPromocionesEspeciales", New Object() {request})
            ' Cast to GetPromocionesResponse, the type the serializer produces for this
            ' operation's reply as declared on the function.
            Return CType(results(0),GetPromocionesResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPromocionesEspecialesAsync(ByVal request As GetPromocionesRequest)
            Me.GetPromocionesEspecialesAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPromocionesEspecialesAsync(ByVal request As GetPromocionesRequest, ByVal userState As Object)
            If (Me.GetPromocionesEspecialesOperationCompleted Is Nothing) Then
                Me.GetPromocionesEspecialesOperationCompleted = AddressOf Me.OnGetPromocionesEspecialesOperationCompleted
            End If
            Me.InvokeAsync("GetPromocionesEspeciales", New Object() {request}, Me.GetPromocionesEspecialesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPromocionesEspecialesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPromocionesEspecialesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPromocionesEspecialesCompleted(Me, New GetPromocionesEspecialesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoFarmacia", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoFarmacia(ByVal Sesion As String, ByVal longitud As String, ByVal latitud As String, ByVal radio As String) As ResponseFarmacia
            ' Longitude comes before latitude in this array, matching the parameter order. Because
            ' all four values are strings, a swapped pair would still compile and would simply
            ' place the coordinates in the wrong elements. The strings are sent as given, so
            ' number format and decimal separator are the caller's choice.
            Dim results() As Object = Me.Invoke("GetInfoFarmacia", New Object() {Sesion, longitud, latitud, radio})
            Return CType(results(0),ResponseFarmacia)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoFarmaciaAsync(ByVal Sesion As String, ByVal longitud As String, ByVal latitud As String, ByVal radio As String)
            Me.GetInfoFarmaciaAsync(Sesion, longitud, latitud, radio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoFarmaciaAsync(ByVal Sesion As String, ByVal longitud As String, ByVal latitud As String, ByVal radio As String, ByVal userState As Object)
            If (Me.GetInfoFarmaciaOperationCompleted Is Nothing) Then
                Me.GetInfoFarmaciaOperationCompleted = AddressOf Me.OnGetInfoFarmaciaOperationCompleted
            End If
            ' radio travels as text like the coordinates, with no range or format check on this
            ' side before the request is sent.
            Me.InvokeAsync("GetInfoFarmacia", New Object() {Sesion, longitud, latitud, radio}, Me.GetInfoFarmaciaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInfoFarmaciaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInfoFarmaciaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInfoFarmaciaCompleted(Me, New GetInfoFarmaciaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoEstadoCta", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoEstadoCta(ByVal Sesion As String, ByVal membresia As String) As ResponseEstadoCuentaP
            ' Every operation here except getVersion and the two GetPromociones calls takes a
            ' session string as its first argument; here it is followed by the membership value,
            ' both sent verbatim.
            Dim results() As Object = Me.Invoke("GetInfoEstadoCta", New Object() {Sesion, membresia})
            Return CType(results(0),ResponseEstadoCuentaP)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoEstadoCtaAsync(ByVal Sesion As String, ByVal membresia As String)
            Me.GetInfoEstadoCtaAsync(Sesion, membresia, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoEstadoCtaAsync(ByVal Sesion As String, ByVal membresia As String, ByVal userState As Object)
            If (Me.GetInfoEstadoCtaOperationCompleted Is Nothing) Then
                Me.GetInfoEstadoCtaOperationCompleted = AddressOf Me.OnGetInfoEstadoCtaOperationCompleted
            End If
            ' The asynchronous form must send Sesion then membresia in the same order as the
            ' blocking call above, or the service would read each value from the other's element.
            Me.InvokeAsync("GetInfoEstadoCta", New Object() {Sesion, membresia}, Me.GetInfoEstadoCtaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInfoEstadoCtaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInfoEstadoCtaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInfoEstadoCtaCompleted(Me, New GetInfoEstadoCtaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoPromocionProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoPromocionProduct(ByVal Sesion As String, ByVal Sku As String) As GetPromocionCurrentResponse
            ' Same two-string shape as GetInfoEstadoCta but keyed by Sku; the reply type
            ' GetPromocionCurrentResponse differs from both GetPromociones response types, so
            ' results from those operations cannot be handled with this cast.
            Dim results() As Object = Me.Invoke("GetInfoPromocionProduct", New Object() {Sesion, Sku})
            Return CType(results(0),GetPromocionCurrentResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoPromocionProductAsync(ByVal Sesion As String, ByVal Sku As String)
            Me.GetInfoPromocionProductAsync(Sesion, Sku, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoPromocionProductAsync(ByVal Sesion As String, ByVal Sku As String, ByVal userState As Object)
            If (Me.GetInfoPromocionProductOperationCompleted Is Nothing) Then
                Me.GetInfoPromocionProductOperationCompleted = AddressOf Me.OnGetInfoPromocionProductOperationCompleted
            End If
            Me.InvokeAsync("GetInfoPromocionProduct", New Object() {Sesion, Sku}, Me.GetInfoPromocionProductOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInfoPromocionProductOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInfoPromocionProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInfoPromocionProductCompleted(Me, New GetInfoPromocionProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Create_Sales_Folio_Receta", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Create_Sales_Folio_Receta(ByVal Sesion As String, ByVal Pedido As Pedido, ByVal Articulos() As PedidoArticulos, ByVal FolioReceta As String) As ResponseSales
            ' The order header, its item array and the FolioReceta string travel in one request,
            ' so the sale and all its lines are sent in a single round trip rather than item by
            ' item.
            Dim results() As Object = Me.Invoke("Create_Sales_Folio_Receta", New Object() {Sesion, Pedido, Articulos, FolioReceta})
            ' ResponseSales is the typed reply; a failure signaled as a SOAP fault raises an
            ' exception from Invoke instead of reaching this line.
            Return CType(results(0),ResponseSales)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Create_Sales_Folio_RecetaAsync(ByVal Sesion As String, ByVal Pedido As Pedido, ByVal Articulos() As PedidoArticulos, ByVal FolioReceta As String)
            Me.Create_Sales_Folio_RecetaAsync(Sesion, Pedido, Articulos, FolioReceta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Create_Sales_Folio_RecetaAsync(ByVal Sesion As String, ByVal Pedido As Pedido, ByVal Articulos() As PedidoArticulos, ByVal FolioReceta As String, ByVal userState As Object)
            If (Me.Create_Sales_Folio_RecetaOperationCompleted Is Nothing) Then
                Me.Create_Sales_Folio_RecetaOperationCompleted = AddressOf Me.OnCreate_Sales_Folio_RecetaOperationCompleted
            End If
            ' userState travels with the call and comes back in
            ' Create_Sales_Folio_RecetaCompletedEventArgs, which is how a caller with several
            ' sales in flight can match each reply to its own order.
            Me.InvokeAsync("Create_Sales_Folio_Receta", New Object() {Sesion, Pedido, Articulos, FolioReceta}, Me.Create_Sales_Folio_RecetaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreate_Sales_Folio_RecetaOperationCompleted(ByVal arg As Object)
            If (Not (Me.Create_Sales_Folio_RecetaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Create_Sales_Folio_RecetaCompleted(Me, New Create_Sales_Folio_RecetaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateMedicoCompleto", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMedicoCompleto(ByVal sesion As String, ByVal medico As RequestActivarMedico) As ResponseActivaMedico
            ' The parameters here are spelled sesion and medico in lower case, so the request
            ' elements are spelled that way too, unlike the Sesion used by most other operations;
            ' renaming them for consistency would change the request the service receives.
            Dim results() As Object = Me.Invoke("UpdateMedicoCompleto", New Object() {sesion, medico})
            Return CType(results(0),ResponseActivaMedico)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateMedicoCompletoAsync(ByVal sesion As String, ByVal medico As RequestActivarMedico)
            Me.UpdateMedicoCompletoAsync(sesion, medico, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateMedicoCompletoAsync(ByVal sesion As String, ByVal medico As RequestActivarMedico, ByVal userState As Object)
            If (Me.UpdateMedicoCompletoOperationCompleted Is Nothing) Then
                Me.UpdateMedicoCompletoOperationCompleted = AddressOf Me.OnUpdateMedicoCompletoOperationCompleted
            End If
            ' The asynchronous call keeps the same lower-case element names because they come from
            ' the blocking function's declared parameters.
            Me.InvokeAsync("UpdateMedicoCompleto", New Object() {sesion, medico}, Me.UpdateMedicoCompletoOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateMedicoCompletoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMedicoCompletoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateMedicoCompletoCompleted(Me, New UpdateMedicoCompletoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DesactiveCard", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DesactiveCard(ByVal sesion As String, ByVal tarjetapremium As String, ByVal idpacpremium As String, ByVal tarjetaoro As String, ByVal idpacoro As String) As ResponseUpdatePatient
            ' Five string arguments in a fixed order: tarjetapremium and idpacpremium, then
            ' tarjetaoro and idpacoro. Because all are strings, the compiler cannot catch a
            ' swapped pair, and the service would receive the values in the wrong elements.
            Dim results() As Object = Me.Invoke("DesactiveCard", New Object() {sesion, tarjetapremium, idpacpremium, tarjetaoro, idpacoro})
            Return CType(results(0),ResponseUpdatePatient)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DesactiveCardAsync(ByVal sesion As String, ByVal tarjetapremium As String, ByVal idpacpremium As String, ByVal tarjetaoro As String, ByVal idpacoro As String)
            Me.DesactiveCardAsync(sesion, tarjetapremium, idpacpremium, tarjetaoro, idpacoro, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DesactiveCardAsync(ByVal sesion As String, ByVal tarjetapremium As String, ByVal idpacpremium As String, ByVal tarjetaoro As String, ByVal idpacoro As String, ByVal userState As Object)
            If (Me.DesactiveCardOperationCompleted Is Nothing) Then
                Me.DesactiveCardOperationCompleted = AddressOf Me.OnDesactiveCardOperationCompleted
            End If
            ' The asynchronous form must keep the same five-value order as the blocking
            ' DesactiveCard call above.
            Me.InvokeAsync("DesactiveCard", New Object() {sesion, tarjetapremium, idpacpremium, tarjetaoro, idpacoro}, Me.DesactiveCardOperationCompleted, userState)
        End Sub
        
        Private Sub OnDesactiveCardOperationCompleted(ByVal arg As Object)
            If (Not (Me.DesactiveCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DesactiveCardCompleted(Me, New DesactiveCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTarjetaVirtual", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTarjetaVirtual(ByVal Sesion As String) As ResponseTarjetaV
            ' Only the session is sent; every field of the ResponseTarjetaV reply comes from what
            ' the service returns for that session.
            Dim results() As Object = Me.Invoke("GetTarjetaVirtual", New Object() {Sesion})
            Return CType(results(0),ResponseTarjetaV)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTarjetaVirtualAsync(ByVal Sesion As String)
            Me.GetTarjetaVirtualAsync(Sesion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTarjetaVirtualAsync(ByVal Sesion As String, ByVal userState As Object)
            If (Me.GetTarjetaVirtualOperationCompleted Is Nothing) Then
                Me.GetTarjetaVirtualOperationCompleted = AddressOf Me.OnGetTarjetaVirtualOperationCompleted
            End If
            Me.InvokeAsync("GetTarjetaVirtual", New Object() {Sesion}, Me.GetTarjetaVirtualOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTarjetaVirtualOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTarjetaVirtualCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTarjetaVirtualCompleted(Me, New GetTarjetaVirtualCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCardVitaMedica", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCardVitaMedica(ByVal Sesion As String) As CardVitaMedicaV
            ' Same one-argument shape as GetTarjetaVirtual, but the reply is deserialized into
            ' CardVitaMedicaV, so the two results cannot stand in for each other.
            Dim results() As Object = Me.Invoke("GetCardVitaMedica", New Object() {Sesion})
            Return CType(results(0),CardVitaMedicaV)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCardVitaMedicaAsync(ByVal Sesion As String)
            Me.GetCardVitaMedicaAsync(Sesion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCardVitaMedicaAsync(ByVal Sesion As String, ByVal userState As Object)
            If (Me.GetCardVitaMedicaOperationCompleted Is Nothing) Then
                Me.GetCardVitaMedicaOperationCompleted = AddressOf Me.OnGetCardVitaMedicaOperationCompleted
            End If
            Me.InvokeAsync("GetCardVitaMedica", New Object() {Sesion}, Me.GetCardVitaMedicaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCardVitaMedicaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCardVitaMedicaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCardVitaMedicaCompleted(Me, New GetCardVitaMedicaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetNotificacionMail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNotificacionMail(ByVal Sesion As String, ByVal Modulo As String) As ResponseMailMod
            ' Modulo is sent as plain text alongside the session, with no check on this side that
            ' it names a value the service accepts.
            Dim results() As Object = Me.Invoke("GetNotificacionMail", New Object() {Sesion, Modulo})
            Return CType(results(0),ResponseMailMod)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetNotificacionMailAsync(ByVal Sesion As String, ByVal Modulo As String)
            Me.GetNotificacionMailAsync(Sesion, Modulo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetNotificacionMailAsync(ByVal Sesion As String, ByVal Modulo As String, ByVal userState As Object)
            If (Me.GetNotificacionMailOperationCompleted Is Nothing) Then
                Me.GetNotificacionMailOperationCompleted = AddressOf Me.OnGetNotificacionMailOperationCompleted
            End If
            Me.InvokeAsync("GetNotificacionMail", New Object() {Sesion, Modulo}, Me.GetNotificacionMailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNotificacionMailOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNotificacionMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNotificacionMailCompleted(Me, New GetNotificacionMailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Cancel_Sales_Details", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Cancel_Sales_Details(ByVal Sesion As String, ByVal Pedido As CancelaPedido, ByVal Productos() As CancelProductList) As ResponseCancela
            ' Cancel_Sales_Details sends the CancelaPedido header plus a CancelProductList array,
            ' whereas Cancel_Sales_Folio sends only the header; both replies share the
            ' ResponseCancela type.
            Dim results() As Object = Me.Invoke("Cancel_Sales_Details", New Object() {Sesion, Pedido, Productos})
            Return CType(results(0),ResponseCancela)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Cancel_Sales_DetailsAsync(ByVal Sesion As String, ByVal Pedido As CancelaPedido, ByVal Productos() As CancelProductList)
            Me.Cancel_Sales_DetailsAsync(Sesion, Pedido, Productos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Cancel_Sales_DetailsAsync(ByVal Sesion As String, ByVal Pedido As CancelaPedido, ByVal Productos() As CancelProductList, ByVal userState As Object)
            If (Me.Cancel_Sales_DetailsOperationCompleted Is Nothing) Then
                Me.Cancel_Sales_DetailsOperationCompleted = AddressOf Me.OnCancel_Sales_DetailsOperationCompleted
            End If
            ' The three-element array mirrors the blocking call. Completion raises
            ' Cancel_Sales_DetailsCompleted, not Cancel_Sales_FolioCompleted, even though both
            ' carry a ResponseCancela.
            Me.InvokeAsync("Cancel_Sales_Details", New Object() {Sesion, Pedido, Productos}, Me.Cancel_Sales_DetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancel_Sales_DetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.Cancel_Sales_DetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Cancel_Sales_DetailsCompleted(Me, New Cancel_Sales_DetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Cancel_Sales_Folio", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Cancel_Sales_Folio(ByVal Sesion As String, ByVal Pedido As CancelaPedido) As ResponseCancela
            ' With only the session and the CancelaPedido header in the request, no item-level
            ' data goes on the wire for this cancellation.
            Dim results() As Object = Me.Invoke("Cancel_Sales_Folio", New Object() {Sesion, Pedido})
            Return CType(results(0),ResponseCancela)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Cancel_Sales_FolioAsync(ByVal Sesion As String, ByVal Pedido As CancelaPedido)
            Me.Cancel_Sales_FolioAsync(Sesion, Pedido, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Cancel_Sales_FolioAsync(ByVal Sesion As String, ByVal Pedido As CancelaPedido, ByVal userState As Object)
            If (Me.Cancel_Sales_FolioOperationCompleted Is Nothing) Then
                Me.Cancel_Sales_FolioOperationCompleted = AddressOf Me.OnCancel_Sales_FolioOperationCompleted
            End If
            ' This asynchronous call has its own callback field, separate from
            ' Cancel_Sales_Details, so the two cancellation paths never share completion handling.
            Me.InvokeAsync("Cancel_Sales_Folio", New Object() {Sesion, Pedido}, Me.Cancel_Sales_FolioOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancel_Sales_FolioOperationCompleted(ByVal arg As Object)
            If (Not (Me.Cancel_Sales_FolioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Built from the same four InvokeCompletedEventArgs values as every other handler
                ' here, so a new operation follows the same pattern: a callback field, two Async
                ' overloads, a private handler and a Completed event.
                RaiseEvent Cancel_Sales_FolioCompleted(Me, New Cancel_Sales_FolioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
