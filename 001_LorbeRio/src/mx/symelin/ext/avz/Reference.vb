' Wraps a SOAP web service as a client through the pyxter class, which sends ext_venta,
' ext_traspaso and consultar_saldo calls either blocking through Invoke or queued through
' InvokeAsync, with the endpoint read from application settings. Blocking methods unpack the
' response Object array into a return value and ByRef outputs. Async methods route completion
' through a cached SendOrPostCallback to a private handler that raises a public event carrying a
' CompletedEventArgs object. Each CompletedEventArgs class keeps that results array and exposes
' its slots as typed properties that first rethrow the call's error or cancellation. The class
' also tracks whether UseDefaultCredentials was chosen by the caller, so that leaving a localhost
' endpoint can switch off credentials that were enabled automatically.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.symelin.ext.avz
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class envio_solicitarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response values in the order the service returned them; the array reference is
        ''' stored as passed and its length is not checked until a property reads a slot.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds these args; exception, cancelled and
        ''' userState go to AsyncCompletedEventArgs, which backs Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws TargetInvocationException when the call failed or
                ' InvalidOperationException when it was cancelled, before the results array is
                ' touched, so a failure surfaces here rather than as an indexing error.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 holds the service's return value; CType converts it to String and leaves
                ' Nothing as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultar_envioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as above, with slot 0 for the return value and slot 1 for the DETALLES
        ''' output.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property DETALLES() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 is the second response value; a response with fewer than two values
                ' raises IndexOutOfRangeException here, but only when the call neither failed nor
                ' was cancelled.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
End Namespace

Namespace mx.symelin.ext
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="pyxterBinding", [Namespace]:="http://ext.symelin.mx/soap/pyxter")>  _
    Public Class pyxter
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Built on the first async ext_venta call and reused for every later one, so InvokeAsync
        ''' always reports back through Onext_ventaOperationCompleted.
        ''' </summary>
        Private ext_ventaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazy, per-instance callback cache as above, for ext_traspaso.
        ''' </summary>
        Private ext_traspasoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazy, per-instance callback cache, for consultar_saldo.
        ''' </summary>
        Private consultar_saldoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller assigns UseDefaultCredentials, or when the configured endpoint is
        ''' not local; while it is false, the Url setter may switch default credentials off by
        ''' itself.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Runs through the shadowed Url setter; the base Url is still unset here, so the check
            ' on the old value yields False and the setter only stores the address.
            Me.Url = My.MySettings.Default.LorbeRio_mx_symelin_ext_pyxter
            ' A localhost endpoint on port 1024 or higher gets the process's default credentials
            ' automatically.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the assignment above, whose shadowed setter just set the flag to
                ' True; resetting it marks the credentials as automatic, so a later move to a
                ' remote Url can clear them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Non-local endpoints count as explicitly configured, and nothing sets the flag
                ' back to False, so the Url setter never clears credentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than Overrides, so only calls through a pyxter-typed reference run this
        ''' setter; a reference typed as SoapHttpClientProtocol reaches the base Url directly.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when moving from a localhost endpoint on port
                ' 1024 or higher to a non-local address while they were switched on automatically;
                ' for example, localhost on 8080 moved to a remote host loses them, while a
                ' caller-set value is kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored after the check, because the check must still see the old address in
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also Shadows; any assignment through this property marks the value as caller-chosen,
        ''' which stops the Url setter from changing it.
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
        
        '''<remarks/>
        Public Event ext_ventaCompleted As ext_ventaCompletedEventHandler
        
        '''<remarks/>
        Public Event ext_traspasoCompleted As ext_traspasoCompletedEventHandler
        
        '''<remarks/>
        Public Event consultar_saldoCompleted As consultar_saldoCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/ext_venta", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function ext_venta(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String, ByRef FOLIO_OPERADOR As String, ByRef MOTIVO As String) As <System.Xml.Serialization.SoapElementAttribute("ESTADO")> String
            ' Invoke serializes the seven arguments as an RPC call and returns an Object array
            ' whose slot 0 is the ESTADO return value, followed by the ByRef outputs in
            ' declaration order; a SOAP fault or transport error is thrown from Invoke, leaving
            ' FOLIO_OPERADOR and MOTIVO as the caller passed them.
            Dim results() As Object = Me.Invoke("ext_venta", New Object() {instancia, entidad, usuario, nodo, destino, monto, operador})
            FOLIO_OPERADOR = CType(results(1),String)
            MOTIVO = CType(results(2),String)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ext_ventaAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String)
            ' Passes Nothing as userState; InvokeAsync needs distinct state objects for calls
            ' outstanding at the same time, so overlapping calls through this overload are
            ' rejected.
            Me.ext_ventaAsync(instancia, entidad, usuario, nodo, destino, monto, operador, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ext_ventaAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal operador As String, ByVal userState As Object)
            If (Me.ext_ventaOperationCompleted Is Nothing) Then
                Me.ext_ventaOperationCompleted = AddressOf Me.Onext_ventaOperationCompleted
            End If
            ' Returns at once; the result is posted through the callback to the
            ' SynchronizationContext that was current when the call started, which for UI code
            ' means the UI thread.
            Me.InvokeAsync("ext_venta", New Object() {instancia, entidad, usuario, nodo, destino, monto, operador}, Me.ext_ventaOperationCompleted, userState)
        End Sub
        
        Private Sub Onext_ventaOperationCompleted(ByVal arg As Object)
            ' ext_ventaCompletedEvent is the delegate field Visual Basic declares behind the
            ' event; checking it skips the cast and the args allocation when nobody is subscribed.
            If (Not (Me.ext_ventaCompletedEvent) Is Nothing) Then
                ' arg is the InvokeCompletedEventArgs that InvokeAsync hands to the callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged, so handlers see
                ' a failure only by checking Error or by reading a result property, which rethrows
                ' it.
                RaiseEvent ext_ventaCompleted(Me, New ext_ventaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/ext_traspaso", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function ext_traspaso(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String, ByRef INTENTOS As String, ByRef MOTIVO As String) As <System.Xml.Serialization.SoapElementAttribute("ESTADO")> String
            ' Unpacked as in ext_venta: slot 0 is ESTADO, slot 1 INTENTOS and slot 2 MOTIVO.
            Dim results() As Object = Me.Invoke("ext_traspaso", New Object() {instancia, entidad, usuario, nodo, destino, monto, bolsa})
            INTENTOS = CType(results(1),String)
            MOTIVO = CType(results(2),String)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ext_traspasoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String)
            ' Same Nothing userState as the ext_venta overload, with the same one-pending-call
            ' limit.
            Me.ext_traspasoAsync(instancia, entidad, usuario, nodo, destino, monto, bolsa, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ext_traspasoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal nodo As String, ByVal destino As String, ByVal monto As String, ByVal bolsa As String, ByVal userState As Object)
            If (Me.ext_traspasoOperationCompleted Is Nothing) Then
                Me.ext_traspasoOperationCompleted = AddressOf Me.Onext_traspasoOperationCompleted
            End If
            Me.InvokeAsync("ext_traspaso", New Object() {instancia, entidad, usuario, nodo, destino, monto, bolsa}, Me.ext_traspasoOperationCompleted, userState)
        End Sub
        
        Private Sub Onext_traspasoOperationCompleted(ByVal arg As Object)
            ' Same subscriber check as the ext_venta handler, using the backing field of
            ' ext_traspasoCompleted.
            If (Not (Me.ext_traspasoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ext_traspasoCompleted(Me, New ext_traspasoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP/consultar_saldo", RequestNamespace:="", ResponseNamespace:="")>  _
        Public Function consultar_saldo(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String) As <System.Xml.Serialization.SoapElementAttribute("SALDO")> String
            ' The response carries only the SALDO value, so only slot 0 is read; note that bolsa
            ' precedes nodo in this call's argument order.
            Dim results() As Object = Me.Invoke("consultar_saldo", New Object() {instancia, entidad, usuario, bolsa, nodo})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultar_saldoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String)
            ' Nothing as userState, with the same one-outstanding-call limit as the other
            ' overloads.
            Me.consultar_saldoAsync(instancia, entidad, usuario, bolsa, nodo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultar_saldoAsync(ByVal instancia As String, ByVal entidad As String, ByVal usuario As String, ByVal bolsa As String, ByVal nodo As String, ByVal userState As Object)
            If (Me.consultar_saldoOperationCompleted Is Nothing) Then
                Me.consultar_saldoOperationCompleted = AddressOf Me.Onconsultar_saldoOperationCompleted
            End If
            Me.InvokeAsync("consultar_saldo", New Object() {instancia, entidad, usuario, bolsa, nodo}, Me.consultar_saldoOperationCompleted, userState)
        End Sub
        
        Private Sub Onconsultar_saldoOperationCompleted(ByVal arg As Object)
            ' Same subscriber check and pass-through as the other completion handlers.
            If (Not (Me.consultar_saldoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultar_saldoCompleted(Me, New consultar_saldoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base; userState must be the same object given to the Async overload
            ' so the pending call can be found.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an address as local only when its host is the name localhost and its port is 1024
        ''' or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or the String.Empty reference returns False before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed address, so a bad
            ' setting fails in the constructor or the Url setter rather than at call time.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Examples: localhost on 8080 gives True; localhost with no port uses 80 and gives
            ' False; a numeric loopback address on 8080 gives False because only the host name is
            ' compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ext_ventaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds ESTADO, slot 1 FOLIO_OPERADOR and slot 2 MOTIVO, matching the order
        ''' ext_venta reads them.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property FOLIO_OPERADOR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads slot 1, after the same error and cancellation check as Result.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MOTIVO() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ext_traspasoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds ESTADO, slot 1 INTENTOS and slot 2 MOTIVO, matching ext_traspaso.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property INTENTOS() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MOTIVO() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 2 is the last value; a shorter array raises IndexOutOfRangeException here.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class consultar_saldoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds a single value, SALDO, read from slot 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' As with the other Result properties, a failed or cancelled call throws before
                ' this read.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
