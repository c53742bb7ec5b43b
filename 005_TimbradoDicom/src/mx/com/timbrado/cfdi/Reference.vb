Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.com.timbrado.cfdi
    
    ''' <summary>
    ''' SOAP client for the GeneraTimbre operation, which sends XML bytes as base64 and returns the
    ''' service's reply as a string. Set AuthenticationHeaderValue before calling; it travels as a
    ''' request SOAP header, and any Error header in the response is written into ErrorValue. The
    ''' endpoint starts from the application settings. The Url and UseDefaultCredentials overrides
    ''' keep default credentials on only for a localhost service on a high port, unless the caller
    ''' set them explicitly. Asynchronous calls report through the GeneraTimbreCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="https://cfdi.timbrado.com.mx/cfdi/")>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private authenticationHeaderValueField As AuthenticationHeader
        
        ''' <summary>
        ''' Set from the response's Error header after each GeneraTimbre call, as the Out direction
        ''' on its SoapHeader attribute declares.
        ''' </summary>
        Private errorValueField As [Error]
        
        Private GeneraTimbreOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen credentials or when the initial URL is not local. While
        ''' it is False, the Url setter may switch default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.TimbradoDicom_mx_com_timbrado_cfdi_Service1
            ' Only a localhost endpoint on port 1024 or above starts with default credentials on,
            ' and this is not counted as an explicit choice.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Property AuthenticationHeaderValue() As AuthenticationHeader
            Get
                Return Me.authenticationHeaderValueField
            End Get
            Set
                Me.authenticationHeaderValueField = value
            End Set
        End Property
        
        ''' <remarks/>
        Public Property ErrorValue() As [Error]
            Get
                Return Me.errorValueField
            End Get
            Set
                Me.errorValueField = value
            End Set
        End Property
        
        Public Overloads Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Moving from such a local URL to a non-local one switches default credentials
                ' off, unless the caller set UseDefaultCredentials, in which case that value is
                ' kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Marks the choice as explicit so that later Url changes never override it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event GeneraTimbreCompleted As GeneraTimbreCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://cfdi.timbrado.com.mx/cfdi/GeneraTimbre", RequestNamespace:="https://cfdi.timbrado.com.mx/cfdi/", ResponseNamespace:="https://cfdi.timbrado.com.mx/cfdi/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthenticationHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ErrorValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function GeneraTimbre(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal xmlBytes() As Byte) As String
            ' Synchronous call whose single result element is returned as the raw string, which
            ' TimbradoAteb then parses for Codigo and the stamp fields. Network errors and SOAP
            ' faults surface as exceptions.
            Dim results() As Object = Me.Invoke("GeneraTimbre", New Object() {xmlBytes})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GeneraTimbreAsync(ByVal xmlBytes() As Byte)
            Me.GeneraTimbreAsync(xmlBytes, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GeneraTimbreAsync(ByVal xmlBytes() As Byte, ByVal userState As Object)
            ' The callback delegate is created once and reused for every asynchronous call.
            If (Me.GeneraTimbreOperationCompleted Is Nothing) Then
                Me.GeneraTimbreOperationCompleted = AddressOf Me.OnGeneraTimbreOperationCompleted
            End If
            Me.InvokeAsync("GeneraTimbre", New Object() {xmlBytes}, Me.GeneraTimbreOperationCompleted, userState)
        End Sub
        
        Private Sub OnGeneraTimbreOperationCompleted(ByVal arg As Object)
            ' The completion event is raised only when a handler is attached; otherwise the result
            ' is dropped.
            If (Not (Me.GeneraTimbreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GeneraTimbreCompleted(Me, New GeneraTimbreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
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
    
    '''<comentarios/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1433"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://cfdi.timbrado.com.mx/cfdi/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://cfdi.timbrado.com.mx/cfdi/", IsNullable:=false)>  _
    Public Class [Error]
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Text and code of the error the service reports in its response header.
        ''' </summary>
        Private descripcionErrorField As String
        
        Private codigoField As String
        
        ''' <summary>
        ''' Collects any attributes on the Error header that have no matching property.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        '''<comentarios/>
        Public Property DescripcionError() As String
            Get
                Return Me.descripcionErrorField
            End Get
            Set
                Me.descripcionErrorField = value
            End Set
        End Property
        
        '''<comentarios/>
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        '''<comentarios/>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class
End Namespace
