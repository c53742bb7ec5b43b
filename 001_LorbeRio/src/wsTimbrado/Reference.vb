' Declares a SOAP client for a stamping service's TimbrarXML operation, which takes a voucher XML
' string and an authentication token and returns the service's string reply. The inherited Invoke
' builds the document/literal wrapped request, posts it to Url and turns a SOAP fault into an
' exception.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsTimbrado

    ''' <summary>
    ''' Stamping client; SoluWeb sets Url from its URL property before each call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsTimbradoSoap", [Namespace]:="http://sufacturacion.com/")>  _
    Public Class wsTimbrado
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sufacturacion.com/TimbrarXML", RequestNamespace:="http://sufacturacion.com/", ResponseNamespace:="http://sufacturacion.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TimbrarXML(ByVal xmlComprobante As String, ByVal tokenAutenticacion As String) As String
            ' Invoke matches the array to the operation's parts by position, so the order must
            ' follow the method's parameters.
            Dim results() As Object = Me.Invoke("TimbrarXML", New Object() {xmlComprobante, tokenAutenticacion})
            Return CType(results(0),String)
        End Function
    End Class
End Namespace
