' Wraps a remote SOAP service that sells airtime, transfers balance and reports the account
' balance, in both blocking and event-based forms, and defines the classes that carry each
' asynchronous reply to event handlers. The pyxter proxy reads its endpoint from application
' settings. Its Url and UseDefaultCredentials properties share a flag that decides whether Windows
' credentials stay switched on when the endpoint changes. Each blocking method sends its arguments
' in a fixed order and unpacks the reply array by position. Each Async method queues the same call
' and later raises a Completed event whose arguments class reads that array by the same positions.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.symelin.ext.avz

    ''' <summary>
    ''' Event arguments for a reply made of a single string, which sits at index 0 of the result
    ''' array and is read through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultar_saldoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply values in the order the service returned them; the getters check Error and
        ''' Cancelled first, so a failed call surfaces as an exception rather than as a bad index or
        ''' cast.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can build one; the error, the cancellation flag
        ''' and the caller's state go to the base class, which exposes them as Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error if
                ' the call failed, or an InvalidOperationException if it was cancelled, so
                ' handlers should test Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as the class above: one string reply at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class envio_solicitarCompletedEventArgs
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

    ''' <summary>
    ''' Carries a two-value reply: Result from index 0 and DETALLES from index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultar_envioCompletedEventArgs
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

        ''' <summary>
        ''' Reads index 1, so a reply array with fewer than two elements makes this getter throw
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public ReadOnly Property DETALLES() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
End Namespace

Namespace mx.symelin.ext

    ''' <summary>
    ''' SOAP RPC proxy whose operations all take strings, with empty request and response
    ''' namespaces; any amount is passed as text and is not converted or checked here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="pyxterBinding", [Namespace]:="http://ext.symelin.mx/soap/pyxter")>  _
    Public Class pyxter
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' One completion callback per operation, created on the first Async call and reused by
        ''' later ones.
        ''' </summary>
        Private ext_ventaOperationCompleted As System.Threading.SendOrPostCallback

        Private ext_traspasoOperationCompleted As System.Threading.SendOrPostCallback

        Private consultar_saldoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Becomes True once a credential mode counts as chosen, either by the caller or by the
        ''' constructor for a non-local endpoint; while it is False, the Url setter may switch
        ''' default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' Endpoint comes from the application settings, so it can be changed in configuration
            ' without touching this class.
            Me.Url = My.MySettings.Default.TimbradoDicom_mx_symelin_ext_pyxter
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through the shadowed property also sets the flag to True, so the next line
                ' must follow it to mark the choice as implicit; a later switch to a remote URL
                ' can then turn credentials off again.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the credential mode is left at the base class default and
                ' marked as chosen, so the Url setter never changes it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows rather than Overrides: this check runs only through a pyxter-typed reference,
        ''' while a SoapHttpClientProtocol-typed reference reaches the base Url directly.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: built with a localhost URL on port 8080, the proxy has credentials on
                ' and the flag False, so assigning a remote URL turns them off. If the caller had
                ' set UseDefaultCredentials themselves, the flag is True and their choice stays.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment, even of the current value, marks the mode as explicit, and the Url
        ''' setter stops touching it from then on.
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
        ''' Raised from the completion callbacks; VB backs each event with a hidden field named with
        ''' an Event suffix, which those callbacks test for subscribers.
        ''' </summary>
        Public Event ext_ventaCompleted As ext_ventaCompletedEventHandler

        Public Event ext_traspasoCompleted As ext_traspasoCompletedEventHandler

        Public Event consultar_saldoCompleted As consultar_saldoCompletedEventHandler

        ''' <summary>
        ''' Invoke maps the object array to the service parameters by position, so their order here
        ''' must match the service. The reply array holds ESTADO at 0, FOLIO_OPERADOR at 1 and
        ''' MOTIVO at 2. A SOAP fault comes back as a SoapException and a transport failure as a
        ''' WebException.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/ext_venta", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function ext_venta(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String, <System.Xml.Serialization.SoapElementAttribute("FOLIO_OPERADOR")> ByRef FOLIO_OPERADOR As String, <System.Xml.Serialization.SoapElementAttribute("MOTIVO")> ByRef MOTIVO As String) As <System.Xml.Serialization.SoapElementAttribute("ESTADO")> String
            ' The ByRef parameters are outputs only; their incoming values are never sent.
            Dim results() As Object = Me.Invoke("ext_venta", New Object() {instancia, entidad, usuario, nodo, destino, monto, operador})
            FOLIO_OPERADOR = CType(results(1),String)
            MOTIVO = CType(results(2),String)
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ext_ventaAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String)
            Me.ext_ventaAsync(instancia, entidad, usuario, nodo, destino, monto, operador, Nothing)
        End Sub

        ''' <summary>
        ''' The base class tracks pending calls by userState, so a non-Nothing state must not match
        ''' another call still pending on this proxy; it comes back unchanged as UserState in the
        ''' event.
        ''' </summary>
        Public Overloads Sub ext_ventaAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String, ByVal userState As Object)
            If (Me.ext_ventaOperationCompleted Is Nothing) Then
                Me.ext_ventaOperationCompleted = AddressOf Me.Onext_ventaOperationCompleted
            End If
            ' Returns at once. The completion is posted to the synchronization context that was
            ' current here, so a call made from a Windows Forms UI thread raises its event on that
            ' thread.
            Me.InvokeAsync("ext_venta", New Object() {instancia, entidad, usuario, nodo, destino, monto, operador}, Me.ext_ventaOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when the reply arrives or the call fails; with no subscribers the outcome is
        ''' discarded.
        ''' </summary>
        Private Sub Onext_ventaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ext_ventaCompletedEvent) Is Nothing) Then
                ' The base class's results array is passed on unchanged, so the event arguments
                ' read it by the same positions as the blocking ext_venta.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ext_ventaCompleted(Me, New ext_ventaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as ext_venta, but bolsa is sent last and the reply holds INTENTOS at index 1
        ''' where ext_venta returns a folio.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/ext_traspaso", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function ext_traspaso(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String, <System.Xml.Serialization.SoapElementAttribute("INTENTOS")> ByRef INTENTOS As String, <System.Xml.Serialization.SoapElementAttribute("MOTIVO")> ByRef MOTIVO As String) As <System.Xml.Serialization.SoapElementAttribute("ESTADO")> String
            Dim results() As Object = Me.Invoke("ext_traspaso", New Object() {instancia, entidad, usuario, nodo, destino, monto, bolsa})
            INTENTOS = CType(results(1),String)
            MOTIVO = CType(results(2),String)
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ext_traspasoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String)
            Me.ext_traspasoAsync(instancia, entidad, usuario, nodo, destino, monto, bolsa, Nothing)
        End Sub

        Public Overloads Sub ext_traspasoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String, ByVal userState As Object)
            If (Me.ext_traspasoOperationCompleted Is Nothing) Then
                Me.ext_traspasoOperationCompleted = AddressOf Me.Onext_traspasoOperationCompleted
            End If
            ' The argument array must keep the same order as the blocking ext_traspaso, because
            ' both go to the same service operation.
            Me.InvokeAsync("ext_traspaso", New Object() {instancia, entidad, usuario, nodo, destino, monto, bolsa}, Me.ext_traspasoOperationCompleted, userState)
        End Sub

        Private Sub Onext_traspasoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ext_traspasoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ext_traspasoCompleted(Me, New ext_traspasoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike the other two operations, bolsa is sent before nodo here; the reply carries only
        ''' SALDO, at index 0.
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
            ' Shares the argument order of the blocking consultar_saldo; the balance text later
            ' appears as Result in the event arguments.
            Me.InvokeAsync("consultar_saldo", New Object() {instancia, entidad, usuario, bolsa, nodo}, Me.consultar_saldoOperationCompleted, userState)
        End Sub

        Private Sub Onconsultar_saldoOperationCompleted(ByVal arg As Object)
            If (Not (Me.consultar_saldoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultar_saldoCompleted(Me, New consultar_saldoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending call that was started with this same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' True only when the host is localhost, in any letter case, and the port is 1024 or
        ''' higher: port 8080 gives True, while the default HTTP port 80 gives False. Nothing gives
        ''' False, and text that is not an absolute URI makes the Uri constructor throw
        ''' UriFormatException.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Event arguments for ext_venta, whose positions mirror its ByRef outputs: Result (ESTADO) at
    ''' 0, FOLIO_OPERADOR at 1 and MOTIVO at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ext_ventaCompletedEventArgs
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

        Public ReadOnly Property FOLIO_OPERADOR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property MOTIVO() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event arguments for ext_traspaso: Result (ESTADO) at 0, INTENTOS at 1 and MOTIVO at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ext_traspasoCompletedEventArgs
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

        Public ReadOnly Property INTENTOS() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property MOTIVO() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event arguments for consultar_saldo in this namespace; Result is the SALDO value from index
    ''' 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultar_saldoCompletedEventArgs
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

End Namespace
