' Calls three operations of a remote SOAP service over HTTP and defines the XML-serializable
' request and response types they exchange. Each operation exists as a blocking function, which
' passes its arguments in order to Invoke and casts the first returned element. It also exists as
' an event-based pair: the Async method lazily caches a callback delegate and hands it to
' InvokeAsync, and the callback wraps the outcome in a typed event-args object whose Result
' rethrows any failure. The shadowed Url and UseDefaultCredentials properties share one flag, so
' that credentials switched on automatically for a localhost endpoint are switched off again when
' the URL moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsAccountLS
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsAccount1Soap", [Namespace]:="http://sufacturacion.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SearchResult)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SearchCriteria))>  _
    Partial Public Class wsAccount1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for GetUsersAsync, created on the first asynchronous call and reused
        ''' by every later one; it is Nothing until then.
        ''' </summary>
        Private GetUsersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion callback for GetSaldoClientByIdAsync, created lazily like the one
        ''' above.
        ''' </summary>
        Private GetSaldoClientByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion callback for GetUserInfoAsync, created lazily like the ones above.
        ''' </summary>
        Private GetUserInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials or the constructor found a
        ''' non-local URL. It stays False only while the credentials are the ones the constructor
        ''' enabled automatically, and that is the only case in which the Url setter may turn them
        ''' back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings and is assigned through the shadowed
            ' Url setter, so the credential check there runs here too.
            Me.Url = My.MySettings.Default.LorbeRio_mx_com_smartweb_cfdi_wsAccount1
            ' A localhost endpoint on port 1024 or higher gets default credentials automatically.
            ' The flag is left False to mark that choice as automatic rather than the caller's.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the flag is set True, so later Url changes never alter
                ' the credential setting on their own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, the credentials were
                ' not chosen explicitly, and the new URL is not local. For example, if the
                ' constructor enabled credentials for localhost port 5000, assigning a URL on a
                ' remote host turns them off, while assigning localhost port 6000 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, because the shadowed setter would mark
                    ' the credentials as explicitly set and stop this reset from ever running
                    ' again.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the check, because the check needs the old
                ' URL.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, marks the credentials as explicit, so a later
        ''' Url change will no longer reset them.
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
        Public Event GetUsersCompleted As GetUsersCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSaldoClientByIdCompleted As GetSaldoClientByIdCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserInfoCompleted As GetUserInfoCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sufacturacion.com/GetUsers", RequestNamespace:="http://sufacturacion.com/", ResponseNamespace:="http://sufacturacion.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUsers(ByVal token As String, ByVal sc As UserSearchCriteriaSOAP1) As SearchResultUsers
            ' Invoke serializes the array elements as the operation's parameters in array order,
            ' blocks until the response arrives, and raises an exception if the call fails.
            ' Element 0 of the result holds the return value.
            Dim results() As Object = Me.Invoke("GetUsers", New Object() {token, sc})
            ' A missing result deserializes to Nothing and is returned as Nothing.
            Return CType(results(0),SearchResultUsers)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUsersAsync(ByVal token As String, ByVal sc As UserSearchCriteriaSOAP1)
            ' Passes Nothing as the user state, so the completion handler cannot tell this call
            ' apart from other calls that also passed no state.
            Me.GetUsersAsync(token, sc, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUsersAsync(ByVal token As String, ByVal sc As UserSearchCriteriaSOAP1, ByVal userState As Object)
            ' Builds the delegate only once and reuses it for every call on this instance.
            If (Me.GetUsersOperationCompleted Is Nothing) Then
                Me.GetUsersOperationCompleted = AddressOf Me.OnGetUsersOperationCompleted
            End If
            ' Returns at once. The response is delivered later through the cached callback, and
            ' userState travels with it so that the handler or CancelAsync can identify this
            ' particular call.
            Me.InvokeAsync("GetUsers", New Object() {token, sc}, Me.GetUsersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous GetUsers call finishes, whether it succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub OnGetUsersOperationCompleted(ByVal arg As Object)
            ' GetUsersCompletedEvent is the hidden delegate field behind the event. With no
            ' subscriber, the result, including any error, is discarded without notice.
            If (Not (Me.GetUsersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the results, error, cancellation flag and user state into typed args,
                ' whose Result property rethrows the error rather than returning a value.
                RaiseEvent GetUsersCompleted(Me, New GetUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sufacturacion.com/GetSaldoClientById", RequestNamespace:="http://sufacturacion.com/", ResponseNamespace:="http://sufacturacion.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSaldoClientById(ByVal token As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal idUser As System.Nullable(Of System.Guid)) As SaldoCliente
            ' Because idUser is declared nullable and marked IsNullable, a Nothing value is still
            ' sent as an element, flagged as nil, rather than left out of the request.
            Dim results() As Object = Me.Invoke("GetSaldoClientById", New Object() {token, idUser})
            Return CType(results(0),SaldoCliente)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSaldoClientByIdAsync(ByVal token As String, ByVal idUser As System.Nullable(Of System.Guid))
            ' Convenience overload with no user state, so concurrent balance requests cannot be
            ' told apart in the handler.
            Me.GetSaldoClientByIdAsync(token, idUser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSaldoClientByIdAsync(ByVal token As String, ByVal idUser As System.Nullable(Of System.Guid), ByVal userState As Object)
            ' The callback is cached on first use in the same way as for GetUsersAsync.
            If (Me.GetSaldoClientByIdOperationCompleted Is Nothing) Then
                Me.GetSaldoClientByIdOperationCompleted = AddressOf Me.OnGetSaldoClientByIdOperationCompleted
            End If
            ' The same argument order as the blocking GetSaldoClientById call is required, because
            ' the service maps parameters by position in this array.
            Me.InvokeAsync("GetSaldoClientById", New Object() {token, idUser}, Me.GetSaldoClientByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSaldoClientByIdOperationCompleted(ByVal arg As Object)
            ' When no handler is attached to GetSaldoClientByIdCompleted, the outcome is dropped.
            If (Not (Me.GetSaldoClientByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSaldoClientByIdCompleted(Me, New GetSaldoClientByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sufacturacion.com/GetUserInfo", RequestNamespace:="http://sufacturacion.com/", ResponseNamespace:="http://sufacturacion.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserInfo(ByVal token As String) As Usuario
            ' The token is the only parameter, and the result is cast to Usuario.
            Dim results() As Object = Me.Invoke("GetUserInfo", New Object() {token})
            Return CType(results(0),Usuario)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUserInfoAsync(ByVal token As String)
            ' Convenience overload that passes Nothing as the user state.
            Me.GetUserInfoAsync(token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUserInfoAsync(ByVal token As String, ByVal userState As Object)
            ' Caches the callback on first use, as the other Async methods do.
            If (Me.GetUserInfoOperationCompleted Is Nothing) Then
                Me.GetUserInfoOperationCompleted = AddressOf Me.OnGetUserInfoOperationCompleted
            End If
            ' Starts the request without waiting; the outcome arrives through
            ' OnGetUserInfoOperationCompleted.
            Me.InvokeAsync("GetUserInfo", New Object() {token}, Me.GetUserInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserInfoOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to GetUserInfoCompleted, the result is lost.
            If (Not (Me.GetUserInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserInfoCompleted(Me, New GetUserInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with the same userState object; its handler then
            ' sees Cancelled set, and reading Result throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before parsing is attempted, so a URL that has not been set
            ' yet never counts as local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws on relative or malformed text, so a bad URL fails here,
            ' both in the constructor and in the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://sufacturacion.com/")>  _
    Partial Public Class UserSearchCriteriaSOAP1
        Inherits SearchCriteria
        
        ''' <summary>
        ''' The four criteria fields below are added to the paging fields that SearchCriteria
        ''' already carries.
        ''' </summary>
        Private nameField As String
        
        Private surnamesField As String
        
        Private emailField As String
        
        ''' <summary>
        ''' As a plain Integer this field always has a value, and it defaults to 0; whether it is
        ''' sent depends on ProfileSpecified.
        ''' </summary>
        Private profileField As Integer
        
        ''' <summary>
        ''' The serializer follows the name-plus-Specified pattern: Profile is written only when
        ''' this is True. It defaults to False, so setting Profile alone sends nothing.
        ''' </summary>
        Private profileFieldSpecified As Boolean
        
        ''' <summary>
        ''' Serialized as an element literally named ProfileSpecified, which is a separate value in
        ''' the message. Setting it has no effect on whether Profile itself is written.
        ''' </summary>
        Private profileSpecified1Field As Boolean
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Surnames() As String
            Get
                Return Me.surnamesField
            End Get
            Set
                Me.surnamesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Profile() As Integer
            Get
                Return Me.profileField
            End Get
            Set
                Me.profileField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProfileSpecified() As Boolean
            Get
                Return Me.profileFieldSpecified
            End Get
            Set
                Me.profileFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ProfileSpecified")>  _
        Public Property ProfileSpecified1() As Boolean
            Get
                Return Me.profileSpecified1Field
            End Get
            Set
                Me.profileSpecified1Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserSearchCriteriaSOAP1)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://sufacturacion.com/")>  _
    Partial Public Class SearchCriteria
        
        ''' <summary>
        ''' Page and PageSize are plain integers and are always serialized, so they are sent as 0
        ''' when the caller leaves them unset.
        ''' </summary>
        Private pageField As Integer
        
        Private pageSizeField As Integer
        
        '''<remarks/>
        Public Property Page() As Integer
            Get
                Return Me.pageField
            End Get
            Set
                Me.pageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PageSize() As Integer
            Get
                Return Me.pageSizeField
            End Get
            Set
                Me.pageSizeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://sufacturacion.com/")>  _
    Partial Public Class SaldoCliente
        
        ''' <summary>
        ''' Non-nullable Guid and Long fields fall back to their defaults, Guid.Empty and 0, when
        ''' the response omits them.
        ''' </summary>
        Private idSaldoClienteField As System.Guid
        
        Private idClienteUsuarioField As System.Guid
        
        Private saldoTimbresField As Long
        
        ''' <summary>
        ''' The nullable fields of this type are declared IsNullable, so the service can send them
        ''' as nil, which arrives here as Nothing rather than a default value.
        ''' </summary>
        Private timbresUtilizadosField As System.Nullable(Of Long)
        
        Private fechaExpiracionField As System.Nullable(Of Date)
        
        Private unlimitedField As System.Nullable(Of Boolean)
        
        Private timbresAsignadosField As System.Nullable(Of Long)
        
        '''<remarks/>
        Public Property IdSaldoCliente() As System.Guid
            Get
                Return Me.idSaldoClienteField
            End Get
            Set
                Me.idSaldoClienteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdClienteUsuario() As System.Guid
            Get
                Return Me.idClienteUsuarioField
            End Get
            Set
                Me.idClienteUsuarioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SaldoTimbres() As Long
            Get
                Return Me.saldoTimbresField
            End Get
            Set
                Me.saldoTimbresField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property TimbresUtilizados() As System.Nullable(Of Long)
            Get
                Return Me.timbresUtilizadosField
            End Get
            Set
                Me.timbresUtilizadosField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property FechaExpiracion() As System.Nullable(Of Date)
            Get
                Return Me.fechaExpiracionField
            End Get
            Set
                Me.fechaExpiracionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Unlimited() As System.Nullable(Of Boolean)
            Get
                Return Me.unlimitedField
            End Get
            Set
                Me.unlimitedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property TimbresAsignados() As System.Nullable(Of Long)
            Get
                Return Me.timbresAsignadosField
            End Get
            Set
                Me.timbresAsignadosField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserResult)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://sufacturacion.com/")>  _
    Partial Public Class Usuario
        
        ''' <summary>
        ''' Usuario is registered with XmlInclude for UserResult, so a response element typed as the
        ''' derived class deserializes into a UserResult instance.
        ''' </summary>
        Private idUsuarioField As System.Guid
        
        Private idClienteField As System.Guid
        
        Private nombreField As String
        
        Private apellidoPaternoField As String
        
        Private apellidoMaternoField As String
        
        Private usernameField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' Non-nullable Date, so an omitted value arrives as Date.MinValue, unlike the nullable
        ''' RegisteredDate below.
        ''' </summary>
        Private fechaUltimoPasswordField As Date
        
        Private emailField As String
        
        Private administradorField As Boolean
        
        ''' <summary>
        ''' Nullable here, unlike the Integer Profile used in the search criteria, so Nothing means
        ''' the service sent nil for this user.
        ''' </summary>
        Private profileField As System.Nullable(Of Integer)
        
        Private activoField As Boolean
        
        Private registeredDateField As System.Nullable(Of Date)
        
        Private eliminadoField As Boolean
        
        Private tokenAccessField As String
        
        Private tokenAccessHashField As String
        
        '''<remarks/>
        Public Property IdUsuario() As System.Guid
            Get
                Return Me.idUsuarioField
            End Get
            Set
                Me.idUsuarioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdCliente() As System.Guid
            Get
                Return Me.idClienteField
            End Get
            Set
                Me.idClienteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nombre() As String
            Get
                Return Me.nombreField
            End Get
            Set
                Me.nombreField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApellidoPaterno() As String
            Get
                Return Me.apellidoPaternoField
            End Get
            Set
                Me.apellidoPaternoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApellidoMaterno() As String
            Get
                Return Me.apellidoMaternoField
            End Get
            Set
                Me.apellidoMaternoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FechaUltimoPassword() As Date
            Get
                Return Me.fechaUltimoPasswordField
            End Get
            Set
                Me.fechaUltimoPasswordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Administrador() As Boolean
            Get
                Return Me.administradorField
            End Get
            Set
                Me.administradorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Profile() As System.Nullable(Of Integer)
            Get
                Return Me.profileField
            End Get
            Set
                Me.profileField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Activo() As Boolean
            Get
                Return Me.activoField
            End Get
            Set
                Me.activoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property RegisteredDate() As System.Nullable(Of Date)
            Get
                Return Me.registeredDateField
            End Get
            Set
                Me.registeredDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Eliminado() As Boolean
            Get
                Return Me.eliminadoField
            End Get
            Set
                Me.eliminadoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TokenAccess() As String
            Get
                Return Me.tokenAccessField
            End Get
            Set
                Me.tokenAccessField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TokenAccessHash() As String
            Get
                Return Me.tokenAccessHashField
            End Get
            Set
                Me.tokenAccessHashField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://sufacturacion.com/")>  _
    Partial Public Class UserResult
        Inherits Usuario
        
        ''' <summary>
        ''' Stamps and Unlimited are present only on users returned by GetUsers, inside
        ''' SearchResultUsers.Items.
        ''' </summary>
        Private stampsField As System.Nullable(Of Long)
        
        Private unlimitedField As System.Nullable(Of Boolean)
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Stamps() As System.Nullable(Of Long)
            Get
                Return Me.stampsField
            End Get
            Set
                Me.stampsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Unlimited() As System.Nullable(Of Boolean)
            Get
                Return Me.unlimitedField
            End Get
            Set
                Me.unlimitedField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SearchResultUsers)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://sufacturacion.com/")>  _
    Partial Public Class SearchResult
        
        ''' <summary>
        ''' The paging values are whatever the service reports; nothing here checks that Page lies
        ''' within TotalPages or that TotalEntries matches the item count.
        ''' </summary>
        Private pageField As Integer
        
        Private totalEntriesField As Integer
        
        Private totalPagesField As Integer
        
        '''<remarks/>
        Public Property Page() As Integer
            Get
                Return Me.pageField
            End Get
            Set
                Me.pageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TotalEntries() As Integer
            Get
                Return Me.totalEntriesField
            End Get
            Set
                Me.totalEntriesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TotalPages() As Integer
            Get
                Return Me.totalPagesField
            End Get
            Set
                Me.totalPagesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://sufacturacion.com/")>  _
    Partial Public Class SearchResultUsers
        Inherits SearchResult
        
        ''' <summary>
        ''' Nothing when the response has no Items element; an empty element gives an empty array
        ''' instead.
        ''' </summary>
        Private itemsField() As UserResult
        
        '''<remarks/>
        Public Property Items() As UserResult()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetUsersCompletedEventHandler(ByVal sender As Object, ByVal e As GetUsersCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUsersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw results array from the completed call; element 0 is the return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend scope means that only code in this assembly, such as the client's completion
        ''' callback, creates these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SearchResultUsers
            Get
                ' Throws if the call failed or was cancelled, so a handler must check Error or
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only when the call succeeded; a missing result gives Nothing.
                Return CType(Me.results(0),SearchResultUsers)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetSaldoClientByIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetSaldoClientByIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSaldoClientByIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the GetSaldoClientById call, with the SaldoCliente at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SaldoCliente
            Get
                ' Rethrows the stored error, or throws when the call was cancelled, before any
                ' cast is tried.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SaldoCliente)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetUserInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUserInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the GetUserInfo call, with the Usuario at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Usuario
            Get
                ' Reading Result after a failed or cancelled call throws instead of returning
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Usuario)
            End Get
        End Property
    End Class
    
End Namespace
