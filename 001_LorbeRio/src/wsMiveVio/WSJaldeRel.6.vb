' Wraps a set of remote SOAP operations so the rest of the program can call them like ordinary
' methods, each in a blocking form and a callback form. A blocking call hands its arguments, in
' declared order, to the inherited Invoke. Invoke sends the request, waits for the reply and
' returns the decoded values, and the first of those values is cast to the declared result type. A
' callback call first stores a per-operation delegate field if none is set yet. It then starts the
' request through InvokeAsync with an optional caller token and later lands in a private handler
' that turns the framework's completion arguments into an operation-specific event. The delegate
' fields and the event backing fields are shared by every call made on one instance, so one
' instance serves many concurrent callback calls through the same handlers.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsMiveVio
    
    Partial Public Class WSJaldeRel
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PreCancel_SalesRFP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PreCancel_SalesRFP(ByVal Sesion As String, ByVal Pedido As CancelaPedido) As ResponseCancela
            ' Invoke finds the operation by this name string, so it must stay equal to the
            ' method's own name. The array positions must follow the parameter list, with the
            ' session first and the order second. A fault returned by the server surfaces as an
            ' exception thrown from this call, not as a returned value.
            Dim results() As Object = Me.Invoke("PreCancel_SalesRFP", New Object() {Sesion, Pedido})
            ' The first slot of the returned array holds the operation's return value. If that
            ' slot is Nothing, CType passes Nothing through for this reference type, so callers
            ' should be ready for a Nothing result.
            Return CType(results(0),ResponseCancela)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PreCancel_SalesRFPAsync(ByVal Sesion As String, ByVal Pedido As CancelaPedido)
            ' Forwards with Nothing as the token, so every completion raised for this form reports
            ' a UserState of Nothing. Concurrent calls made this way cannot be told apart by token
            ' in the handler.
            Me.PreCancel_SalesRFPAsync(Sesion, Pedido, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PreCancel_SalesRFPAsync(ByVal Sesion As String, ByVal Pedido As CancelaPedido, ByVal userState As Object)
            ' The completion delegate is built on the first callback call and reused by every
            ' later call on the same instance. All pending calls of this operation therefore share
            ' one handler.
            If (Me.PreCancel_SalesRFPOperationCompleted Is Nothing) Then
                Me.PreCancel_SalesRFPOperationCompleted = AddressOf Me.OnPreCancel_SalesRFPOperationCompleted
            End If
            ' Returns at once without waiting for the reply. The reply is delivered later through
            ' the stored delegate, and userState is handed back unchanged so the handler can match
            ' the reply to this particular call.
            Me.InvokeAsync("PreCancel_SalesRFP", New Object() {Sesion, Pedido}, Me.PreCancel_SalesRFPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's completion object for this operation and republishes it as the
        ''' operation's own event with typed arguments.
        ''' </summary>
        Private Sub OnPreCancel_SalesRFPOperationCompleted(ByVal arg As Object)
            ' PreCancel_SalesRFPCompletedEvent is the backing field the language creates for the
            ' PreCancel_SalesRFPCompleted event. When no handler is attached the field is Nothing,
            ' and the reply is dropped without building any event arguments.
            If (Not (Me.PreCancel_SalesRFPCompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync passing this type to its callback. Any other
                ' object arriving here would throw InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied exactly as received, so a
                ' failed or cancelled call still raises the event. A handler must check Error and
                ' Cancelled before it reads the result.
                RaiseEvent PreCancel_SalesRFPCompleted(Me, New PreCancel_SalesRFPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Reversa_CardRFP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Reversa_CardRFP(ByVal Sesion As String, ByVal NoTarjeta As String) As ResponseReversa
            ' Sends the session and the card number as two wrapped elements in this order. Both
            ' are strings, so swapping them in the array would raise no error but would send each
            ' value under the other parameter's name.
            Dim results() As Object = Me.Invoke("Reversa_CardRFP", New Object() {Sesion, NoTarjeta})
            ' The first result is cast to ResponseReversa. A Nothing reply passes through as
            ' Nothing, while an object of another type would throw here.
            Return CType(results(0),ResponseReversa)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Reversa_CardRFPAsync(ByVal Sesion As String, ByVal NoTarjeta As String)
            ' Convenience overload that supplies Nothing as the token.
            Me.Reversa_CardRFPAsync(Sesion, NoTarjeta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Reversa_CardRFPAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal userState As Object)
            ' The delegate is created lazily here rather than per call, so its identity stays the
            ' same across repeated calls on this instance.
            If (Me.Reversa_CardRFPOperationCompleted Is Nothing) Then
                Me.Reversa_CardRFPOperationCompleted = AddressOf Me.OnReversa_CardRFPOperationCompleted
            End If
            ' Starts the reversal request in the background. The session and card number go in the
            ' same order as in the blocking form, and userState comes back unchanged in the
            ' completion event.
            Me.InvokeAsync("Reversa_CardRFP", New Object() {Sesion, NoTarjeta}, Me.Reversa_CardRFPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback target for the reversal request; it runs when InvokeAsync reports completion,
        ''' whether the call succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnReversa_CardRFPOperationCompleted(ByVal arg As Object)
            ' Skips all work when Reversa_CardRFPCompleted has no subscribers, because its
            ' implicit backing field is then Nothing.
            If (Not (Me.Reversa_CardRFPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw completion data in Reversa_CardRFPCompletedEventArgs, so
                ' subscribers receive the reversal outcome together with any error, the
                ' cancellation flag and the caller's token.
                RaiseEvent Reversa_CardRFPCompleted(Me, New Reversa_CardRFPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoDevolucionProductos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoDevolucionProductos(ByVal sesion As String, ByVal skuProductos() As String) As ResponseGetInfoDevolucionesProductos
            ' The SKU array travels as one parameter, so every SKU reaches the server in a single
            ' request. Two SKUs, for example, produce one call whose second element holds both
            ' values.
            Dim results() As Object = Me.Invoke("GetInfoDevolucionProductos", New Object() {sesion, skuProductos})
            ' Reads the decoded reply from slot zero and casts it to
            ' ResponseGetInfoDevolucionesProductos.
            Return CType(results(0),ResponseGetInfoDevolucionesProductos)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoDevolucionProductosAsync(ByVal sesion As String, ByVal skuProductos() As String)
            ' Delegates to the three-argument overload with a Nothing token.
            Me.GetInfoDevolucionProductosAsync(sesion, skuProductos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoDevolucionProductosAsync(ByVal sesion As String, ByVal skuProductos() As String, ByVal userState As Object)
            ' The handler for product-return lookups is attached only once per instance and is
            ' shared by all pending lookups.
            If (Me.GetInfoDevolucionProductosOperationCompleted Is Nothing) Then
                Me.GetInfoDevolucionProductosOperationCompleted = AddressOf Me.OnGetInfoDevolucionProductosOperationCompleted
            End If
            ' Queues the lookup with the same two-element argument array as the blocking form; the
            ' caller continues immediately.
            Me.InvokeAsync("GetInfoDevolucionProductos", New Object() {sesion, skuProductos}, Me.GetInfoDevolucionProductosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for GetInfoDevolucionProductosAsync.
        ''' </summary>
        Private Sub OnGetInfoDevolucionProductosOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to GetInfoDevolucionProductosCompleted, the completed reply is
            ' discarded here.
            If (Not (Me.GetInfoDevolucionProductosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the results array, error, cancellation flag and token unchanged into the
                ' typed event arguments, so nothing is filtered before subscribers see it.
                RaiseEvent GetInfoDevolucionProductosCompleted(Me, New GetInfoDevolucionProductosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoMessages", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoMessages(ByVal sesion As String) As ResponseGetInfoMessages
            ' Only the session is sent, so the argument array has exactly one element, matching
            ' the single parameter.
            Dim results() As Object = Me.Invoke("GetInfoMessages", New Object() {sesion})
            ' Slot zero holds the decoded messages response.
            Return CType(results(0),ResponseGetInfoMessages)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoMessagesAsync(ByVal sesion As String)
            ' Forwards with Nothing as the token.
            Me.GetInfoMessagesAsync(sesion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoMessagesAsync(ByVal sesion As String, ByVal userState As Object)
            ' The shared completion delegate for message requests is created on the first
            ' asynchronous call only.
            If (Me.GetInfoMessagesOperationCompleted Is Nothing) Then
                Me.GetInfoMessagesOperationCompleted = AddressOf Me.OnGetInfoMessagesOperationCompleted
            End If
            ' Starts the message request; the single-element argument array must stay in step with
            ' the blocking form's array.
            Me.InvokeAsync("GetInfoMessages", New Object() {sesion}, Me.GetInfoMessagesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the completion of a message request into the GetInfoMessagesCompleted event.
        ''' </summary>
        Private Sub OnGetInfoMessagesOperationCompleted(ByVal arg As Object)
            ' Nothing is raised unless GetInfoMessagesCompleted has at least one handler attached.
            If (Not (Me.GetInfoMessagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the message result through GetInfoMessagesCompletedEventArgs
                ' and should consult Error before reading it.
                RaiseEvent GetInfoMessagesCompleted(Me, New GetInfoMessagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetReposicionesCadena", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReposicionesCadena(ByVal Sesion As String) As ResponseReposiciones
            ' Returns the same result type as GetReposicionesSucursal with the same single session
            ' argument. Only the operation name differs, and that name alone selects which remote
            ' action runs.
            Dim results() As Object = Me.Invoke("GetReposicionesCadena", New Object() {Sesion})
            ' Casts slot zero to ResponseReposiciones, which is shared with the branch-level
            ' query.
            Return CType(results(0),ResponseReposiciones)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetReposicionesCadenaAsync(ByVal Sesion As String)
            ' Forwards with a Nothing token.
            Me.GetReposicionesCadenaAsync(Sesion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetReposicionesCadenaAsync(ByVal Sesion As String, ByVal userState As Object)
            ' Builds the completion delegate on first use; later calls on this instance reuse it.
            If (Me.GetReposicionesCadenaOperationCompleted Is Nothing) Then
                Me.GetReposicionesCadenaOperationCompleted = AddressOf Me.OnGetReposicionesCadenaOperationCompleted
            End If
            ' Begins the chain-level request asynchronously; the outcome arrives through
            ' GetReposicionesCadenaCompleted.
            Me.InvokeAsync("GetReposicionesCadena", New Object() {Sesion}, Me.GetReposicionesCadenaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetReposicionesCadenaOperationCompleted(ByVal arg As Object)
            ' The event's backing field is Nothing while no handler is attached, and in that case
            ' no event arguments are created.
            If (Not (Me.GetReposicionesCadenaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses its own event arguments type even though the result type matches the
                ' branch-level call, so handlers for the two queries stay separate.
                RaiseEvent GetReposicionesCadenaCompleted(Me, New GetReposicionesCadenaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetReposicionesSucursal", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReposicionesSucursal(ByVal Sesion As String) As ResponseReposiciones
            ' Same argument shape as GetReposicionesCadena but a different operation name, so
            ' swapping the name strings would quietly call the other remote action.
            Dim results() As Object = Me.Invoke("GetReposicionesSucursal", New Object() {Sesion})
            ' Slot zero is cast to the shared ResponseReposiciones type.
            Return CType(results(0),ResponseReposiciones)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetReposicionesSucursalAsync(ByVal Sesion As String)
            ' Forwards with Nothing as the token.
            Me.GetReposicionesSucursalAsync(Sesion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetReposicionesSucursalAsync(ByVal Sesion As String, ByVal userState As Object)
            ' Lazily attaches the branch-level completion handler once per instance.
            If (Me.GetReposicionesSucursalOperationCompleted Is Nothing) Then
                Me.GetReposicionesSucursalOperationCompleted = AddressOf Me.OnGetReposicionesSucursalOperationCompleted
            End If
            ' Starts the branch-level request and returns without waiting for the reply.
            Me.InvokeAsync("GetReposicionesSucursal", New Object() {Sesion}, Me.GetReposicionesSucursalOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetReposicionesSucursalOperationCompleted(ByVal arg As Object)
            ' The event is raised only if someone has subscribed to
            ' GetReposicionesSucursalCompleted.
            If (Not (Me.GetReposicionesSucursalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, cancellation and token are passed through with the results, unchanged.
                RaiseEvent GetReposicionesSucursalCompleted(Me, New GetReposicionesSucursalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TestConnect", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestConnect() As Boolean
            ' New Object(-1) {} declares an upper bound of -1, which gives an array of zero
            ' elements. That empty array matches an operation that takes no parameters.
            Dim results() As Object = Me.Invoke("TestConnect", New Object(-1) {})
            ' If slot zero were Nothing, CType would convert it to False instead of throwing. A
            ' False result can therefore mean either a negative reply or no value at all.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub TestConnectAsync()
            ' Supplies Nothing as the token for the parameterless connectivity check.
            Me.TestConnectAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub TestConnectAsync(ByVal userState As Object)
            ' The connectivity-check delegate is created once and reused by every later check on
            ' this instance.
            If (Me.TestConnectOperationCompleted Is Nothing) Then
                Me.TestConnectOperationCompleted = AddressOf Me.OnTestConnectOperationCompleted
            End If
            ' Sends the same empty argument array as the blocking form; only the token
            ' distinguishes one pending check from another.
            Me.InvokeAsync("TestConnect", New Object(-1) {}, Me.TestConnectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for TestConnectAsync.
        ''' </summary>
        Private Sub OnTestConnectOperationCompleted(ByVal arg As Object)
            ' Stops here when TestConnectCompleted has no handlers attached.
            If (Not (Me.TestConnectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean outcome reaches subscribers through TestConnectCompletedEventArgs,
                ' together with any error that occurred during the call.
                RaiseEvent TestConnectCompleted(Me, New TestConnectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TestService", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestService() As ResponseTest
            ' Also sends an empty argument array, but unlike TestConnect it decodes the reply as
            ' ResponseTest rather than a Boolean.
            Dim results() As Object = Me.Invoke("TestService", New Object(-1) {})
            ' A Nothing in slot zero yields a Nothing ResponseTest rather than an exception.
            Return CType(results(0),ResponseTest)
        End Function
        
        '''<remarks/>
        Public Overloads Sub TestServiceAsync()
            ' Forwards with a Nothing token.
            Me.TestServiceAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub TestServiceAsync(ByVal userState As Object)
            ' Creates the service-test delegate on first use only.
            If (Me.TestServiceOperationCompleted Is Nothing) Then
                Me.TestServiceOperationCompleted = AddressOf Me.OnTestServiceOperationCompleted
            End If
            ' Starts the service test in the background with no parameters.
            Me.InvokeAsync("TestService", New Object(-1) {}, Me.TestServiceOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestServiceOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when TestServiceCompleted has no subscribers.
            If (Not (Me.TestServiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in TestServiceCompletedEventArgs for subscribers.
                RaiseEvent TestServiceCompleted(Me, New TestServiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCurpList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCurpList(ByVal Sesion As String, ByVal Nombres As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Genero As String, ByVal Fecha_Nacimiento As Date, ByVal Estado As String) As ResponseCurpList
            ' Seven values are sent in parameter order, from the session to the state.
            ' Fecha_Nacimiento is serialized as a full date and time value, so any time part set
            ' on the Date is sent along with the day. Reordering the name fields in the array
            ' would send each one under the wrong element.
            Dim results() As Object = Me.Invoke("GetCurpList", New Object() {Sesion, Nombres, ApellidoPaterno, ApellidoMaterno, Genero, Fecha_Nacimiento, Estado})
            ' Casts slot zero to ResponseCurpList.
            Return CType(results(0),ResponseCurpList)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCurpListAsync(ByVal Sesion As String, ByVal Nombres As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Genero As String, ByVal Fecha_Nacimiento As Date, ByVal Estado As String)
            ' Passes all seven values through unchanged and adds a Nothing token.
            Me.GetCurpListAsync(Sesion, Nombres, ApellidoPaterno, ApellidoMaterno, Genero, Fecha_Nacimiento, Estado, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCurpListAsync(ByVal Sesion As String, ByVal Nombres As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Genero As String, ByVal Fecha_Nacimiento As Date, ByVal Estado As String, ByVal userState As Object)
            ' The delegate for this lookup is created on the first callback call and then shared
            ' by all pending lookups.
            If (Me.GetCurpListOperationCompleted Is Nothing) Then
                Me.GetCurpListOperationCompleted = AddressOf Me.OnGetCurpListOperationCompleted
            End If
            ' The argument array must mirror the blocking form exactly, including the position of
            ' the Date value sixth.
            Me.InvokeAsync("GetCurpList", New Object() {Sesion, Nombres, ApellidoPaterno, ApellidoMaterno, Genero, Fecha_Nacimiento, Estado}, Me.GetCurpListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetCurpListAsync.
        ''' </summary>
        Private Sub OnGetCurpListOperationCompleted(ByVal arg As Object)
            ' Does nothing while GetCurpListCompleted has no subscribers.
            If (Not (Me.GetCurpListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the list result, error, cancellation flag and token in
                ' GetCurpListCompletedEventArgs.
                RaiseEvent GetCurpListCompleted(Me, New GetCurpListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Get_MedicoCedula", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_MedicoCedula(ByVal Sesion As String, ByVal Cedula As String) As CedulasMedicos
            ' Returns the same CedulasMedicos type as Get_CATMEDICOS with identical arguments, so
            ' the operation name string is the only thing that picks the remote action.
            Dim results() As Object = Me.Invoke("Get_MedicoCedula", New Object() {Sesion, Cedula})
            ' Slot zero holds the decoded CedulasMedicos value, or Nothing if the reply carried
            ' none.
            Return CType(results(0),CedulasMedicos)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_MedicoCedulaAsync(ByVal Sesion As String, ByVal Cedula As String)
            ' Forwards with Nothing as the token.
            Me.Get_MedicoCedulaAsync(Sesion, Cedula, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_MedicoCedulaAsync(ByVal Sesion As String, ByVal Cedula As String, ByVal userState As Object)
            ' Attaches the completion handler for this lookup once per instance.
            If (Me.Get_MedicoCedulaOperationCompleted Is Nothing) Then
                Me.Get_MedicoCedulaOperationCompleted = AddressOf Me.OnGet_MedicoCedulaOperationCompleted
            End If
            ' Starts the lookup and returns immediately; the result arrives through
            ' Get_MedicoCedulaCompleted.
            Me.InvokeAsync("Get_MedicoCedula", New Object() {Sesion, Cedula}, Me.Get_MedicoCedulaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_MedicoCedulaOperationCompleted(ByVal arg As Object)
            ' Raises nothing while Get_MedicoCedulaCompleted has no handler attached.
            If (Not (Me.Get_MedicoCedulaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments carry the raw results array, which subscribers read
                ' only after checking Error and Cancelled.
                RaiseEvent Get_MedicoCedulaCompleted(Me, New Get_MedicoCedulaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IngresarMedico", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IngresarMedico(ByVal sesion As String, ByVal medico As RequestActivarMedico) As ResponseActivaMedico
            ' medico is serialized as a nested element built from the public members of
            ' RequestActivarMedico, so only those members reach the server.
            Dim results() As Object = Me.Invoke("IngresarMedico", New Object() {sesion, medico})
            ' Casts slot zero to ResponseActivaMedico.
            Return CType(results(0),ResponseActivaMedico)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IngresarMedicoAsync(ByVal sesion As String, ByVal medico As RequestActivarMedico)
            ' Forwards with Nothing as the token.
            Me.IngresarMedicoAsync(sesion, medico, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IngresarMedicoAsync(ByVal sesion As String, ByVal medico As RequestActivarMedico, ByVal userState As Object)
            ' The registration delegate is created on the first asynchronous call and reused
            ' afterwards.
            If (Me.IngresarMedicoOperationCompleted Is Nothing) Then
                Me.IngresarMedicoOperationCompleted = AddressOf Me.OnIngresarMedicoOperationCompleted
            End If
            ' Sends the session and the request object in the same order as the blocking form.
            Me.InvokeAsync("IngresarMedico", New Object() {sesion, medico}, Me.IngresarMedicoOperationCompleted, userState)
        End Sub
        
        Private Sub OnIngresarMedicoOperationCompleted(ByVal arg As Object)
            ' Skips work when IngresarMedicoCompleted has no subscribers.
            If (Not (Me.IngresarMedicoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Delivers the registration outcome and any error to subscribers through
                ' IngresarMedicoCompletedEventArgs.
                RaiseEvent IngresarMedicoCompleted(Me, New IngresarMedicoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransferBenef", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransferBenef(ByVal sesion As String, ByVal tarjetapremium As String, ByVal idpacpremium As String, ByVal tarjetaoro As String, ByVal idpacoro As String) As ResponseUpdatePatient
            ' Four identifiers follow the session in a fixed order: premium card, premium id, oro
            ' card, oro id. All are strings, so misordering them sends values under the wrong
            ' names without any error. TransferVentas uses the same shape under another operation
            ' name.
            Dim results() As Object = Me.Invoke("TransferBenef", New Object() {sesion, tarjetapremium, idpacpremium, tarjetaoro, idpacoro})
            ' Slot zero is cast to ResponseUpdatePatient, the same result type TransferVentas
            ' uses.
            Return CType(results(0),ResponseUpdatePatient)
        End Function
        
        '''<remarks/>
        Public Overloads Sub TransferBenefAsync(ByVal sesion As String, ByVal tarjetapremium As String, ByVal idpacpremium As String, ByVal tarjetaoro As String, ByVal idpacoro As String)
            ' Passes the five values through and adds a Nothing token.
            Me.TransferBenefAsync(sesion, tarjetapremium, idpacpremium, tarjetaoro, idpacoro, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub TransferBenefAsync(ByVal sesion As String, ByVal tarjetapremium As String, ByVal idpacpremium As String, ByVal tarjetaoro As String, ByVal idpacoro As String, ByVal userState As Object)
            ' Creates the transfer delegate on first use only.
            If (Me.TransferBenefOperationCompleted Is Nothing) Then
                Me.TransferBenefOperationCompleted = AddressOf Me.OnTransferBenefOperationCompleted
            End If
            ' Starts the transfer asynchronously with the same five-element array as the blocking
            ' form.
            Me.InvokeAsync("TransferBenef", New Object() {sesion, tarjetapremium, idpacpremium, tarjetaoro, idpacoro}, Me.TransferBenefOperationCompleted, userState)
        End Sub
        
        Private Sub OnTransferBenefOperationCompleted(ByVal arg As Object)
            ' Nothing is raised unless TransferBenefCompleted has subscribers.
            If (Not (Me.TransferBenefCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the transfer outcome, error and token in
                ' TransferBenefCompletedEventArgs.
                RaiseEvent TransferBenefCompleted(Me, New TransferBenefCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransferVentas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransferVentas(ByVal sesion As String, ByVal tarjetapremium As String, ByVal idpacpremium As String, ByVal tarjetaoro As String, ByVal idpacoro As String) As ResponseUpdatePatient
            ' Identical arguments and result type to TransferBenef, so the operation name string
            ' is the only thing that routes the request to a different remote action.
            Dim results() As Object = Me.Invoke("TransferVentas", New Object() {sesion, tarjetapremium, idpacpremium, tarjetaoro, idpacoro})
            ' Casts slot zero to the shared ResponseUpdatePatient type.
            Return CType(results(0),ResponseUpdatePatient)
        End Function
        
        '''<remarks/>
        Public Overloads Sub TransferVentasAsync(ByVal sesion As String, ByVal tarjetapremium As String, ByVal idpacpremium As String, ByVal tarjetaoro As String, ByVal idpacoro As String)
            ' Forwards with Nothing as the token.
            Me.TransferVentasAsync(sesion, tarjetapremium, idpacpremium, tarjetaoro, idpacoro, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub TransferVentasAsync(ByVal sesion As String, ByVal tarjetapremium As String, ByVal idpacpremium As String, ByVal tarjetaoro As String, ByVal idpacoro As String, ByVal userState As Object)
            ' The delegate for this transfer is attached lazily, once per instance.
            If (Me.TransferVentasOperationCompleted Is Nothing) Then
                Me.TransferVentasOperationCompleted = AddressOf Me.OnTransferVentasOperationCompleted
            End If
            ' Starts the request in the background; the card and id order must match the blocking
            ' form.
            Me.InvokeAsync("TransferVentas", New Object() {sesion, tarjetapremium, idpacpremium, tarjetaoro, idpacoro}, Me.TransferVentasOperationCompleted, userState)
        End Sub
        
        Private Sub OnTransferVentasOperationCompleted(ByVal arg As Object)
            ' Ends here if TransferVentasCompleted has no handlers.
            If (Not (Me.TransferVentasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in TransferVentasCompletedEventArgs.
                RaiseEvent TransferVentasCompleted(Me, New TransferVentasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Get_CATMEDICOS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_CATMEDICOS(ByVal Sesion As String, ByVal Cedula As String) As CedulasMedicos
            ' Same parameters and result type as Get_MedicoCedula; the two calls are distinguished
            ' remotely only by the operation name.
            Dim results() As Object = Me.Invoke("Get_CATMEDICOS", New Object() {Sesion, Cedula})
            ' Slot zero is cast to CedulasMedicos.
            Return CType(results(0),CedulasMedicos)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_CATMEDICOSAsync(ByVal Sesion As String, ByVal Cedula As String)
            ' Forwards with a Nothing token.
            Me.Get_CATMEDICOSAsync(Sesion, Cedula, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_CATMEDICOSAsync(ByVal Sesion As String, ByVal Cedula As String, ByVal userState As Object)
            ' Builds the catalog-lookup delegate once per instance.
            If (Me.Get_CATMEDICOSOperationCompleted Is Nothing) Then
                Me.Get_CATMEDICOSOperationCompleted = AddressOf Me.OnGet_CATMEDICOSOperationCompleted
            End If
            ' Starts the catalog lookup and returns without waiting.
            Me.InvokeAsync("Get_CATMEDICOS", New Object() {Sesion, Cedula}, Me.Get_CATMEDICOSOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_CATMEDICOSOperationCompleted(ByVal arg As Object)
            ' Skipped while Get_CATMEDICOSCompleted has no subscribers.
            If (Not (Me.Get_CATMEDICOSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Delivers the result through Get_CATMEDICOSCompletedEventArgs.
                RaiseEvent Get_CATMEDICOSCompleted(Me, New Get_CATMEDICOSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Get_CedulasMedico", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_CedulasMedico(ByVal Sesion As String, ByVal Cedula As String) As MedicosCedulas
            ' Takes the same two strings as Get_MedicoCedula but decodes the reply as
            ' MedicosCedulas, a different result type.
            Dim results() As Object = Me.Invoke("Get_CedulasMedico", New Object() {Sesion, Cedula})
            ' Casts slot zero to MedicosCedulas.
            Return CType(results(0),MedicosCedulas)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_CedulasMedicoAsync(ByVal Sesion As String, ByVal Cedula As String)
            ' Forwards with Nothing as the token.
            Me.Get_CedulasMedicoAsync(Sesion, Cedula, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_CedulasMedicoAsync(ByVal Sesion As String, ByVal Cedula As String, ByVal userState As Object)
            ' Attaches the completion delegate for this lookup on first use.
            If (Me.Get_CedulasMedicoOperationCompleted Is Nothing) Then
                Me.Get_CedulasMedicoOperationCompleted = AddressOf Me.OnGet_CedulasMedicoOperationCompleted
            End If
            ' Queues the lookup with the session and cedula in declared order.
            Me.InvokeAsync("Get_CedulasMedico", New Object() {Sesion, Cedula}, Me.Get_CedulasMedicoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_CedulasMedicoOperationCompleted(ByVal arg As Object)
            ' Returns without raising when Get_CedulasMedicoCompleted has no handler.
            If (Not (Me.Get_CedulasMedicoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the MedicosCedulas outcome through the typed event
                ' arguments.
                RaiseEvent Get_CedulasMedicoCompleted(Me, New Get_CedulasMedicoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetColoniasList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetColoniasList(ByVal Sesion As String, ByVal cp As String) As ResponseColoniasList
            ' cp is passed as a String, so a value with leading zeros is sent exactly as given
            ' rather than as a number.
            Dim results() As Object = Me.Invoke("GetColoniasList", New Object() {Sesion, cp})
            ' Casts slot zero to ResponseColoniasList.
            Return CType(results(0),ResponseColoniasList)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetColoniasListAsync(ByVal Sesion As String, ByVal cp As String)
            ' Forwards with a Nothing token.
            Me.GetColoniasListAsync(Sesion, cp, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetColoniasListAsync(ByVal Sesion As String, ByVal cp As String, ByVal userState As Object)
            ' The colonies delegate is created once and shared by all pending requests on this
            ' instance.
            If (Me.GetColoniasListOperationCompleted Is Nothing) Then
                Me.GetColoniasListOperationCompleted = AddressOf Me.OnGetColoniasListOperationCompleted
            End If
            ' Starts the request asynchronously with the session and postal code in order.
            Me.InvokeAsync("GetColoniasList", New Object() {Sesion, cp}, Me.GetColoniasListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetColoniasListOperationCompleted(ByVal arg As Object)
            ' Does nothing while GetColoniasListCompleted has no subscribers.
            If (Not (Me.GetColoniasListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The list result, error and token reach subscribers unchanged.
                RaiseEvent GetColoniasListCompleted(Me, New GetColoniasListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDireccionList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDireccionList(ByVal Sesion As String, ByVal cp As String) As InfoPacientecp
            ' Takes the same inputs as GetColoniasList but decodes the reply as InfoPacientecp.
            Dim results() As Object = Me.Invoke("GetDireccionList", New Object() {Sesion, cp})
            ' Slot zero is cast to InfoPacientecp, or stays Nothing if the reply carried no value.
            Return CType(results(0),InfoPacientecp)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDireccionListAsync(ByVal Sesion As String, ByVal cp As String)
            ' Forwards with Nothing as the token, like the other two-argument callback forms.
            Me.GetDireccionListAsync(Sesion, cp, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDireccionListAsync(ByVal Sesion As String, ByVal cp As String, ByVal userState As Object)
            ' The delegate for address lookups is stored on the first call and then reused.
            If (Me.GetDireccionListOperationCompleted Is Nothing) Then
                Me.GetDireccionListOperationCompleted = AddressOf Me.OnGetDireccionListOperationCompleted
            End If
            ' Starts the address lookup and returns at once. The outcome goes only to the delegate
            ' held in GetDireccionListOperationCompleted, with userState passed back unchanged.
            Me.InvokeAsync("GetDireccionList", New Object() {Sesion, cp}, Me.GetDireccionListOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
