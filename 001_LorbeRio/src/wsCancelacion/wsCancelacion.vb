' A SOAP client for the cancellation service with one operation, CancelarCSD. It sends the
' certificate and key as base64 text, the key password, the issuer RFC, an array of UUIDs and an
' authentication token, and gets back a single string. The callers set Url before each use. Acuse
' is an empty type in the service namespace and carries no fields.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsCancelacion

    ''' <summary>
    ''' Cancellation client; SoluWeb sets Url from its URL property before each call. The acuse
    ''' comes back as XML text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsCancelacionSoap", [Namespace]:="http://sufacturacion.com/")>  _
    Public Class wsCancelacion
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sufacturacion.com/CancelarCSD", RequestNamespace:="http://sufacturacion.com/", ResponseNamespace:="http://sufacturacion.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelarCSD(ByVal base64Cer As String, ByVal base64Key As String, ByVal password As String, ByVal rfcEmisor As String, ByVal uuids() As String, ByVal tokenAutenticacion As String) As String
            ' Invoke maps this object array to the request elements by position, so its order must
            ' match the parameter list; the UUIDs go as one array element.
            Dim results() As Object = Me.Invoke("CancelarCSD", New Object() {base64Cer, base64Key, password, rfcEmisor, uuids, tokenAutenticacion})
            ' The answer is the first element of the results; converting Nothing to String gives
            ' Nothing, not an empty string.
            Return CType(results(0),String)
        End Function
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://sufacturacion.com/")>  _
    Public Class Acuse
    End Class
End Namespace
