Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.symelin.ext.avz
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="pyxterBinding", [Namespace]:="http://ext.symelin.mx/soap/pyxter")>  _
    Partial Public Class pyxter
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each SendOrPostCallback field caches the delegate to one operation's private completion
        ''' handler. It stays Nothing until that operation's first asynchronous call, and the same
        ''' delegate is reused for every later call on this proxy.
        ''' </summary>
        Private traspaso_solicitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private venta_solicitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cargo_solicitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultar_solicitudOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultar_saldoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private envio_solicitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultar_envioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credentials choice counts as deliberate. That happens either through the
        ''' shadowing UseDefaultCredentials property or because the constructor's starting URL was
        ''' not local. The Url setter reads it to decide whether to undo the automatic local
        ''' default.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The endpoint is read from the application settings entry. A caller can still replace
            ' it per instance through the Url property afterwards.
            Me.Url = My.MySettings.Default.TimbradoDicom_mx_symelin_ext_avz_pyxter
            ' When the settings URL points at localhost on a port of 1024 or above, default
            ' credentials are switched on but the choice stays marked automatic, so it can be
            ' reversed. Any other URL marks the choice as explicit.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the line above. Assigning through the shadowing
                ' UseDefaultCredentials setter sets the flag to True, and resetting it here is
                ' what keeps the local default reversible.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving from a local endpoint to a non-local one can clear
        ''' credentials the proxy switched on by itself.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, the credentials were
                ' not chosen explicitly, and the new URL is not local. Example: a proxy built on a
                ' localhost settings URL is later pointed at a remote host, so default credentials
                ' are switched off. If the caller had set UseDefaultCredentials in between, they
                ' would stay as set. AndAlso means the new value is only parsed when the first two
                ' conditions hold.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes through MyBase rather than the shadowing property so that this
                    ' automatic reset does not mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here, even of the current value, marks the choice explicit, so later Url
        ''' changes leave the credentials alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised once for each finished asynchronous call of its operation
        ''' and carries that operation's typed arguments. With no subscriber, the outcome of the
        ''' call is dropped.
        ''' </summary>
        Public Event traspaso_solicitarCompleted As traspaso_solicitarCompletedEventHandler
        
        Public Event venta_solicitarCompleted As venta_solicitarCompletedEventHandler
        
        Public Event cargo_solicitarCompleted As cargo_solicitarCompletedEventHandler
        
        Public Event consultar_solicitudCompleted As consultar_solicitudCompletedEventHandler
        
        Public Event consultar_saldoCompleted As consultar_saldoCompletedEventHandler
        
        Public Event envio_solicitarCompleted As envio_solicitarCompletedEventHandler
        
        Public Event consultar_envioCompleted As consultar_envioCompletedEventHandler
        
        ''' <summary>
        ''' RPC-style call whose request and response elements use an empty namespace. Every value,
        ''' amounts included, travels as a string, and the RESULTADO element comes back unparsed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/traspaso_solicitar", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function traspaso_solicitar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            ' The argument array must list the values in the same order as the parameters above. A
            ' SOAP fault or transport failure is thrown from Invoke instead of being returned.
            Dim results() As Object = Me.Invoke("traspaso_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, destino, monto, bolsa})
            ' Index 0 holds the return value. This operation has no out parameters, so no other
            ' element is read.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so the completion event's UserState will be Nothing.
        ''' </summary>
        Public Overloads Sub traspaso_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String)
            Me.traspaso_solicitarAsync(instancia, entidad, usuario, transaccion, nodo, destino, monto, bolsa, Nothing)
        End Sub
        
        Public Overloads Sub traspaso_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String, ByVal userState As Object)
            ' Creating the callback only when it is Nothing keeps one delegate per proxy instead
            ' of allocating a new one on every call.
            If (Me.traspaso_solicitarOperationCompleted Is Nothing) Then
                Me.traspaso_solicitarOperationCompleted = AddressOf Me.Ontraspaso_solicitarOperationCompleted
            End If
            ' InvokeAsync returns at once. When the exchange ends, the cached callback receives an
            ' InvokeCompletedEventArgs holding the results, error, cancellation flag and the
            ' userState passed here.
            Me.InvokeAsync("traspaso_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, destino, monto, bolsa}, Me.traspaso_solicitarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the generic InvokeCompletedEventArgs into the operation's typed arguments and
        ''' raises the public event.
        ''' </summary>
        Private Sub Ontraspaso_solicitarOperationCompleted(ByVal arg As Object)
            ' traspaso_solicitarCompletedEvent is the backing delegate Visual Basic creates for
            ' the event. When it is Nothing nobody listens, so the cast and allocation are skipped
            ' and the outcome, including any error, is discarded.
            If (Not (Me.traspaso_solicitarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors are not thrown at this point. They travel inside the arguments and are
                ' thrown only when a handler reads Result.
                RaiseEvent traspaso_solicitarCompleted(Me, New traspaso_solicitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same eight-string shape as traspaso_solicitar, except that the last argument is operador
        ''' instead of bolsa. The result is again the RESULTADO string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/venta_solicitar", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function venta_solicitar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            Dim results() As Object = Me.Invoke("venta_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, destino, monto, operador})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub venta_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String)
            Me.venta_solicitarAsync(instancia, entidad, usuario, transaccion, nodo, destino, monto, operador, Nothing)
        End Sub
        
        Public Overloads Sub venta_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String, ByVal userState As Object)
            ' Same lazy single-delegate pattern, pointing at the handler that raises
            ' venta_solicitarCompleted.
            If (Me.venta_solicitarOperationCompleted Is Nothing) Then
                Me.venta_solicitarOperationCompleted = AddressOf Me.Onventa_solicitarOperationCompleted
            End If
            Me.InvokeAsync("venta_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, destino, monto, operador}, Me.venta_solicitarOperationCompleted, userState)
        End Sub
        
        Private Sub Onventa_solicitarOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the finished sale's result and any error are dropped here.
            If (Not (Me.venta_solicitarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent venta_solicitarCompleted(Me, New venta_solicitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes nine strings. After nodo the order is motivo, bolsa, destino, sms, which differs
        ''' from traspaso_solicitar. The array below must keep this order, because values are sent
        ''' in array order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/cargo_solicitar", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function cargo_solicitar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal motivo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            Dim results() As Object = Me.Invoke("cargo_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, motivo, bolsa, destino, sms})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub cargo_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal motivo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String)
            Me.cargo_solicitarAsync(instancia, entidad, usuario, transaccion, nodo, motivo, bolsa, destino, sms, Nothing)
        End Sub
        
        Public Overloads Sub cargo_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal motivo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String, ByVal userState As Object)
            If (Me.cargo_solicitarOperationCompleted Is Nothing) Then
                Me.cargo_solicitarOperationCompleted = AddressOf Me.Oncargo_solicitarOperationCompleted
            End If
            ' The nine values go into the request array in the same order as the synchronous call.
            Me.InvokeAsync("cargo_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, motivo, bolsa, destino, sms}, Me.cargo_solicitarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds cargo_solicitarCompletedEventArgs, whose Result throws if the call failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub Oncargo_solicitarOperationCompleted(ByVal arg As Object)
            If (Not (Me.cargo_solicitarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cargo_solicitarCompleted(Me, New cargo_solicitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends six strings and receives three values: the ESTADO return plus FOLIO_OPERADOR and
        ''' MOTIVO through the ByRef parameters. Whatever the caller puts into those two before the
        ''' call is never sent, because they are not in the request array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/consultar_solicitud", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function consultar_solicitud(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal operacion As String, ByVal transaccion As String, ByVal nodo As String, ByRef FOLIO_OPERADOR As String, ByRef MOTIVO As String) As <System.Xml.Serialization.SoapElementAttribute("ESTADO")> String
            Dim results() As Object = Me.Invoke("consultar_solicitud", New Object() {instancia, entidad, usuario, operacion, transaccion, nodo})
            ' Out values follow the return value in the results array: index 1 is FOLIO_OPERADOR,
            ' index 2 is MOTIVO, and index 0 is the return value.
            FOLIO_OPERADOR = CType(results(1),String)
            MOTIVO = CType(results(2),String)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The asynchronous form has no ByRef parameters. The two extra values are read instead
        ''' from consultar_solicitudCompletedEventArgs once the call completes.
        ''' </summary>
        Public Overloads Sub consultar_solicitudAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal operacion As String, ByVal transaccion As String, ByVal nodo As String)
            Me.consultar_solicitudAsync(instancia, entidad, usuario, operacion, transaccion, nodo, Nothing)
        End Sub
        
        Public Overloads Sub consultar_solicitudAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal operacion As String, ByVal transaccion As String, ByVal nodo As String, ByVal userState As Object)
            If (Me.consultar_solicitudOperationCompleted Is Nothing) Then
                Me.consultar_solicitudOperationCompleted = AddressOf Me.Onconsultar_solicitudOperationCompleted
            End If
            ' The request array holds only the six inputs, matching the synchronous call.
            Me.InvokeAsync("consultar_solicitud", New Object() {instancia, entidad, usuario, operacion, transaccion, nodo}, Me.consultar_solicitudOperationCompleted, userState)
        End Sub
        
        Private Sub Onconsultar_solicitudOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultar_solicitudCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole results array is handed over, so the event arguments can expose
                ' indices 1 and 2 as well as the return value.
                RaiseEvent consultar_solicitudCompleted(Me, New consultar_solicitudCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the SALDO element as a string without parsing it; callers convert it themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/consultar_saldo", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function consultar_saldo(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String) As <System.Xml.Serialization.SoapElementAttribute("SALDO")> String
            ' Five inputs with bolsa before nodo. The position of nodo differs from the operations
            ' above, so the array order must follow this signature.
            Dim results() As Object = Me.Invoke("consultar_saldo", New Object() {instancia, entidad, usuario, bolsa, nodo})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub consultar_saldoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String)
            Me.consultar_saldoAsync(instancia, entidad, usuario, bolsa, nodo, Nothing)
        End Sub
        
        Public Overloads Sub consultar_saldoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String, ByVal userState As Object)
            If (Me.consultar_saldoOperationCompleted Is Nothing) Then
                Me.consultar_saldoOperationCompleted = AddressOf Me.Onconsultar_saldoOperationCompleted
            End If
            Me.InvokeAsync("consultar_saldo", New Object() {instancia, entidad, usuario, bolsa, nodo}, Me.consultar_saldoOperationCompleted, userState)
        End Sub
        
        Private Sub Onconsultar_saldoOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultar_saldoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached; otherwise the balance is discarded.
                RaiseEvent consultar_saldoCompleted(Me, New consultar_saldoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eight strings, with bolsa, destino and sms after nodo. Returns the RESULTADO string
        ''' unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/envio_solicitar", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function envio_solicitar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            Dim results() As Object = Me.Invoke("envio_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, bolsa, destino, sms})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub envio_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String)
            Me.envio_solicitarAsync(instancia, entidad, usuario, transaccion, nodo, bolsa, destino, sms, Nothing)
        End Sub
        
        Public Overloads Sub envio_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String, ByVal userState As Object)
            If (Me.envio_solicitarOperationCompleted Is Nothing) Then
                Me.envio_solicitarOperationCompleted = AddressOf Me.Onenvio_solicitarOperationCompleted
            End If
            Me.InvokeAsync("envio_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, bolsa, destino, sms}, Me.envio_solicitarOperationCompleted, userState)
        End Sub
        
        Private Sub Onenvio_solicitarOperationCompleted(ByVal arg As Object)
            If (Not (Me.envio_solicitarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached; otherwise the outcome is discarded.
                RaiseEvent envio_solicitarCompleted(Me, New envio_solicitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns ESTADO and fills DETALLES from the response. The incoming value of DETALLES is
        ''' ignored, because it is not part of the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/consultar_envio", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function consultar_envio(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByRef DETALLES As String) As <System.Xml.Serialization.SoapElementAttribute("ESTADO")> String
            Dim results() As Object = Me.Invoke("consultar_envio", New Object() {instancia, entidad, usuario, transaccion, nodo})
            ' Index 1 carries DETALLES; index 0 is the ESTADO return value.
            DETALLES = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub consultar_envioAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String)
            Me.consultar_envioAsync(instancia, entidad, usuario, transaccion, nodo, Nothing)
        End Sub
        
        ''' <summary>
        ''' No DETALLES parameter in the asynchronous form. Both values reach the caller only
        ''' through the completion event's arguments.
        ''' </summary>
        Public Overloads Sub consultar_envioAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal userState As Object)
            If (Me.consultar_envioOperationCompleted Is Nothing) Then
                Me.consultar_envioOperationCompleted = AddressOf Me.Onconsultar_envioOperationCompleted
            End If
            Me.InvokeAsync("consultar_envio", New Object() {instancia, entidad, usuario, transaccion, nodo}, Me.consultar_envioOperationCompleted, userState)
        End Sub
        
        Private Sub Onconsultar_envioOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultar_envioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached, carrying the full results array with
                ' both values.
                RaiseEvent consultar_envioCompleted(Me, New consultar_envioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes straight to the base method. Cancelling a pending call by its userState makes its
        ''' completion report Cancelled, and reading Result from those arguments then throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Counts a URL as local only when it is an absolute URI whose host is the text localhost,
        ''' in any letter case, and whose port is 1024 or above. Both the constructor and the Url
        ''' setter use it.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local, so it never triggers or reverses the automatic
            ' credentials choice.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Any other string that is not an absolute URI makes the Uri constructor throw
            ' UriFormatException. The exception propagates out of the proxy constructor or the Url
            ' setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Examples: localhost on port 8080 counts as local. Localhost on the default port 80
            ' does not. A loopback IP address on port 8080 does not either, because the host is
            ' compared as text and not resolved.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class traspaso_solicitarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw results array from the invocation. Index 0 is the RESULTADO string.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Only code in this assembly can create these; the proxy's completion handler is the
        ''' caller shown.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of reading results when the transfer failed or was cancelled. The
                ' failure is wrapped in TargetInvocationException; cancellation raises
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class venta_solicitarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the results of one venta_solicitar call; index 0 is its RESULTADO string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as the other Result properties, so a failed or cancelled sale never
                ' yields a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cargo_solicitarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the results of one cargo_solicitar call; only index 0 is exposed.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled charge before results(0) is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultar_solicitudCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds three values for consultar_solicitud: ESTADO at 0, FOLIO_OPERADOR at 1 and MOTIVO
        ''' at 2.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Result is the ESTADO value and is guarded like the other properties.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Reads index 1, the same position the synchronous method copies into its ByRef
        ''' FOLIO_OPERADOR. It checks for error or cancellation first.
        ''' </summary>
        Public ReadOnly Property FOLIO_OPERADOR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Reads index 2, the value the synchronous method returns through its ByRef MOTIVO, behind
        ''' the same error check.
        ''' </summary>
        Public ReadOnly Property MOTIVO() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
End Namespace
