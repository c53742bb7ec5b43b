' Wraps a remote SOAP service as a client proxy that exposes seven operations, each in a blocking
' form and an event-based asynchronous form. The blocking method sends its string arguments in
' declared order through the base protocol's Invoke and returns the single string found in the
' RESULTADO element. The asynchronous pair starts the same call with InvokeAsync, routes
' completion through a per-operation callback delegate, and raises a Completed event. That event
' carries an args object whose Result getter rethrows the call's error or cancellation. The proxy
' also tracks whether UseDefaultCredentials was chosen by the caller, so that changing the
' endpoint away from a local host does not override that choice.
Namespace com.calratra.skathi
    
    ''' <summary>
    ''' Client proxy class: each remote operation appears here as a synchronous function, two async
    ''' overloads, a private completion handler, and a public event, all sharing the endpoint and
    ''' credential state held by the base protocol.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="pyxterBinding", [Namespace]:="http://skathi.calratra.com/soap/pyxter")>  _
    Public Class pyxter
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for envio_solicitarAsync. It is created on the first asynchronous
        ''' call and reused by every later one. The other OperationCompleted fields below follow the
        ''' same lazy pattern for their own operations.
        ''' </summary>
        Private envio_solicitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private envio_consultarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private traspasoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Unlike the other delegate fields, this one serves consultar, whose async call sends six
        ''' values with operacion placed before transaccion.
        ''' </summary>
        Private consultarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ventaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves corteAsync; no bolsa or transaccion value is passed for that operation.
        ''' </summary>
        Private corteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultar_saldoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has set UseDefaultCredentials, or when construction started on a
        ''' non-local endpoint. While it is false, the Url setter may turn default credentials off
        ''' by itself.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from application settings. It enables default credentials only when
        ''' that endpoint is on localhost with a port of 1024 or above, and leaves the flag false so
        ''' a later Url change may undo that.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigns through the shadowed Url property, not MyBase.Url, so the credential check
            ' in its setter also runs during construction.
            Me.Url = My.MySettings.Default.LorbeRio_com_calratra_skathi_pyxter
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Goes through the shadowed UseDefaultCredentials setter, which sets the explicit
                ' flag to true; the next line puts it back to false so this value still counts as
                ' automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' On a remote endpoint the credential setting is left as the base class has it and
                ' treated as fixed, so later Url changes never touch it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that each endpoint change can first adjust the automatic
        ''' credential setting.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when all three conditions hold: the current
                ' endpoint is local, the caller never set credentials, and the new endpoint is not
                ' local. Example: the current host is localhost on port 8080, the flag is false,
                ' and the new value names a remote host, so UseDefaultCredentials becomes false.
                ' Moving from localhost:8080 to localhost:9090 keeps it.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to MyBase directly, so the explicit flag stays false and later
                    ' automatic changes remain possible.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base endpoint is replaced only after the old endpoint has been checked,
                ' because that check reads MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by outside code counts as an explicit
        ''' choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' After this, the Url setter never changes credentials again, whatever endpoints
                ' follow.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by Onenvio_solicitarOperationCompleted once envio_solicitarAsync finishes. The
        ''' base class posts completion through the synchronization context captured when the call
        ''' started, so on a UI thread the handlers run on that thread.
        ''' </summary>
        Public Event envio_solicitarCompleted As envio_solicitarCompletedEventHandler
        
        Public Event envio_consultarCompleted As envio_consultarCompletedEventHandler
        
        Public Event traspasoCompleted As traspasoCompletedEventHandler
        
        Public Event consultarCompleted As consultarCompletedEventHandler
        
        Public Event ventaCompleted As ventaCompletedEventHandler
        
        Public Event corteCompleted As corteCompletedEventHandler
        
        Public Event consultar_saldoCompleted As consultar_saldoCompletedEventHandler
        
        ''' <summary>
        ''' Marks the method as an RPC-style SOAP call with empty request and response namespaces.
        ''' The return value is read from the element named RESULTADO.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://skathi.calratra.com/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/envio_solicita"& _ 
            "r", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function envio_solicitar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            ' Invoke serializes the array positionally, so the element order here must match the
            ' parameter order the service declares. Reordering it sends values under the wrong
            ' names.
            Dim results() As Object = Me.Invoke("envio_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, bolsa, destino, sms})
            ' The response has a single element, so index 0 is RESULTADO. A null element gives
            ' Nothing, not an exception.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub envio_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String)
            ' Uses Nothing as userState. Only one such call should be outstanding at a time, since
            ' the base class needs a distinct userState to tell concurrent calls apart and to
            ' cancel them.
            Me.envio_solicitarAsync(instancia, entidad, usuario, transaccion, nodo, bolsa, destino, sms, Nothing)
        End Sub
        
        Public Overloads Sub envio_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String, ByVal userState As Object)
            ' Binds the handler once and keeps it in the field, so repeated calls do not create
            ' new delegates.
            If (Me.envio_solicitarOperationCompleted Is Nothing) Then
                Me.envio_solicitarOperationCompleted = AddressOf Me.Onenvio_solicitarOperationCompleted
            End If
            ' Returns at once. The result, an error, or a cancellation is reported later through
            ' the callback, and userState travels unchanged into the event args for matching and
            ' for CancelAsync.
            Me.InvokeAsync("envio_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, bolsa, destino, sms}, Me.envio_solicitarOperationCompleted, userState)
        End Sub
        
        Private Sub Onenvio_solicitarOperationCompleted(ByVal arg As Object)
            ' Checks the event's backing field, so no args object is built when nobody has
            ' subscribed; the completion is then dropped silently.
            If (Not (Me.envio_solicitarCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs to this callback, so the
                ' cast holds for success, failure and cancellation.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed even when Error or Cancelled is set; the args class reads it
                ' only after checking those states.
                RaiseEvent envio_solicitarCompleted(Me, New envio_solicitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://skathi.calratra.com/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/envio_consultar",  _
             RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function envio_consultar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            ' Sends five values with no bolsa, destino or sms, in the order instancia, entidad,
            ' usuario, transaccion, nodo.
            Dim results() As Object = Me.Invoke("envio_consultar", New Object() {instancia, entidad, usuario, transaccion, nodo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub envio_consultarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String)
            ' Calls the full overload with no userState; see envio_solicitarAsync for the
            ' uniqueness rule.
            Me.envio_consultarAsync(instancia, entidad, usuario, transaccion, nodo, Nothing)
        End Sub
        
        Public Overloads Sub envio_consultarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal userState As Object)
            If (Me.envio_consultarOperationCompleted Is Nothing) Then
                Me.envio_consultarOperationCompleted = AddressOf Me.Onenvio_consultarOperationCompleted
            End If
            Me.InvokeAsync("envio_consultar", New Object() {instancia, entidad, usuario, transaccion, nodo}, Me.envio_consultarOperationCompleted, userState)
        End Sub
        
        Private Sub Onenvio_consultarOperationCompleted(ByVal arg As Object)
            If (Not (Me.envio_consultarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Completion for envio_consultar; its Result getter throws if the call failed or
                ' was cancelled.
                RaiseEvent envio_consultarCompleted(Me, New envio_consultarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://skathi.calratra.com/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/traspaso",  _
             RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function traspaso(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal monto As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            ' The amount travels as a string, exactly as the caller formats it; no numeric check
            ' or conversion happens here.
            Dim results() As Object = Me.Invoke("traspaso", New Object() {instancia, entidad, usuario, transaccion, nodo, bolsa, destino, monto})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub traspasoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal monto As String)
            Me.traspasoAsync(instancia, entidad, usuario, transaccion, nodo, bolsa, destino, monto, Nothing)
        End Sub
        
        Public Overloads Sub traspasoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal monto As String, ByVal userState As Object)
            If (Me.traspasoOperationCompleted Is Nothing) Then
                Me.traspasoOperationCompleted = AddressOf Me.OntraspasoOperationCompleted
            End If
            ' Uses the same argument order as the synchronous traspaso, so both forms send
            ' identical requests.
            Me.InvokeAsync("traspaso", New Object() {instancia, entidad, usuario, transaccion, nodo, bolsa, destino, monto}, Me.traspasoOperationCompleted, userState)
        End Sub
        
        Private Sub OntraspasoOperationCompleted(ByVal arg As Object)
            If (Not (Me.traspasoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes on the outcome of traspasoAsync, with the caller's userState, to
                ' traspasoCompleted subscribers.
                RaiseEvent traspasoCompleted(Me, New traspasoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://skathi.calratra.com/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/consultar",  _
             RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function consultar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal operacion As String, ByVal transaccion As String, ByVal nodo As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            ' Here operacion comes before transaccion, unlike the other operations, where
            ' transaccion follows usuario directly.
            Dim results() As Object = Me.Invoke("consultar", New Object() {instancia, entidad, usuario, operacion, transaccion, nodo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub consultarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal operacion As String, ByVal transaccion As String, ByVal nodo As String)
            Me.consultarAsync(instancia, entidad, usuario, operacion, transaccion, nodo, Nothing)
        End Sub
        
        Public Overloads Sub consultarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal operacion As String, ByVal transaccion As String, ByVal nodo As String, ByVal userState As Object)
            If (Me.consultarOperationCompleted Is Nothing) Then
                Me.consultarOperationCompleted = AddressOf Me.OnconsultarOperationCompleted
            End If
            ' Must keep the same six-value order as consultar, with operacion fourth.
            Me.InvokeAsync("consultar", New Object() {instancia, entidad, usuario, operacion, transaccion, nodo}, Me.consultarOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarCompleted(Me, New consultarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://skathi.calratra.com/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/venta",  _
             RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function venta(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal operador As String, ByVal destino As String, ByVal monto As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            ' Sends operador where traspaso sends bolsa; the other positions match traspaso.
            Dim results() As Object = Me.Invoke("venta", New Object() {instancia, entidad, usuario, transaccion, nodo, operador, destino, monto})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ventaAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal operador As String, ByVal destino As String, ByVal monto As String)
            Me.ventaAsync(instancia, entidad, usuario, transaccion, nodo, operador, destino, monto, Nothing)
        End Sub
        
        Public Overloads Sub ventaAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal operador As String, ByVal destino As String, ByVal monto As String, ByVal userState As Object)
            If (Me.ventaOperationCompleted Is Nothing) Then
                Me.ventaOperationCompleted = AddressOf Me.OnventaOperationCompleted
            End If
            ' Uses the same positional order as venta; monto is again passed as an unparsed
            ' string.
            Me.InvokeAsync("venta", New Object() {instancia, entidad, usuario, transaccion, nodo, operador, destino, monto}, Me.ventaOperationCompleted, userState)
        End Sub
        
        Private Sub OnventaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ventaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reports the outcome of ventaAsync to subscribers together with its userState.
                RaiseEvent ventaCompleted(Me, New ventaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://skathi.calratra.com/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/corte",  _
             RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function corte(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal periodo_inicio As String, ByVal periodo_fin As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            ' The period bounds are strings passed as given. Their format and whether the start
            ' may follow the end are left to the service.
            Dim results() As Object = Me.Invoke("corte", New Object() {instancia, entidad, usuario, nodo, periodo_inicio, periodo_fin})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub corteAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal periodo_inicio As String, ByVal periodo_fin As String)
            Me.corteAsync(instancia, entidad, usuario, nodo, periodo_inicio, periodo_fin, Nothing)
        End Sub
        
        Public Overloads Sub corteAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal periodo_inicio As String, ByVal periodo_fin As String, ByVal userState As Object)
            If (Me.corteOperationCompleted Is Nothing) Then
                Me.corteOperationCompleted = AddressOf Me.OncorteOperationCompleted
            End If
            ' Sends nodo ahead of the two period bounds, matching the synchronous corte.
            Me.InvokeAsync("corte", New Object() {instancia, entidad, usuario, nodo, periodo_inicio, periodo_fin}, Me.corteOperationCompleted, userState)
        End Sub
        
        Private Sub OncorteOperationCompleted(ByVal arg As Object)
            If (Not (Me.corteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reports completion of corteAsync; an unsubscribed event means the result is
                ' discarded.
                RaiseEvent corteCompleted(Me, New corteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://skathi.calratra.com/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/consultar_saldo",  _
             RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function consultar_saldo(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            ' Places bolsa before nodo, the reverse of their order in traspaso and
            ' envio_solicitar.
            Dim results() As Object = Me.Invoke("consultar_saldo", New Object() {instancia, entidad, usuario, bolsa, nodo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub consultar_saldoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String)
            Me.consultar_saldoAsync(instancia, entidad, usuario, bolsa, nodo, Nothing)
        End Sub
        
        Public Overloads Sub consultar_saldoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String, ByVal userState As Object)
            If (Me.consultar_saldoOperationCompleted Is Nothing) Then
                Me.consultar_saldoOperationCompleted = AddressOf Me.Onconsultar_saldoOperationCompleted
            End If
            ' Keeps bolsa fourth and nodo fifth, as in consultar_saldo.
            Me.InvokeAsync("consultar_saldo", New Object() {instancia, entidad, usuario, bolsa, nodo}, Me.consultar_saldoOperationCompleted, userState)
        End Sub
        
        Private Sub Onconsultar_saldoOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultar_saldoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reports completion of consultar_saldoAsync with its userState.
                RaiseEvent consultar_saldoCompleted(Me, New consultar_saldoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels whichever pending async call was started with this userState. Its Completed
        ''' event then reports Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null or empty URL counts as not local, which keeps construction and the Url setter
            ' from parsing it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A non-empty URL that is not a valid absolute URI makes the Uri constructor throw,
            ' and the exception reaches the caller of Url or the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Event args for envio_solicitarCompleted, which holds the raw response array until Result is
    ''' read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class envio_solicitarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw response values from InvokeCompletedEventArgs.Results; index 0 holds RESULTADO.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only the proxy's completion handlers create these.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws first: a TargetInvocationException wrapping Error if
        ''' the call failed, or an InvalidOperationException if it was cancelled. So results(0) is
        ''' read only after a successful call.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class envio_consultarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on failure or cancellation, as in envio_solicitarCompletedEventArgs, and
        ''' otherwise returns RESULTADO as a string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class traspasoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Like the other Result getters, this one checks error and cancellation before indexing
        ''' the results array.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ventaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class corteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultar_saldoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the RESULTADO string of a successful consultar_saldo call, or throws if it
        ''' failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
