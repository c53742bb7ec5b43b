Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.timbrefiscal.cancela
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")>  _
    Partial Public Class ResponseCancelaCFDiType
        
        ''' <summary>
        ''' Result is written as an element in the conector namespace rather than this type's
        ''' namespace, so its namespace attribute must stay as it is or XmlSerializer will not match
        ''' the element and will leave Result as Nothing.
        ''' </summary>
        Private resultField As Result
        
        ''' <summary>
        ''' canceled is read from an XML attribute, and a Boolean has no Specified companion, so a
        ''' response that omits the attribute deserializes to False just like an explicit false.
        ''' </summary>
        Private canceledField As Boolean
        
        ''' <summary>
        ''' fecha is an optional attribute paired with fechaSpecified; when the response has no
        ''' fecha attribute the field keeps Date's default value and fechaSpecified stays False.
        ''' </summary>
        Private fechaField As Date
        
        ''' <summary>
        ''' XmlSerializer treats a Boolean member named after another member plus "Specified" as its
        ''' presence flag: on reading it is set True only when fecha was present, and on writing
        ''' fecha is emitted only when this flag is True, so code that builds a response by hand
        ''' must set both.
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
        ''' The array maps to repeated Message elements with no wrapper element; the field starts as
        ''' Nothing, so callers should check for Nothing before looping over the messages.
        ''' </summary>
        Private messageField() As messageType
        
        ''' <summary>
        ''' The initializer runs when XmlSerializer creates the object, before it reads attributes,
        ''' so a Result with no version attribute still reads back as 1, not 0.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/bf/conector/1")>  _
    Partial Public Class messageType
        
        ''' <summary>
        ''' code is a plain Integer attribute with no Specified flag, so a missing code attribute
        ''' reads as 0 and cannot be told apart from an explicit code of 0.
        ''' </summary>
        Private codeField As Integer
        
        ''' <summary>
        ''' Each string attribute below is Nothing when absent; when writing, XmlSerializer leaves
        ''' out an attribute whose string value is Nothing.
        ''' </summary>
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")>  _
    Partial Public Class RequestCancelaCFDiType
        
        ''' <summary>
        ''' This request type lives in a different XML namespace from the like-named type used by
        ''' the cancelacion proxy, and the two are distinct .NET types in distinct VB namespaces, so
        ''' an instance of one cannot be passed where the other is expected.
        ''' </summary>
        Private rfcEmisorField As String
        
        Private rfcReceptorField As String
        
        ''' <summary>
        ''' All four values are sent as attributes on one element; any left as Nothing is omitted
        ''' from the request rather than sent empty.
        ''' </summary>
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")>  _
    Partial Public Class InfoCFDiComplexType
        
        ''' <summary>
        ''' InfoEspecial items are repeated elements in the remision namespace with no wrapper
        ''' element; the field is Nothing until assigned or read.
        ''' </summary>
        Private infoEspecialField() As InfoEspecialComplexType
        
        Private serieField As String
        
        ''' <summary>
        ''' folio is a Long with no Specified flag, so it is always written and reads as 0 when the
        ''' attribute is missing.
        ''' </summary>
        Private folioField As Long
        
        ''' <summary>
        ''' Unlike fechaTimbrado below, fecha has no Specified companion, so it is always
        ''' serialized, even when never set, in which case Date's default value is written.
        ''' </summary>
        Private fechaField As Date
        
        Private selloField As String
        
        Private noCertificadoField As String
        
        ''' <summary>
        ''' With DataType base64Binary, XmlSerializer writes the byte array as base64 text inside
        ''' the attribute and decodes it back to raw bytes when reading; a Nothing array omits the
        ''' attribute.
        ''' </summary>
        Private archivoField() As Byte
        
        ''' <summary>
        ''' tipo has no Specified flag, so an enum value is always written; an unset field writes
        ''' the enum member whose value is zero.
        ''' </summary>
        Private tipoField As InfoCFDiComplexTypeTipo
        
        Private versionField As String
        
        Private uuidField As String
        
        ''' <summary>
        ''' qr uses the same base64 attribute encoding as archivo.
        ''' </summary>
        Private qrField() As Byte
        
        ''' <summary>
        ''' fechaTimbrado is optional: it is only read or written together with
        ''' fechaTimbradoSpecified, and keeps Date's default when the response omits it.
        ''' </summary>
        Private fechaTimbradoField As Date
        
        ''' <summary>
        ''' Presence flag for fechaTimbrado; True only when the attribute was in the XML or the
        ''' caller set it before serializing.
        ''' </summary>
        Private fechaTimbradoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Note the casing: this property is refId while the request types use refID; both map to
        ''' attributes with exactly those names, so the casing must not be changed.
        ''' </summary>
        Private refIdField As String
        
        Private noCertificadoSATField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("InfoEspecial", [Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/remision/52")>  _
        Public Property InfoEspecial() As InfoEspecialComplexType()
            Get
                Return Me.infoEspecialField
            End Get
            Set
                Me.infoEspecialField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property folio() As Long
            Get
                Return Me.folioField
            End Get
            Set
                Me.folioField = value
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
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sello() As String
            Get
                Return Me.selloField
            End Get
            Set
                Me.selloField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property noCertificado() As String
            Get
                Return Me.noCertificadoField
            End Get
            Set
                Me.noCertificadoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="base64Binary")>  _
        Public Property archivo() As Byte()
            Get
                Return Me.archivoField
            End Get
            Set
                Me.archivoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipo() As InfoCFDiComplexTypeTipo
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
        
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
        Public Property uuid() As String
            Get
                Return Me.uuidField
            End Get
            Set
                Me.uuidField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="base64Binary")>  _
        Public Property qr() As Byte()
            Get
                Return Me.qrField
            End Get
            Set
                Me.qrField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fechaTimbrado() As Date
            Get
                Return Me.fechaTimbradoField
            End Get
            Set
                Me.fechaTimbradoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fechaTimbradoSpecified() As Boolean
            Get
                Return Me.fechaTimbradoFieldSpecified
            End Get
            Set
                Me.fechaTimbradoFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property refId() As String
            Get
                Return Me.refIdField
            End Get
            Set
                Me.refIdField = value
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
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")>  _
    Partial Public Class ResponseGeneraCFDiType
        
        ''' <summary>
        ''' Result carries the status messages and InfoCFDi the document data; either can be Nothing
        ''' when its element is missing, so check both before use.
        ''' </summary>
        Private resultField As Result
        
        ''' <summary>
        ''' InfoCFDi has no namespace override, so its element is expected in this type's own
        ''' namespace.
        ''' </summary>
        Private infoCFDiField As InfoCFDiComplexType
        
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
        Public Property InfoCFDi() As InfoCFDiComplexType
            Get
                Return Me.infoCFDiField
            End Get
            Set
                Me.infoCFDiField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/RequestGeneraCFDI")>  _
    Partial Public Class DocumentoType
        
        ''' <summary>
        ''' The file contents travel as base64 text inside the Archivo attribute of the element, not
        ''' as a separate element or attachment.
        ''' </summary>
        Private archivoField() As Byte
        
        Private nombreArchivoField As String
        
        ''' <summary>
        ''' Tipo is an enum attribute with no Specified flag and is always written, so set it
        ''' explicitly before sending.
        ''' </summary>
        Private tipoField As DocumentoTypeTipo
        
        Private versionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="base64Binary")>  _
        Public Property Archivo() As Byte()
            Get
                Return Me.archivoField
            End Get
            Set
                Me.archivoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NombreArchivo() As String
            Get
                Return Me.nombreArchivoField
            End Get
            Set
                Me.nombreArchivoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Tipo() As DocumentoTypeTipo
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Version() As String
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
    Partial Public Class generaCFDiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values array from the completed call; index 0 is the operation's return value,
        ''' and the array may be unusable when the call failed or was cancelled.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds these arguments; the exception and
        ''' cancelled values go to the base class, which uses them in RaiseExceptionIfNecessary.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResponseGeneraCFDiType
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, or an InvalidOperationException when it was cancelled, so
                ' handlers should check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' CType fails with InvalidCastException if element 0 is not this response type; a
                ' Nothing element casts to Nothing.
                Return CType(Me.results(0),ResponseGeneraCFDiType)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelaCFDiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the arguments above: element 0 of results is the cancel response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResponseCancelaCFDiType
            Get
                ' Reading Result on a failed or cancelled call throws here instead of returning
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                ' The cast relies on the cancel operation returning exactly one value in slot 0.
                Return CType(Me.results(0),ResponseCancelaCFDiType)
            End Get
        End Property
    End Class
End Namespace
