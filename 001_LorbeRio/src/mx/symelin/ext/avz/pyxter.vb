' A SOAP RPC client proxy for seven remote operations, each offered as a blocking call and as an
' event-based asynchronous call, on top of SoapHttpClientProtocol. A blocking call packs its
' arguments into an object array in parameter order, passes it to Invoke, and reads the return
' value and any output values back by position from the results array. An asynchronous call caches
' a completion callback on first use and hands the same array to InvokeAsync. When the call
' finishes, a private handler wraps the outcome in an operation-specific event-args class and
' raises the operation's event. The shadowed Url and UseDefaultCredentials properties share one
' flag. With it, default credentials that were switched on for a local endpoint are switched off
' again when the proxy is pointed elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.symelin.ext.avz
    
    ''' <summary>
    ''' The binding name and namespace identify the SOAP binding these operations belong to.
    ''' DebuggerStepThrough makes the debugger step over this class's members rather than into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="pyxterBinding", [Namespace]:="http://ext.symelin.mx/soap/pyxter")>  _
    Public Class pyxter
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one cached callback per operation, including the six fields below. Each stays
        ''' Nothing until that operation's first asynchronous call, which points it at the matching
        ''' private handler. Later calls reuse the same delegate.
        ''' </summary>
        Private traspaso_solicitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private venta_solicitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cargo_solicitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultar_solicitudOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultar_saldoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private envio_solicitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultar_envioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were turned on automatically for a local endpoint.
        ''' Any explicit set of UseDefaultCredentials, or a non-local endpoint at construction,
        ''' makes it true, and then the Url setter never changes credentials on its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings. It is assigned through the shadowed
            ' Url setter, which checks the current base URL before storing the new one.
            Me.Url = Global.LorbeRio.My.MySettings.Default.LorbeRio_mx_symelin_ext1_pyxter
            ' A string that is not an absolute URI makes the Uri constructor inside
            ' IsLocalFileSystemWebService throw, so construction fails for such a setting.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which marks the flag true as a side
                ' effect.
                Me.UseDefaultCredentials = true
                ' This must run after the line above. It resets the flag so that these credentials
                ' count as automatic and can later be cleared by the Url setter.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the flag is set so that later Url changes leave
                ' UseDefaultCredentials untouched.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three conditions hold: the old URL is
                ' local, credentials were set automatically, and the new URL is not local.
                ' Example: constructed with a localhost URL on port 8080, default credentials are
                ' on and the flag is false; assigning a URL on another host then switches them
                ' off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The base property is set directly, bypassing the shadowed setter, so the
                    ' flag stays false.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is stored only after the check, because the check must read the old
                ' value.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment, even one that repeats the current value, marks the credentials
                ' as explicitly chosen and stops the Url setter from clearing them.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event below is raised only by its operation's private completion handler, and only
        ''' for calls started through the matching Async method.
        ''' </summary>
        Public Event traspaso_solicitarCompleted As traspaso_solicitarCompletedEventHandler
        
        Public Event venta_solicitarCompleted As venta_solicitarCompletedEventHandler
        
        Public Event cargo_solicitarCompleted As cargo_solicitarCompletedEventHandler
        
        Public Event consultar_solicitudCompleted As consultar_solicitudCompletedEventHandler
        
        Public Event consultar_saldoCompleted As consultar_saldoCompletedEventHandler
        
        Public Event envio_solicitarCompleted As envio_solicitarCompletedEventHandler
        
        Public Event consultar_envioCompleted As consultar_envioCompletedEventHandler
        
        ''' <summary>
        ''' RPC style with empty request and response namespaces. The first string is the SOAP
        ''' action sent with the request, and the return value is read from the RESULTADO element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/traspaso_solicitar", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function traspaso_solicitar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            ' Invoke finds the method by this name and serialises the array against its
            ' parameters, so the array order must match the parameter order. A SOAP fault from the
            ' server surfaces as an exception here.
            Dim results() As Object = Me.Invoke("traspaso_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, destino, monto, bolsa})
            ' Position 0 of the results holds the return value; CType of Nothing yields Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so the completed event carries no caller token and
        ''' this call cannot be singled out for CancelAsync.
        ''' </summary>
        Public Overloads Sub traspaso_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String)
            Me.traspaso_solicitarAsync(instancia, entidad, usuario, transaccion, nodo, destino, monto, bolsa, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState object comes back in the event args and is the key CancelAsync uses to
        ''' find this call.
        ''' </summary>
        Public Overloads Sub traspaso_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String, ByVal userState As Object)
            If (Me.traspaso_solicitarOperationCompleted Is Nothing) Then
                Me.traspaso_solicitarOperationCompleted = AddressOf Me.Ontraspaso_solicitarOperationCompleted
            End If
            ' The argument array must match the blocking overload's order, since both are
            ' serialised against the same attributed method.
            Me.InvokeAsync("traspaso_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, destino, monto, bolsa}, Me.traspaso_solicitarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync completes. It does nothing if no handler is attached, so a call
        ''' with no subscriber finishes silently, errors included.
        ''' </summary>
        Private Sub Ontraspaso_solicitarOperationCompleted(ByVal arg As Object)
            ' traspaso_solicitarCompletedEvent is the hidden backing field that Visual Basic
            ' creates for the event, tested here for subscribers.
            If (Not (Me.traspaso_solicitarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, error, cancellation and user state are passed through unchanged.
                ' Reading Result on the event args rethrows any error instead of returning a
                ' value.
                RaiseEvent traspaso_solicitarCompleted(Me, New traspaso_solicitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern as traspaso_solicitar, except that the last argument is operador instead of
        ''' bolsa. The reply is read from RESULTADO.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/venta_solicitar", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function venta_solicitar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            Dim results() As Object = Me.Invoke("venta_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, destino, monto, operador})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub venta_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String)
            Me.venta_solicitarAsync(instancia, entidad, usuario, transaccion, nodo, destino, monto, operador, Nothing)
        End Sub
        
        Public Overloads Sub venta_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String, ByVal userState As Object)
            If (Me.venta_solicitarOperationCompleted Is Nothing) Then
                Me.venta_solicitarOperationCompleted = AddressOf Me.Onventa_solicitarOperationCompleted
            End If
            ' The order is instancia through monto, then operador. It must stay in step with the
            ' blocking venta_solicitar.
            Me.InvokeAsync("venta_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, destino, monto, operador}, Me.venta_solicitarOperationCompleted, userState)
        End Sub
        
        Private Sub Onventa_solicitarOperationCompleted(ByVal arg As Object)
            If (Not (Me.venta_solicitarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent venta_solicitarCompleted(Me, New venta_solicitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes nine arguments, with motivo placed before bolsa and destino and sms last. The
        ''' reply is read from RESULTADO.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/cargo_solicitar", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function cargo_solicitar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal motivo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            Dim results() As Object = Me.Invoke("cargo_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, motivo, bolsa, destino, sms})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub cargo_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal motivo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String)
            Me.cargo_solicitarAsync(instancia, entidad, usuario, transaccion, nodo, motivo, bolsa, destino, sms, Nothing)
        End Sub
        
        Public Overloads Sub cargo_solicitarAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal motivo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String, ByVal userState As Object)
            If (Me.cargo_solicitarOperationCompleted Is Nothing) Then
                Me.cargo_solicitarOperationCompleted = AddressOf Me.Oncargo_solicitarOperationCompleted
            End If
            ' The nine values go in the same order as the blocking overload.
            Me.InvokeAsync("cargo_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, motivo, bolsa, destino, sms}, Me.cargo_solicitarOperationCompleted, userState)
        End Sub
        
        Private Sub Oncargo_solicitarOperationCompleted(ByVal arg As Object)
            If (Not (Me.cargo_solicitarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cargo_solicitarCompleted(Me, New cargo_solicitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the ESTADO element and fills two output parameters from the FOLIO_OPERADOR and
        ''' MOTIVO elements of the same reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/consultar_solicitud", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function consultar_solicitud(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal operacion As String, ByVal transaccion As String, ByVal nodo As String, <System.Xml.Serialization.SoapElementAttribute("FOLIO_OPERADOR")> ByRef FOLIO_OPERADOR As String, <System.Xml.Serialization.SoapElementAttribute("MOTIVO")> ByRef MOTIVO As String) As <System.Xml.Serialization.SoapElementAttribute("ESTADO")> String
            ' Only the six input values are sent. The ByRef parameters are outputs only, so
            ' whatever the caller puts in them is overwritten, not transmitted.
            Dim results() As Object = Me.Invoke("consultar_solicitud", New Object() {instancia, entidad, usuario, operacion, transaccion, nodo})
            ' The results order is fixed: 0 is ESTADO, 1 is FOLIO_OPERADOR, 2 is MOTIVO.
            FOLIO_OPERADOR = CType(results(1),String)
            MOTIVO = CType(results(2),String)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub consultar_solicitudAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal operacion As String, ByVal transaccion As String, ByVal nodo As String)
            Me.consultar_solicitudAsync(instancia, entidad, usuario, operacion, transaccion, nodo, Nothing)
        End Sub
        
        Public Overloads Sub consultar_solicitudAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal operacion As String, ByVal transaccion As String, ByVal nodo As String, ByVal userState As Object)
            If (Me.consultar_solicitudOperationCompleted Is Nothing) Then
                Me.consultar_solicitudOperationCompleted = AddressOf Me.Onconsultar_solicitudOperationCompleted
            End If
            ' The output values are not passed. In asynchronous use they are read from the event
            ' args' FOLIO_OPERADOR and MOTIVO properties instead.
            Me.InvokeAsync("consultar_solicitud", New Object() {instancia, entidad, usuario, operacion, transaccion, nodo}, Me.consultar_solicitudOperationCompleted, userState)
        End Sub
        
        Private Sub Onconsultar_solicitudOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultar_solicitudCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultar_solicitudCompleted(Me, New consultar_solicitudCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes five values and returns the SALDO element as a string, left unparsed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/consultar_saldo", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function consultar_saldo(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String) As <System.Xml.Serialization.SoapElementAttribute("SALDO")> String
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
            ' The argument order is instancia, entidad, usuario, bolsa, nodo.
            Me.InvokeAsync("consultar_saldo", New Object() {instancia, entidad, usuario, bolsa, nodo}, Me.consultar_saldoOperationCompleted, userState)
        End Sub
        
        Private Sub Onconsultar_saldoOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultar_saldoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultar_saldoCompleted(Me, New consultar_saldoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like cargo_solicitar without motivo: eight values ending in bolsa, destino and sms. The
        ''' reply is read from RESULTADO.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/envio_solicitar", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function envio_solicitar(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal bolsa As String, ByVal destino As String, ByVal sms As String) As <System.Xml.Serialization.SoapElementAttribute("RESULTADO")> String
            Dim results() As Object = Me.Invoke("envio_solicitar", New Object() {instancia, entidad, usuario, transaccion, nodo, bolsa, destino, sms})
            Return CType(results(0),String)
        End Function
        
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
                RaiseEvent envio_solicitarCompleted(Me, New envio_solicitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the ESTADO element and fills DETALLES from the same reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/consultar_envio", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function consultar_envio(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, <System.Xml.Serialization.SoapElementAttribute("DETALLES")> ByRef DETALLES As String) As <System.Xml.Serialization.SoapElementAttribute("ESTADO")> String
            ' DETALLES is output only and is not included in the request array.
            Dim results() As Object = Me.Invoke("consultar_envio", New Object() {instancia, entidad, usuario, transaccion, nodo})
            ' Position 1 of the results holds DETALLES; position 0 holds ESTADO.
            DETALLES = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub consultar_envioAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String)
            Me.consultar_envioAsync(instancia, entidad, usuario, transaccion, nodo, Nothing)
        End Sub
        
        Public Overloads Sub consultar_envioAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal transaccion As String, ByVal nodo As String, ByVal userState As Object)
            If (Me.consultar_envioOperationCompleted Is Nothing) Then
                Me.consultar_envioOperationCompleted = AddressOf Me.Onconsultar_envioOperationCompleted
            End If
            Me.InvokeAsync("consultar_envio", New Object() {instancia, entidad, usuario, transaccion, nodo}, Me.consultar_envioOperationCompleted, userState)
        End Sub
        
        Private Sub Onconsultar_envioOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultar_envioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultar_envioCompleted(Me, New consultar_envioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class. userState must be the same object passed to one of the Async
        ''' overloads, or no pending call matches.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed string makes this constructor throw a UriFormatException
            ' instead of returning false.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous traspaso_solicitar call. It keeps the raw results
    ''' array, and its property checks for errors before indexing into it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class traspaso_solicitarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend so only code in this assembly, such as the proxy's completion handler, can create
        ''' it. results may be Nothing when the call failed.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so the array below is read only
                ' after a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous venta_solicitar call; the single value is RESULTADO
    ''' at position 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class venta_solicitarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reached only after the error check passes, so results holds the reply values.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous cargo_solicitar call; the single value is RESULTADO
    ''' at position 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cargo_solicitarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reached only after the error check passes, so results holds the reply values.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the three values of a consultar_solicitud reply, using the same positions as the
    ''' blocking call: 0 is ESTADO, 1 is FOLIO_OPERADOR, 2 is MOTIVO.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultar_solicitudCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Result holds ESTADO here, not RESULTADO.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The output value that the blocking call returns through its ByRef FOLIO_OPERADOR
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property FOLIO_OPERADOR() As String
            Get
                ' Each property repeats the error check, so reading any one of them after a
                ' failure throws.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The output value that the blocking call returns through its ByRef MOTIVO parameter.
        ''' </summary>
        Public ReadOnly Property MOTIVO() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous consultar_saldo call; Result is the SALDO string at
    ''' position 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultar_saldoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' results may be Nothing when the call failed. Result guards against that with its error
        ''' check before indexing.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returned as text, exactly as the blocking consultar_saldo returns it.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
