' Classes that XmlSerializer maps to and from XML in the RequestTimbraCFDI, SAT cfd/3 and
' TimbreFiscalDigital namespaces. DocumentoType carries the document bytes as a base64 attribute,
' InfoBasicaType carries the issuer and receiver RFCs and the series, and TimbreFiscalDigital
' carries the stamp data read back. Every property shown is an XML attribute named exactly like
' the property, case included, so renaming one changes the name that is read or written.
' timbradoCFDCompletedEventArgs passes the TimbreFiscalDigital of a finished timbradoCFD call to
' its handler.
Imports System.Xml.Serialization

Namespace mx.timbrefiscal.www

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1433"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/RequestTimbraCFDI")>  _
    Partial Public Class DocumentoType

        ''' <summary>
        ''' These are the raw document bytes. XmlSerializer writes them as base64 text, for example
        ''' the bytes 65, 66 become Archivo="QUI=", and decodes that text back when reading.
        ''' </summary>
        Private archivoField() As Byte

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="base64Binary")>  _
        Public Property Archivo() As Byte()
            Get
                Return Me.archivoField
            End Get
            Set
                ' Only the array reference is stored, so later changes to the caller's array show
                ' up in what gets serialized.
                Me.archivoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1433"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sat.gob.mx/cfd/3")>  _
    Partial Public Class Comprobante
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1433"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/RequestTimbraCFDI")>  _
    Partial Public Class InfoBasicaType

        ''' <summary>
        ''' Written as the RfcEmisor attribute; when the value is Nothing, XmlSerializer leaves the
        ''' attribute out.
        ''' </summary>
        Private rfcEmisorField As String

        ''' <summary>
        ''' Written as the RfcReceptor attribute and omitted when Nothing, like RfcEmisor.
        ''' </summary>
        Private rfcReceptorField As String

        ''' <summary>
        ''' Written as the Serie attribute and omitted when Nothing.
        ''' </summary>
        Private serieField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RfcEmisor() As String
            Get
                Return Me.rfcEmisorField
            End Get
            Set
                Me.rfcEmisorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RfcReceptor() As String
            Get
                Return Me.rfcReceptorField
            End Get
            Set
                Me.rfcReceptorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1433"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/RequestTimbraCFDI")>  _
    Partial Public Class InfoAdicionalType
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1433"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sat.gob.mx/TimbreFiscalDigital")>  _
    Partial Public Class TimbreFiscalDigital

        ''' <summary>
        ''' Read from an attribute spelled version in lower case; an attribute spelled Version would
        ''' not match it.
        ''' </summary>
        Private versionField As String

        ''' <summary>
        ''' The UUID is kept as the text received, with no format check here.
        ''' </summary>
        Private uUIDField As String

        ''' <summary>
        ''' XmlSerializer parses this attribute as xs:dateTime. When the attribute is absent, the
        ''' value stays at Date's default, Date.MinValue.
        ''' </summary>
        Private fechaTimbradoField As Date

        ''' <summary>
        ''' Kept as the text of the selloCFD attribute, lower-case s.
        ''' </summary>
        Private selloCFDField As String

        ''' <summary>
        ''' Kept as the text of the noCertificadoSAT attribute.
        ''' </summary>
        Private noCertificadoSATField As String

        ''' <summary>
        ''' Kept as the text of the selloSAT attribute.
        ''' </summary>
        Private selloSATField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property UUID() As String
            Get
                Return Me.uUIDField
            End Get
            Set
                Me.uUIDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FechaTimbrado() As Date
            Get
                Return Me.fechaTimbradoField
            End Get
            Set
                Me.fechaTimbradoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property selloCFD() As String
            Get
                Return Me.selloCFDField
            End Get
            Set
                Me.selloCFDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property noCertificadoSAT() As String
            Get
                Return Me.noCertificadoSATField
            End Get
            Set
                Me.noCertificadoSATField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property selloSAT() As String
            Get
                Return Me.selloSATField
            End Get
            Set
                Me.selloSATField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class timbradoCFDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the finished call's values in order; only the first one, the TimbreFiscalDigital,
        ''' is read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly builds these arguments. The exception and
        ''' cancelled flag go to AsyncCompletedEventArgs, which Result checks before reading.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As TimbreFiscalDigital
            Get
                ' Throws a TargetInvocationException wrapping the error when the call failed, or
                ' an InvalidOperationException when it was cancelled. Either way, the results
                ' array is not read.
                Me.RaiseExceptionIfNecessary
                ' Casts the first value; a results array that is empty or holds another type
                ' throws here.
                Return CType(Me.results(0),TimbreFiscalDigital)
            End Get
        End Property
    End Class
End Namespace
