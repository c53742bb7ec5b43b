Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.timbrefiscal.www
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="TimbradoCFDISOAP", [Namespace]:="http://www.buzonfiscal.com/TimbradoCFDI/")>  _
    Partial Public Class TimbradoCFDI
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Built on the first timbradoCFDAsync call and reused for every later completion.
        ''' </summary>
        Private timbradoCFDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' While False, the Url setter may drop default credentials when the address changes from
        ''' localhost to a remote host.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Address read from application settings and assigned through the shadowing Url
            ' setter.
            Me.Url = Global.TimbradoDicom.My.MySettings.Default.TimbradoDicom_mx_timbrefiscal_www_TimbradoCFDI
            ' Default credentials are turned on only for a localhost address on port 1024 or
            ' above.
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
                ' Default credentials are switched off only when they were set automatically and
                ' the address moves from localhost to a remote host.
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
                ' An explicit assignment marks the choice as the caller's, so the Url setter stops
                ' changing it.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event timbradoCFDCompleted As timbradoCFDCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.buzonfiscal.com/TimbradoCFDI/timbradoCFD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function timbradoCFD(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/TimbradoCFD")> ByVal RequestTimbradoCFD As RequestTimbradoCFDType) As <System.Xml.Serialization.XmlElementAttribute("TimbreFiscalDigital", [Namespace]:="http://www.sat.gob.mx/TimbreFiscalDigital")> TimbreFiscalDigital
            ' Blocking call: the request goes as a bare element in the TimbradoCFD namespace, and
            ' the reply is expected as a TimbreFiscalDigital element; a SOAP fault is thrown as
            ' SoapException.
            Dim results() As Object = Me.Invoke("timbradoCFD", New Object() {RequestTimbradoCFD})
            Return CType(results(0),TimbreFiscalDigital)
        End Function
        
        '''<remarks/>
        Public Overloads Sub timbradoCFDAsync(ByVal RequestTimbradoCFD As RequestTimbradoCFDType)
            Me.timbradoCFDAsync(RequestTimbradoCFD, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub timbradoCFDAsync(ByVal RequestTimbradoCFD As RequestTimbradoCFDType, ByVal userState As Object)
            ' The delegate is created once and reused.
            If (Me.timbradoCFDOperationCompleted Is Nothing) Then
                Me.timbradoCFDOperationCompleted = AddressOf Me.OntimbradoCFDOperationCompleted
            End If
            ' Returns at once; the result arrives through timbradoCFDCompleted on the caller's
            ' synchronization context, and a non-Nothing userState must be unique among pending
            ' calls.
            Me.InvokeAsync("timbradoCFD", New Object() {RequestTimbradoCFD}, Me.timbradoCFDOperationCompleted, userState)
        End Sub
        
        Private Sub OntimbradoCFDOperationCompleted(ByVal arg As Object)
            ' The hidden event field is Nothing when there are no subscribers, and then no
            ' arguments are built.
            If (Not (Me.timbradoCFDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent timbradoCFDCompleted(Me, New timbradoCFDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call whose userState matches.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException for a relative or malformed address.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1433"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/TimbradoCFD")>  _
    Partial Public Class RequestTimbradoCFDType
        
        ''' <summary>
        ''' The request's parts are written in different XML namespaces, so each element's namespace
        ''' attribute must match what the service expects.
        ''' </summary>
        Private documentoField As DocumentoType
        
        Private comprobanteField As Comprobante
        
        Private infoBasicaField As InfoBasicaType
        
        ''' <summary>
        ''' Repeated InfoAdicional elements with no wrapper; Nothing sends none.
        ''' </summary>
        Private infoAdicionalField() As InfoAdicionalType
        
        ''' <summary>
        ''' Written as a namespace-qualified attribute, so it carries its own namespace prefix
        ''' instead of being unqualified like the other attributes.
        ''' </summary>
        Private refIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/RequestTimbraCFDI")>  _
        Public Property Documento() As DocumentoType
            Get
                Return Me.documentoField
            End Get
            Set
                Me.documentoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.sat.gob.mx/cfd/3")>  _
        Public Property Comprobante() As Comprobante
            Get
                Return Me.comprobanteField
            End Get
            Set
                Me.comprobanteField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/RequestTimbraCFDI")>  _
        Public Property InfoBasica() As InfoBasicaType
            Get
                Return Me.infoBasicaField
            End Get
            Set
                Me.infoBasicaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("InfoAdicional")>  _
        Public Property InfoAdicional() As InfoAdicionalType()
            Get
                Return Me.infoAdicionalField
            End Get
            Set
                Me.infoAdicionalField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, [Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/RequestTimbraCFDI")>  _
        Public Property RefID() As String
            Get
                Return Me.refIDField
            End Get
            Set
                Me.refIDField = value
            End Set
        End Property
    End Class
End Namespace
