' Wraps a remote SOAP service with four operations that each take an authentication token and a
' few strings and return one string. The CancelacionRetencion class sends each call either
' synchronously through Invoke, taking the first element of the returned object array as the
' reply, or asynchronously through InvokeAsync. Async completion arrives at a private
' OnXxxOperationCompleted handler, which copies the outcome into a typed event-args object and
' raises the matching Completed event. The Url and UseDefaultCredentials shadows share one flag,
' so default credentials switched on automatically for a localhost endpoint are dropped when the
' URL moves elsewhere, unless a caller set them.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsCancelacionRetenc
    
    ''' <summary>
    ''' Client proxy whose endpoint, timeouts and credentials come from the SoapHttpClientProtocol
    ''' base; this class only adds the operation wrappers and the credential bookkeeping tied to the
    ''' URL.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CancelacionRetencionEndpoint", [Namespace]:="http://tempuri.org/")>  _
    Public Class CancelacionRetencion
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Built on the first CancelaUnoAsync call and reused for every later one, so each async
        ''' call does not allocate a new delegate.
        ''' </summary>
        Private CancelaUnoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelaUnoCSDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelacionMasivaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaAcuseCancelacionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were turned on by the constructor for a localhost
        ''' endpoint; any direct set of UseDefaultCredentials makes it true for good.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigned through the shadowing Url setter, so the credential check there runs even
            ' for the initial endpoint.
            Me.Url = Global.LorbeRio.My.MySettings.Default.LorbeRio_wsCancelacionRetenc_CancelacionRetencion
            ' For a localhost endpoint the property setter first marks the flag true, so the next
            ' line has to run after it to record the choice as automatic rather than the caller's.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint counts as explicit, so later Url changes never
                ' alter UseDefaultCredentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are removed only when moving from a local endpoint to a
                ' non-local one with automatic credentials; e.g. from localhost port 8080 to a
                ' remote host clears them, while localhost 8080 to localhost 9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Goes to MyBase directly so the flag stays false and a later move back and
                    ' forth behaves the same way.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any caller assignment, even of the current value, stops the Url setter from
                ' overriding the choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event CancelaUnoCompleted As CancelaUnoCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelaUnoCSDCompleted As CancelaUnoCSDCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelacionMasivaCompleted As CancelacionMasivaCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaAcuseCancelacionCompleted As ConsultaAcuseCancelacionCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ICancelacionRetencion/CancelaUno", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelaUno(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tokenAutenticacion As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal xmlCancelacion As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            ' Invoke matches array elements to this method's parameters by position, so the order
            ' here must follow the signature; it blocks until the reply arrives and throws on SOAP
            ' faults or transport errors.
            Dim results() As Object = Me.Invoke("CancelaUno", New Object() {tokenAutenticacion, xmlCancelacion})
            ' The reply element may be nil, so the result can be Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelaUnoAsync(ByVal tokenAutenticacion As String, ByVal xmlCancelacion As String)
            ' Passes Nothing as userState, so such calls cannot be told apart by state in the
            ' completed event or in CancelAsync.
            Me.CancelaUnoAsync(tokenAutenticacion, xmlCancelacion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelaUnoAsync(ByVal tokenAutenticacion As String, ByVal xmlCancelacion As String, ByVal userState As Object)
            ' Only the first call pays for creating the callback; the same delegate then serves
            ' every pending CancelaUno call.
            If (Me.CancelaUnoOperationCompleted Is Nothing) Then
                Me.CancelaUnoOperationCompleted = AddressOf Me.OnCancelaUnoOperationCompleted
            End If
            ' Returns at once; the outcome, including any error, arrives only through the
            ' callback, never as an exception here.
            Me.InvokeAsync("CancelaUno", New Object() {tokenAutenticacion, xmlCancelacion}, Me.CancelaUnoOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelaUnoOperationCompleted(ByVal arg As Object)
            ' CancelaUnoCompletedEvent is the hidden backing field of the event; with no
            ' subscriber the result and any error are discarded without notice.
            If (Not (Me.CancelaUnoCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, which carries
                ' the result array, error, cancel flag and userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelaUnoCompleted(Me, New CancelaUnoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ICancelacionRetencion/CancelaUnoCSD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelaUnoCSD(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tokenAutenticacion As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CSDCer As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CSDKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal RFCEmisor As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal UUID As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            ' Six string elements are sent in this order, the certificate, key and password
            ' included, with any Nothing value written as a nil element.
            Dim results() As Object = Me.Invoke("CancelaUnoCSD", New Object() {tokenAutenticacion, CSDCer, CSDKey, password, RFCEmisor, UUID})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelaUnoCSDAsync(ByVal tokenAutenticacion As String, ByVal CSDCer As String, ByVal CSDKey As String, ByVal password As String, ByVal RFCEmisor As String, ByVal UUID As String)
            ' Forwards with a Nothing userState, like the other parameterless-state overloads.
            Me.CancelaUnoCSDAsync(tokenAutenticacion, CSDCer, CSDKey, password, RFCEmisor, UUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelaUnoCSDAsync(ByVal tokenAutenticacion As String, ByVal CSDCer As String, ByVal CSDKey As String, ByVal password As String, ByVal RFCEmisor As String, ByVal UUID As String, ByVal userState As Object)
            ' Same lazy, reused callback pattern as CancelaUnoAsync, with its own field so each
            ' operation raises only its own event.
            If (Me.CancelaUnoCSDOperationCompleted Is Nothing) Then
                Me.CancelaUnoCSDOperationCompleted = AddressOf Me.OnCancelaUnoCSDOperationCompleted
            End If
            Me.InvokeAsync("CancelaUnoCSD", New Object() {tokenAutenticacion, CSDCer, CSDKey, password, RFCEmisor, UUID}, Me.CancelaUnoCSDOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelaUnoCSDOperationCompleted(ByVal arg As Object)
            ' No subscriber means the reply is dropped.
            If (Not (Me.CancelaUnoCSDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelaUnoCSDCompleted(Me, New CancelaUnoCSDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ICancelacionRetencion/CancelacionMasiva", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelacionMasiva(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tokenAutenticacion As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal xmlCancelacion As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            ' Same shape as CancelaUno, sent under its own SOAP action.
            Dim results() As Object = Me.Invoke("CancelacionMasiva", New Object() {tokenAutenticacion, xmlCancelacion})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CancelacionMasivaAsync(ByVal tokenAutenticacion As String, ByVal xmlCancelacion As String)
            ' Forwards with a Nothing userState.
            Me.CancelacionMasivaAsync(tokenAutenticacion, xmlCancelacion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CancelacionMasivaAsync(ByVal tokenAutenticacion As String, ByVal xmlCancelacion As String, ByVal userState As Object)
            ' One callback field per operation keeps completions routed to the right event.
            If (Me.CancelacionMasivaOperationCompleted Is Nothing) Then
                Me.CancelacionMasivaOperationCompleted = AddressOf Me.OnCancelacionMasivaOperationCompleted
            End If
            Me.InvokeAsync("CancelacionMasiva", New Object() {tokenAutenticacion, xmlCancelacion}, Me.CancelacionMasivaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelacionMasivaOperationCompleted(ByVal arg As Object)
            ' No subscriber means the reply is dropped.
            If (Not (Me.CancelacionMasivaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelacionMasivaCompleted(Me, New CancelacionMasivaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ICancelacionRetencion/ConsultaAcuseCancelacion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaAcuseCancelacion(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tokenAutenticacion As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal folioSeguimiento As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            ' Takes a tracking folio instead of a cancellation XML and returns the reply string
            ' from the service.
            Dim results() As Object = Me.Invoke("ConsultaAcuseCancelacion", New Object() {tokenAutenticacion, folioSeguimiento})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaAcuseCancelacionAsync(ByVal tokenAutenticacion As String, ByVal folioSeguimiento As String)
            ' Forwards with a Nothing userState.
            Me.ConsultaAcuseCancelacionAsync(tokenAutenticacion, folioSeguimiento, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaAcuseCancelacionAsync(ByVal tokenAutenticacion As String, ByVal folioSeguimiento As String, ByVal userState As Object)
            ' Lazily built and reused like the other callbacks.
            If (Me.ConsultaAcuseCancelacionOperationCompleted Is Nothing) Then
                Me.ConsultaAcuseCancelacionOperationCompleted = AddressOf Me.OnConsultaAcuseCancelacionOperationCompleted
            End If
            Me.InvokeAsync("ConsultaAcuseCancelacion", New Object() {tokenAutenticacion, folioSeguimiento}, Me.ConsultaAcuseCancelacionOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaAcuseCancelacionOperationCompleted(ByVal arg As Object)
            ' No subscriber means the reply is dropped.
            If (Not (Me.ConsultaAcuseCancelacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaAcuseCancelacionCompleted(Me, New ConsultaAcuseCancelacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending async call registered with this userState; calls started with
            ' different states keep running.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint is on this machine, which drives the automatic
        ''' default-credential logic in the constructor and the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null endpoint is treated as not local instead of being parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for relative or malformed text, so a
            ' bad URL fails here before any request is sent.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must pass: localhost on port 8080 gives true, localhost on port 80 gives
            ' false because the port is below 1024, and a remote host on port 8080 gives false.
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
    Public Class CancelaUnoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array produced by InvokeAsync; its first element is the operation's string
        ''' reply.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the proxy's completion handler, can build
        ''' these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws InvalidOperationException if the call was cancelled, or a
                ' TargetInvocationException wrapping the failure if it errored, so Result never
                ' returns a value from a failed call.
                Me.RaiseExceptionIfNecessary
                ' Reached only after a successful call; the value may still be Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CancelaUnoCSDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the CancelaUno arguments, filled from a CancelaUnoCSD completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on cancellation or error before the array is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CancelacionMasivaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result array from a CancelacionMasiva completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on cancellation or error before the array is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaAcuseCancelacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result array from a ConsultaAcuseCancelacion completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on cancellation or error, so callers should check Error or Cancelled
                ' first or catch here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
