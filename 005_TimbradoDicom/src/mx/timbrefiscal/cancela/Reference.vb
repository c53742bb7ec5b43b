' Proxies a document-literal SOAP service that stamps and cancels electronic invoices, and defines
' the serializable request types that the stamp call sends. Each operation takes one request
' object, which XmlSerializer writes straight out as the SOAP body element, and returns one typed
' response object; the Async variants report through Completed events instead.
' RequestGeneraCFDiType pairs an InfoBasicaComplexType header with a document. The header's scalar
' properties become XML attributes and its InfoEspecial array becomes repeated child elements. The
' endpoint comes from application settings, and the credential handling works as in the airtime
' proxy.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.timbrefiscal.cancela

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BuzonFiscalCorporativoBinding", [Namespace]:="http://www.buzonfiscal.com/bf/ws/bfcorp/32")>  _
    Public Class BuzonFiscalCorporativoWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Completion callbacks, created on the first Async call of each operation and reused
        ''' afterwards.
        ''' </summary>
        Private generaCFDiOperationCompleted As System.Threading.SendOrPostCallback

        Private cancelaCFDiOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only while default credentials were switched on by the constructor for a local
        ''' endpoint; setting UseDefaultCredentials makes it True.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.TimbradoDicom_mx_timbrefiscal_cancela_BuzonFiscalCorporativoWS
            ' Turns credentials on through the shadowed property, which sets the flag to True, so
            ' the following line is needed to mark the choice as implicit.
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
                ' Default credentials are dropped only when moving from a local endpoint to a
                ' non-local one and nobody chose the mode explicitly; in every other case only the
                ' address changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Shadowed, so assignments through a base-typed reference skip the flag update.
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

        Public Event generaCFDiCompleted As generaCFDiCompletedEventHandler

        Public Event cancelaCFDiCompleted As cancelaCFDiCompletedEventHandler

        ''' <summary>
        ''' Bare parameter style: the request object itself becomes the body element in the bfcorp
        ''' namespace, with no operation wrapper, and the reply element ResponseGeneraCFDi is read
        ''' back into ResponseGeneraCFDiType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.buzonfiscal.com/CorporativoWS3.1/generaCFDi", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function generaCFDi(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")> ByVal RequestGeneraCFDi As RequestGeneraCFDiType) As <System.Xml.Serialization.XmlElementAttribute("ResponseGeneraCFDi", [Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")> ResponseGeneraCFDiType
            ' The reply array holds a single element, the deserialized response; a SOAP fault
            ' surfaces as a SoapException instead of a return value.
            Dim results() As Object = Me.Invoke("generaCFDi", New Object() {RequestGeneraCFDi})
            Return CType(results(0),ResponseGeneraCFDiType)
        End Function

        Public Overloads Sub generaCFDiAsync(ByVal RequestGeneraCFDi As RequestGeneraCFDiType)
            Me.generaCFDiAsync(RequestGeneraCFDi, Nothing)
        End Sub

        Public Overloads Sub generaCFDiAsync(ByVal RequestGeneraCFDi As RequestGeneraCFDiType, ByVal userState As Object)
            If (Me.generaCFDiOperationCompleted Is Nothing) Then
                Me.generaCFDiOperationCompleted = AddressOf Me.OngeneraCFDiOperationCompleted
            End If
            ' Returns immediately and raises generaCFDiCompleted later on the synchronization
            ' context captured here; a non-Nothing userState must differ from those of calls still
            ' pending on this proxy.
            Me.InvokeAsync("generaCFDi", New Object() {RequestGeneraCFDi}, Me.generaCFDiOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Does nothing without subscribers; otherwise it wraps the base class's results, error,
        ''' cancel flag and state in the event arguments.
        ''' </summary>
        Private Sub OngeneraCFDiOperationCompleted(ByVal arg As Object)
            If (Not (Me.generaCFDiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent generaCFDiCompleted(Me, New generaCFDiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same bare document-literal shape as generaCFDi: one RequestCancelaCFDi element goes out
        ''' and one ResponseCancelaCFDi element comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.buzonfiscal.com/CorporativoWS3.1/cancelaCFDi", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function cancelaCFDi(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")> ByVal RequestCancelaCFDi As RequestCancelaCFDiType) As <System.Xml.Serialization.XmlElementAttribute("ResponseCancelaCFDi", [Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")> ResponseCancelaCFDiType
            Dim results() As Object = Me.Invoke("cancelaCFDi", New Object() {RequestCancelaCFDi})
            Return CType(results(0),ResponseCancelaCFDiType)
        End Function

        Public Overloads Sub cancelaCFDiAsync(ByVal RequestCancelaCFDi As RequestCancelaCFDiType)
            Me.cancelaCFDiAsync(RequestCancelaCFDi, Nothing)
        End Sub

        Public Overloads Sub cancelaCFDiAsync(ByVal RequestCancelaCFDi As RequestCancelaCFDiType, ByVal userState As Object)
            If (Me.cancelaCFDiOperationCompleted Is Nothing) Then
                Me.cancelaCFDiOperationCompleted = AddressOf Me.OncancelaCFDiOperationCompleted
            End If
            ' The completion callback is created once and then shared by every later cancellation
            ' request on this proxy.
            Me.InvokeAsync("cancelaCFDi", New Object() {RequestCancelaCFDi}, Me.cancelaCFDiOperationCompleted, userState)
        End Sub

        Private Sub OncancelaCFDiOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelaCFDiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelaCFDiCompleted(Me, New cancelaCFDiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending call started with this same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' True only for localhost, in any letter case, on port 1024 or above, such as port 8443;
        ''' the same host on port 443 gives False. Nothing gives False, and a non-absolute URI
        ''' string throws UriFormatException.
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
    ''' Body of a stamp request; its two children are written in different XML namespaces, as set on
    ''' each property, so the namespace attributes must stay in step with the service schema.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")>  _
    Public Class RequestGeneraCFDiType

        Private infoBasicaField As InfoBasicaComplexType

        Private documentoField As DocumentoType

        ''' <summary>
        ''' When Nothing, XmlSerializer leaves the InfoBasica element out of the request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/remision/52")>  _
        Public Property InfoBasica() As InfoBasicaComplexType
            Get
                Return Me.infoBasicaField
            End Get
            Set
                Me.infoBasicaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/RequestGeneraCFDI")>  _
        Public Property Documento() As DocumentoType
            Get
                Return Me.documentoField
            End Get
            Set
                Me.documentoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Header of a stamp request; each string property is written as an attribute of InfoBasica and
    ''' is left out when Nothing.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/remision/52")>  _
    Public Class InfoBasicaComplexType

        ''' <summary>
        ''' No wrapper element: each array item is written as its own InfoEspecial child, and a
        ''' Nothing or empty array writes none.
        ''' </summary>
        Private infoEspecialField() As InfoEspecialComplexType

        Private rfcEmisorField As String

        Private rfcReceptorField As String

        Private rfcSolicitanteField As String

        Private serieField As String

        Private aliasSucursalField As String

        Private refIDField As String

        Private folioField As String

        ''' <summary>
        ''' A Boolean has no Nothing state and the class offers no way to suppress it, so the
        ''' asignaFolio attribute is always written, as "false" unless it is set.
        ''' </summary>
        Private asignaFolioField As Boolean

        <System.Xml.Serialization.XmlElementAttribute("InfoEspecial")>  _
        Public Property InfoEspecial() As InfoEspecialComplexType()
            Get
                Return Me.infoEspecialField
            End Get
            Set
                Me.infoEspecialField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rfcEmisor() As String
            Get
                Return Me.rfcEmisorField
            End Get
            Set
                Me.rfcEmisorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rfcReceptor() As String
            Get
                Return Me.rfcReceptorField
            End Get
            Set
                Me.rfcReceptorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rfcSolicitante() As String
            Get
                Return Me.rfcSolicitanteField
            End Get
            Set
                Me.rfcSolicitanteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property aliasSucursal() As String
            Get
                Return Me.aliasSucursalField
            End Get
            Set
                Me.aliasSucursalField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property refID() As String
            Get
                Return Me.refIDField
            End Get
            Set
                Me.refIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property folio() As String
            Get
                Return Me.folioField
            End Get
            Set
                Me.folioField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property asignaFolio() As Boolean
            Get
                Return Me.asignaFolioField
            End Get
            Set
                Me.asignaFolioField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Free-form name/value pair attached to the header, written as an InfoEspecial element with
    ''' atributo and valor attributes, each left out when Nothing.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/remision/52")>  _
    Public Class InfoEspecialComplexType

        Private atributoField As String

        Private valorField As String

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property atributo() As String
            Get
                Return Me.atributoField
            End Get
            Set
                Me.atributoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property valor() As String
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
            End Set
        End Property
    End Class
End Namespace
