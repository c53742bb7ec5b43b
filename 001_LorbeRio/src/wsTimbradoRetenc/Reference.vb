' Sends retention XML and an authentication token to a SOAP timbrado service and returns the
' service's string reply, either by blocking or through completion events. Two client classes
' expose the same two operations and differ only in where their starting endpoint address comes
' from: one reads an application setting and the other uses a fixed address. Each synchronous
' method passes its arguments to the base Invoke and casts the first reply element. Each
' asynchronous method hands the same arguments to InvokeAsync with a lazily created callback,
' which wraps the reply in a CompletedEventArgs object and raises the matching event. The Url and
' UseDefaultCredentials overrides share a flag, so default credentials switched on automatically
' for a local endpoint are switched off again when the client is pointed elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsTimbradoRetenc
    
    ''' <summary>
    ''' SOAP client whose endpoint starts from an application setting; the binding name and
    ''' namespace in the attribute tie the operations below to the service contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wcfTimbradoRetencionesEndpoint", [Namespace]:="http://tempuri.org/")>  _
    Public Class wcfTimbradoRetencionesEndpoint
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Cached callback handed to InvokeAsync; it is created on the first asynchronous call and
        ''' reused for every later call on this instance.
        ''' </summary>
        Private TimbrarRetencionXMLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TimbrarRetencionXMLV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller, or the remote-endpoint branch of the constructor, has settled the
        ''' credentials setting; while it is false, the Url setter may turn default credentials off
        ''' again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowing Url property runs its setter, which reads the
            ' current base Url before replacing it.
            Me.Url = My.MySettings.Default.LorbeRio_wsTimbradoRetenc_wcfTimbradoRetenciones
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowing setter marks the flag as explicit, so the next line must clear it
                ' afterwards; if these two lines were swapped, the Url setter could never undo
                ' this automatic choice.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A remote endpoint leaves the credentials setting untouched and marks it as
                ' final, so later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when the client moves from a local endpoint
                ' to a non-local one, and only if they were switched on automatically. Example: a
                ' client constructed for localhost on port 8080 whose Url is then set to a remote
                ' host goes from UseDefaultCredentials true to false, but if the caller had set
                ' UseDefaultCredentials itself, the value is kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so that the flag stays false.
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
                ' Any assignment by the caller, even of the current value, stops the Url setter
                ' from changing this setting later.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised from OnTimbrarRetencionXMLOperationCompleted when an asynchronous
        ''' TimbrarRetencionXML call ends, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Public Event TimbrarRetencionXMLCompleted As TimbrarRetencionXMLCompletedEventHandler
        
        Public Event TimbrarRetencionXMLV2Completed As TimbrarRetencionXMLV2CompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IwcfTimbradoRetenciones/TimbrarRetencionXML", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimbrarRetencionXML(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal xmlRetencion As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tokenAutenticacion As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            ' The operation name selects the SOAP action in the attribute above; the two arguments
            ' are serialized in this order as the wrapped request elements, and the first element
            ' of the returned array is the reply.
            Dim results() As Object = Me.Invoke("TimbrarRetencionXML", New Object() {xmlRetencion, tokenAutenticacion})
            ' Because the reply element is nullable, a nil reply comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TimbrarRetencionXMLAsync(ByVal xmlRetencion As String, ByVal tokenAutenticacion As String)
            Me.TimbrarRetencionXMLAsync(xmlRetencion, tokenAutenticacion, Nothing)
        End Sub
        
        Public Overloads Sub TimbrarRetencionXMLAsync(ByVal xmlRetencion As String, ByVal tokenAutenticacion As String, ByVal userState As Object)
            ' The check runs on every call, but the delegate is assigned only once per instance.
            If (Me.TimbrarRetencionXMLOperationCompleted Is Nothing) Then
                Me.TimbrarRetencionXMLOperationCompleted = AddressOf Me.OnTimbrarRetencionXMLOperationCompleted
            End If
            ' Returns at once; the reply, error or cancellation arrives later through the cached
            ' callback, with userState passed back unchanged so the caller can match it to this
            ' request.
            Me.InvokeAsync("TimbrarRetencionXML", New Object() {xmlRetencion, tokenAutenticacion}, Me.TimbrarRetencionXMLOperationCompleted, userState)
        End Sub
        
        Private Sub OnTimbrarRetencionXMLOperationCompleted(ByVal arg As Object)
            ' The hidden event field is Nothing when no handler is attached, and in that case the
            ' reply and any error are dropped.
            If (Not (Me.TimbrarRetencionXMLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The base class supplies an InvokeCompletedEventArgs; its Results, Error,
                ' Cancelled and UserState are copied into the typed arguments, whose Result
                ' property rethrows any failure.
                RaiseEvent TimbrarRetencionXMLCompleted(Me, New TimbrarRetencionXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IwcfTimbradoRetenciones/TimbrarRetencionXMLV2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimbrarRetencionXMLV2(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal xmlRetencion As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tokenAutenticacion As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            ' Same request shape as TimbrarRetencionXML, but sent under the V2 SOAP action.
            Dim results() As Object = Me.Invoke("TimbrarRetencionXMLV2", New Object() {xmlRetencion, tokenAutenticacion})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TimbrarRetencionXMLV2Async(ByVal xmlRetencion As String, ByVal tokenAutenticacion As String)
            Me.TimbrarRetencionXMLV2Async(xmlRetencion, tokenAutenticacion, Nothing)
        End Sub
        
        Public Overloads Sub TimbrarRetencionXMLV2Async(ByVal xmlRetencion As String, ByVal tokenAutenticacion As String, ByVal userState As Object)
            If (Me.TimbrarRetencionXMLV2OperationCompleted Is Nothing) Then
                Me.TimbrarRetencionXMLV2OperationCompleted = AddressOf Me.OnTimbrarRetencionXMLV2OperationCompleted
            End If
            ' Uses a callback separate from the first operation's, so each operation raises only
            ' its own event.
            Me.InvokeAsync("TimbrarRetencionXMLV2", New Object() {xmlRetencion, tokenAutenticacion}, Me.TimbrarRetencionXMLV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnTimbrarRetencionXMLV2OperationCompleted(ByVal arg As Object)
            If (Not (Me.TimbrarRetencionXMLV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TimbrarRetencionXMLV2Completed(Me, New TimbrarRetencionXMLV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call that was started with this userState object,
        ''' unless it has already completed.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Looks only at host and port, not at the file system, and is used only to decide the
        ''' default-credentials behaviour.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Null or empty input counts as not local and is never parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes this constructor throw, and the exception
            ' leaves through the Url setter or the class constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or the scheme default. Example: localhost on port 8080
            ' gives true, the same host with no port (80 or 443) gives false, and any other host
            ' gives false whatever its port.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<summary>
    '''Represents a SOAP HTTP client.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wcfTimbradoRetencionesEndpoint1", [Namespace]:="http://tempuri.org/")>  _
    Public Class wcfTimbradoRetencionesEndpoint1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Second client with the same behaviour as wcfTimbradoRetencionesEndpoint, except that its
        ''' starting address is a fixed string and its binding name differs; a change made to one
        ''' class is not picked up by the other.
        ''' </summary>
        Private TimbrarRetencionXMLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TimbrarRetencionXMLV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The fixed endpoint is not localhost, so the else branch below marks the credentials
            ' choice as final and later Url changes leave UseDefaultCredentials alone.
            Me.Url = "https://servidor-timbrado.example/Timbrado/wcfTimbradoRetenciones.svc"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Same rule as in the first client: only a move from an automatically enabled
                ' local address to a non-local one resets default credentials.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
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
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event TimbrarRetencionXMLCompleted As TimbrarRetencionXMLCompletedEventHandler
        
        Public Event TimbrarRetencionXMLV2Completed As TimbrarRetencionXMLV2CompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IwcfTimbradoRetenciones/TimbrarRetencionXML", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimbrarRetencionXML(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal xmlRetencion As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tokenAutenticacion As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            Dim results() As Object = Me.Invoke("TimbrarRetencionXML", New Object() {xmlRetencion, tokenAutenticacion})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TimbrarRetencionXMLAsync(ByVal xmlRetencion As String, ByVal tokenAutenticacion As String)
            Me.TimbrarRetencionXMLAsync(xmlRetencion, tokenAutenticacion, Nothing)
        End Sub
        
        Public Overloads Sub TimbrarRetencionXMLAsync(ByVal xmlRetencion As String, ByVal tokenAutenticacion As String, ByVal userState As Object)
            ' As in the first client, the delegate is created on first use, and each instance
            ' holds its own.
            If (Me.TimbrarRetencionXMLOperationCompleted Is Nothing) Then
                Me.TimbrarRetencionXMLOperationCompleted = AddressOf Me.OnTimbrarRetencionXMLOperationCompleted
            End If
            Me.InvokeAsync("TimbrarRetencionXML", New Object() {xmlRetencion, tokenAutenticacion}, Me.TimbrarRetencionXMLOperationCompleted, userState)
        End Sub
        
        Private Sub OnTimbrarRetencionXMLOperationCompleted(ByVal arg As Object)
            If (Not (Me.TimbrarRetencionXMLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TimbrarRetencionXMLCompleted(Me, New TimbrarRetencionXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IwcfTimbradoRetenciones/TimbrarRetencionXMLV2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimbrarRetencionXMLV2(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal xmlRetencion As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tokenAutenticacion As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            Dim results() As Object = Me.Invoke("TimbrarRetencionXMLV2", New Object() {xmlRetencion, tokenAutenticacion})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TimbrarRetencionXMLV2Async(ByVal xmlRetencion As String, ByVal tokenAutenticacion As String)
            Me.TimbrarRetencionXMLV2Async(xmlRetencion, tokenAutenticacion, Nothing)
        End Sub
        
        Public Overloads Sub TimbrarRetencionXMLV2Async(ByVal xmlRetencion As String, ByVal tokenAutenticacion As String, ByVal userState As Object)
            If (Me.TimbrarRetencionXMLV2OperationCompleted Is Nothing) Then
                Me.TimbrarRetencionXMLV2OperationCompleted = AddressOf Me.OnTimbrarRetencionXMLV2OperationCompleted
            End If
            Me.InvokeAsync("TimbrarRetencionXMLV2", New Object() {xmlRetencion, tokenAutenticacion}, Me.TimbrarRetencionXMLV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnTimbrarRetencionXMLV2OperationCompleted(ByVal arg As Object)
            If (Not (Me.TimbrarRetencionXMLV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TimbrarRetencionXMLV2Completed(Me, New TimbrarRetencionXMLV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws for a relative or malformed address, as in the first client.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Delivered by the TimbrarRetencionXMLCompleted event of either client class, so one handler
    ''' can serve both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TimbrarRetencionXMLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws the stored error wrapped in a TargetInvocationException, or an
                ' InvalidOperationException for a cancelled call, before the results array is
                ' read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the V1 arguments, kept as its own type so that each event has a distinct
    ''' handler signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TimbrarRetencionXMLV2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result in a handler for a failed V2 call raises the exception here, so
                ' check Error or Cancelled first to handle the failure without a try block.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
