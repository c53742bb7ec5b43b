Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.timbrefiscal.cancelacion
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BuzonFiscalCorporativoBinding", [Namespace]:="http://www.buzonfiscal.com/bf/ws/bfcorp/3")>  _
    Partial Public Class BuzonFiscalCorporativoWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first async call and reused by every later one, so all cancelaCFDi
        ''' completions go through OncancelaCFDiOperationCompleted.
        ''' </summary>
        Private cancelaCFDiOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the caller chose credentials; while False, the Url setter may turn
        ''' default credentials off again when the address moves from localhost to a remote host.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The service address comes from application settings, so changing the endpoint needs
            ' no code change; assigning through Me.Url runs the shadowing setter below.
            Me.Url = Global.TimbradoDicom.My.MySettings.Default.TimbradoDicom_mx_com_timbrefiscal_cancelacion_BuzonFiscalCorporativoWS
            ' Example: an address on localhost with port 8080 gives True, so the process's Windows
            ' credentials are sent; an address on localhost with port 80, or on any other host,
            ' gives False.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Reset after the UseDefaultCredentials setter marked it True, because this choice
                ' was automatic, not the caller's.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote address the flag is True from the start, so a later Url change
                ' never touches the credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows, not Overrides: code that holds this object typed as SoapHttpClientProtocol
        ''' calls the base Url directly and skips the credential handling in this setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Trace: built with a localhost address on port 8080 (default credentials on, flag
                ' False), then Url set to a remote host; the old address is local, the flag is
                ' False and the new one is not local, so default credentials are switched off
                ' before the new address is stored.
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
                ' Any explicit assignment, True or False, sets the flag, after which the Url
                ' setter leaves credentials alone.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event cancelaCFDiCompleted As cancelaCFDiCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.buzonfiscal.com/CorporativoWS3.0/cancelaCFDi", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function cancelaCFDi(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/3")> ByVal RequestCancelaCFDi As RequestCancelaCFDiType) As <System.Xml.Serialization.XmlElementAttribute("ResponseCancelaCFDi", [Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/3")> ResponseCancelaCFDiType
            ' Invoke sends the request as a bare literal element in the bfcorp/3 namespace and
            ' blocks until the reply arrives; a SOAP fault from the service surfaces as a
            ' SoapException, and a transport failure as a WebException.
            Dim results() As Object = Me.Invoke("cancelaCFDi", New Object() {RequestCancelaCFDi})
            ' Slot 0 holds the ResponseCancelaCFDi element mapped to ResponseCancelaCFDiType.
            Return CType(results(0),ResponseCancelaCFDiType)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelaCFDiAsync(ByVal RequestCancelaCFDi As RequestCancelaCFDiType)
            ' Passes Nothing as userState; the result is then only reported through the
            ' cancelaCFDiCompleted event.
            Me.cancelaCFDiAsync(RequestCancelaCFDi, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelaCFDiAsync(ByVal RequestCancelaCFDi As RequestCancelaCFDiType, ByVal userState As Object)
            ' The delegate is built on the first call only.
            If (Me.cancelaCFDiOperationCompleted Is Nothing) Then
                Me.cancelaCFDiOperationCompleted = AddressOf Me.OncancelaCFDiOperationCompleted
            End If
            ' InvokeAsync returns at once; when the call finishes, the callback is posted to the
            ' synchronization context that was current when this method was called, so UI handlers
            ' run on the UI thread. A non-Nothing userState identifies the call for CancelAsync
            ' and must not be reused while that call is still pending.
            Me.InvokeAsync("cancelaCFDi", New Object() {RequestCancelaCFDi}, Me.cancelaCFDiOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelaCFDiOperationCompleted(ByVal arg As Object)
            ' cancelaCFDiCompletedEvent is the hidden delegate field VB creates for the event;
            ' when nobody has subscribed, the result is dropped without building event arguments.
            If (Not (Me.cancelaCFDiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and cancelled values are forwarded as they are; an error only throws
                ' when a handler reads Result.
                RaiseEvent cancelaCFDiCompleted(Me, New cancelaCFDiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with the same userState; that call then completes
            ' with Cancelled True, and reading its Result throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for relative or malformed text, so a bad address
            ' in settings fails in the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/3")>  _
    Partial Public Class RequestCancelaCFDiType
        
        ''' <summary>
        ''' Same four attributes as the cancel request in the cancela namespace, but in the bfcorp/3
        ''' XML namespace that this proxy's cancelaCFDi expects.
        ''' </summary>
        Private rfcEmisorField As String
        
        Private rfcReceptorField As String
        
        Private uuidField As String
        
        Private refIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rfcEmisor() As String
            Get
                Return Me.rfcEmisorField
            End Get
            Set
                Me.rfcEmisorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rfcReceptor() As String
            Get
                Return Me.rfcReceptorField
            End Get
            Set
                Me.rfcReceptorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property uuid() As String
            Get
                Return Me.uuidField
            End Get
            Set
                Me.uuidField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property refID() As String
            Get
                Return Me.refIDField
            End Get
            Set
                Me.refIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/bf/conector/1")>  _
    Partial Public Class messageType
        
        ''' <summary>
        ''' code reads as 0 when the attribute is absent; the string attributes read as Nothing.
        ''' </summary>
        Private codeField As Integer
        
        Private messageField As String
        
        Private fileField As String
        
        Private locationField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property code() As Integer
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property file() As String
            Get
                Return Me.fileField
            End Get
            Set
                Me.fileField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property location() As String
            Get
                Return Me.locationField
            End Get
            Set
                Me.locationField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/3")>  _
    Partial Public Class ResponseCancelaCFDiType
        
        ''' <summary>
        ''' Result is read from the conector namespace, not this type's namespace.
        ''' </summary>
        Private resultField As Result
        
        Private canceledField As Boolean
        
        ''' <summary>
        ''' fecha is only meaningful when fechaSpecified is True; otherwise it holds Date's default
        ''' value.
        ''' </summary>
        Private fechaField As Date
        
        ''' <summary>
        ''' XmlSerializer presence flag for fecha: set on reading when the attribute is found and
        ''' checked on writing.
        ''' </summary>
        Private fechaFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.buzonfiscal.com/ns/bf/conector/1")>  _
        Public Property Result() As Result
            Get
                Return Me.resultField
            End Get
            Set
                Me.resultField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property canceled() As Boolean
            Get
                Return Me.canceledField
            End Get
            Set
                Me.canceledField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fecha() As Date
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fechaSpecified() As Boolean
            Get
                Return Me.fechaFieldSpecified
            End Get
            Set
                Me.fechaFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.buzonfiscal.com/ns/bf/conector/1")>  _
    Partial Public Class Result
        
        ''' <summary>
        ''' Repeated Message elements without a wrapper; Nothing until assigned or read.
        ''' </summary>
        Private messageField() As messageType
        
        ''' <summary>
        ''' Stays 1 when the version attribute is missing, because the initializer runs before
        ''' deserialization.
        ''' </summary>
        Private versionField As Integer = 1
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Message")>  _
        Public Property Message() As messageType()
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property version() As Integer
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelaCFDiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is the cancel response; the array comes from InvokeCompletedEventArgs.Results.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResponseCancelaCFDiType
            Get
                ' Throws if the call failed or was cancelled, so check Error and Cancelled first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseCancelaCFDiType)
            End Get
        End Property
    End Class
End Namespace
