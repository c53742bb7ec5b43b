' Wraps a SOAP web service as a client proxy with four operations. Each operation can be called as
' a blocking call through Invoke, or as an event-based asynchronous call through InvokeAsync. For
' an asynchronous call, a per-operation SendOrPostCallback field is filled on first use and handed
' to the base protocol. On completion it repackages the InvokeCompletedEventArgs into a typed args
' object and raises the matching event, but only when a handler is attached. The endpoint is read
' from application settings at construction. The shadowing Url and UseDefaultCredentials
' properties share a flag so that default credentials switched on automatically for a localhost
' endpoint are switched off again when the URL moves to another host.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsAutenticacion
    
    ''' <summary>
    ''' SoapHttpClientProtocol does the XML serialization and HTTP transport. The binding attribute
    ''' ties every operation below to one named SOAP binding and namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsAutenticacionSoap", [Namespace]:="http://sufacturacion.com/")>  _
    Public Class wsAutenticacion
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for AutenticarBasicoAsync. It stays Nothing until the first
        ''' asynchronous call creates it, and that one delegate is then reused for every later call;
        ''' the next three fields follow the same rule for their operations.
        ''' </summary>
        Private AutenticarBasicoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AutenticarBasicoBatchProcessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TokenCambioContraseñaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambioContraseñaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the constructor's own automatic choice of default credentials is in
        ''' force. Any assignment through the UseDefaultCredentials property, or a non-local URL at
        ''' construction, sets it True, and from then on the Url setter leaves credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter below, not the base property
            ' directly.
            Me.Url = My.MySettings.Default.LorbeRio_mx_com_smartweb_cfdi_wsAutenticacion
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowing setter, which sets the flag to True,
                ' so the next line must come after it to mark the choice as automatic again.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint counts as an explicit choice, so later URL changes never
                ' switch default credentials off.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is localhost, the credentials
                ' were set automatically, and the new URL is not localhost. Example: built with a
                ' localhost endpoint on port 8080, then pointed at a remote host, and default
                ' credentials drop to False. Pointed at localhost port 9090 instead, they stay on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False and is not marked
                    ' as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the check, because the check must test the old URL held in
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even False, marks the setting as explicit and stops the Url
                ' setter from overriding it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event AutenticarBasicoCompleted As AutenticarBasicoCompletedEventHandler
        
        '''<remarks/>
        Public Event AutenticarBasicoBatchProcessCompleted As AutenticarBasicoBatchProcessCompletedEventHandler
        
        '''<remarks/>
        Public Event TokenCambioContraseñaCompleted As TokenCambioContraseñaCompletedEventHandler
        
        '''<remarks/>
        Public Event CambioContraseñaCompleted As CambioContraseñaCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sufacturacion.com/AutenticarBasico", RequestNamespace:="http://sufacturacion.com/", ResponseNamespace:="http://sufacturacion.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AutenticarBasico(ByVal usuario As String, ByVal password As String) As String
            ' Invoke sends the arguments by parameter name in a wrapped document-literal body and
            ' blocks until the reply arrives. results(0) carries the single return value, and a
            ' SOAP fault surfaces as an exception from Invoke.
            Dim results() As Object = Me.Invoke("AutenticarBasico", New Object() {usuario, password})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AutenticarBasicoAsync(ByVal usuario As String, ByVal password As String)
            ' Passes Nothing as the user state, so completion handlers cannot tell overlapping
            ' calls apart by UserState.
            Me.AutenticarBasicoAsync(usuario, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AutenticarBasicoAsync(ByVal usuario As String, ByVal password As String, ByVal userState As Object)
            If (Me.AutenticarBasicoOperationCompleted Is Nothing) Then
                ' Created once and cached, so repeated async calls do not allocate a new delegate
                ' each time.
                Me.AutenticarBasicoOperationCompleted = AddressOf Me.OnAutenticarBasicoOperationCompleted
            End If
            ' Returns at once; the base class later calls the cached callback with an
            ' InvokeCompletedEventArgs.
            Me.InvokeAsync("AutenticarBasico", New Object() {usuario, password}, Me.AutenticarBasicoOperationCompleted, userState)
        End Sub
        
        Private Sub OnAutenticarBasicoOperationCompleted(ByVal arg As Object)
            ' AutenticarBasicoCompletedEvent is the hidden backing delegate of the event. When no
            ' handler is subscribed, the completed result is dropped without building args.
            If (Not (Me.AutenticarBasicoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results are passed even when Error is set or the call was cancelled; the typed
                ' args throw only when Result is read.
                RaiseEvent AutenticarBasicoCompleted(Me, New AutenticarBasicoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sufacturacion.com/AutenticarBasicoBatchProcess", RequestNamespace:="http://sufacturacion.com/", ResponseNamespace:="http://sufacturacion.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AutenticarBasicoBatchProcess(ByVal usuario As String, ByVal password As String) As String
            Dim results() As Object = Me.Invoke("AutenticarBasicoBatchProcess", New Object() {usuario, password})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AutenticarBasicoBatchProcessAsync(ByVal usuario As String, ByVal password As String)
            Me.AutenticarBasicoBatchProcessAsync(usuario, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AutenticarBasicoBatchProcessAsync(ByVal usuario As String, ByVal password As String, ByVal userState As Object)
            If (Me.AutenticarBasicoBatchProcessOperationCompleted Is Nothing) Then
                Me.AutenticarBasicoBatchProcessOperationCompleted = AddressOf Me.OnAutenticarBasicoBatchProcessOperationCompleted
            End If
            Me.InvokeAsync("AutenticarBasicoBatchProcess", New Object() {usuario, password}, Me.AutenticarBasicoBatchProcessOperationCompleted, userState)
        End Sub
        
        Private Sub OnAutenticarBasicoBatchProcessOperationCompleted(ByVal arg As Object)
            ' Same completion pattern as AutenticarBasico: it is skipped when there are no
            ' subscribers, and the args throw on Result if the call failed.
            If (Not (Me.AutenticarBasicoBatchProcessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AutenticarBasicoBatchProcessCompleted(Me, New AutenticarBasicoBatchProcessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sufacturacion.com/TokenCambioContraseña", RequestNamespace:="http://sufacturacion.com/", ResponseNamespace:="http://sufacturacion.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TokenCambioContraseña(ByVal apiKey As String, ByVal email As String) As String
            ' The request carries an API key and an email. The returned string is whatever the
            ' service puts in the first result slot.
            Dim results() As Object = Me.Invoke("TokenCambioContraseña", New Object() {apiKey, email})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub TokenCambioContraseñaAsync(ByVal apiKey As String, ByVal email As String)
            Me.TokenCambioContraseñaAsync(apiKey, email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub TokenCambioContraseñaAsync(ByVal apiKey As String, ByVal email As String, ByVal userState As Object)
            If (Me.TokenCambioContraseñaOperationCompleted Is Nothing) Then
                Me.TokenCambioContraseñaOperationCompleted = AddressOf Me.OnTokenCambioContraseñaOperationCompleted
            End If
            Me.InvokeAsync("TokenCambioContraseña", New Object() {apiKey, email}, Me.TokenCambioContraseñaOperationCompleted, userState)
        End Sub
        
        Private Sub OnTokenCambioContraseñaOperationCompleted(ByVal arg As Object)
            ' Skipped when there are no subscribers; any failure is deferred to the Result
            ' property of the args.
            If (Not (Me.TokenCambioContraseñaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TokenCambioContraseñaCompleted(Me, New TokenCambioContraseñaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sufacturacion.com/CambioContraseña", RequestNamespace:="http://sufacturacion.com/", ResponseNamespace:="http://sufacturacion.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CambioContraseña(ByVal token As String, ByVal newPassword As String)
            ' This operation returns nothing, so the results array from Invoke is ignored and only
            ' an exception signals failure.
            Me.Invoke("CambioContraseña", New Object() {token, newPassword})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CambioContraseñaAsync(ByVal token As String, ByVal newPassword As String)
            Me.CambioContraseñaAsync(token, newPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CambioContraseñaAsync(ByVal token As String, ByVal newPassword As String, ByVal userState As Object)
            If (Me.CambioContraseñaOperationCompleted Is Nothing) Then
                Me.CambioContraseñaOperationCompleted = AddressOf Me.OnCambioContraseñaOperationCompleted
            End If
            Me.InvokeAsync("CambioContraseña", New Object() {token, newPassword}, Me.CambioContraseñaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambioContraseñaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CambioContraseñaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses the plain AsyncCompletedEventArgs because there is no result to expose;
                ' handlers must check Error and Cancelled themselves.
                RaiseEvent CambioContraseñaCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call that was started with this same userState
            ' object.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' True only for an absolute URL whose host is localhost, compared case-insensitively, and
        ''' whose port is 1024 or higher. Example: localhost on port 8080 gives True; localhost on
        ''' the default HTTP port 80 gives False, as does any other host.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing or the empty string is treated as not local, so the Uri constructor
                ' never sees it.
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed string, and that
            ' exception propagates to the constructor or to the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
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
    Public Class AutenticarBasicoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw array filled by the base protocol; element 0 holds the operation's return value.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws the stored error, or an InvalidOperationException if the call was
                ' cancelled, before results is read, because results may not hold a value after a
                ' failure.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AutenticarBasicoBatchProcessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw reply; only element 0 is read, by Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before reading element 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TokenCambioContraseñaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw reply; only element 0 is read, by Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before reading element 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub AutenticarBasicoCompletedEventHandler(ByVal sender As Object, ByVal e As AutenticarBasicoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub AutenticarBasicoBatchProcessCompletedEventHandler(ByVal sender As Object, ByVal e As AutenticarBasicoBatchProcessCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub TokenCambioContraseñaCompletedEventHandler(ByVal sender As Object, ByVal e As TokenCambioContraseñaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CambioContraseñaCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
End Namespace
