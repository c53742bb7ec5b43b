Imports System.Xml.Serialization

Namespace mx.timbrefiscal.cancela

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/32")>  _
    Public Enum InfoCFDiComplexTypeTipo
        '''<remarks/>
        XML
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.buzonfiscal.com/ns/xsd/bf/RequestGeneraCFDI")>  _
    Public Enum DocumentoTypeTipo
        '''<remarks/>
        XML
    End Enum
End Namespace
