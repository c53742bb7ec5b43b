' Declares the data classes and two enums that the XML serializer fills from the service's SOAP
' responses. All of them are bound to one XML namespace, so their names and member names must
' match the service's elements exactly. Several result classes carry a HuboError and MensajeError
' pair next to their payload, which tells the caller that the call failed. The empty classes give
' the serializer a type to map for their operations. Any child elements those responses carry are
' dropped while reading.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace wsMiveVio

    ' Data types of WSJaldeRel that no slice of the proxy holds, with the members MiveVio reads
    ' (and, for InfoPaciente, the patient data it hands back to the caller).

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseActivateCard
        ''' <summary>
        ''' With no element attribute, each property is read from the element of the same name.
        ''' Casing counts, as in fecha_vigencia, cliente, membresia and cuantos, so renaming a
        ''' property breaks reading.
        ''' </summary>
        Public Property HuboError As Boolean
        Public Property MensajeError As String
        Public Property Activada As Boolean
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Cliente
        Public Property Nombre As String
        Public Property ApellidoPaterno As String
        Public Property ApellidoMaterno As String
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Tarjeta
        Public Property fecha_vigencia As String
        ''' <summary>
        ''' The nested Cliente element fills this object, and it stays Nothing when the response
        ''' leaves the element out.
        ''' </summary>
        Public Property cliente As Cliente
        Public Property HuboError As Boolean
        Public Property MensajeError As String
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class InfoPaciente
        Public Property Membresia As String
        Public Property Nombre As String
        Public Property ApellidoPaterno As String
        Public Property ApellidoMaterno As String
        Public Property Telefono As String
        Public Property Email As String
        Public Property Sexo As String
        Public Property FechaNacimiento As String
        Public Property CodigoPostal As String
        ''' <summary>
        ''' An absent element leaves 0 here, while text that is not an integer makes deserialization
        ''' throw.
        ''' </summary>
        Public Property Puntos As Integer
        Public Property HuboError As Boolean
        Public Property MensajeError As String
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class TelefonoInfo
        Public Property Iniciales As String
        Public Property membresia As String
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class SearchByTelefonoInfo
        ''' <summary>
        ''' Nothing in this class ties cuantos to the length of Telefonos, so readers should not
        ''' assume they agree.
        ''' </summary>
        Public Property cuantos As Integer
        ''' <summary>
        ''' The array is read from a Telefonos wrapper holding TelefonoInfo items. An empty wrapper
        ''' gives an empty array, and a missing one gives Nothing.
        ''' </summary>
        Public Property Telefonos As TelefonoInfo()
        Public Property HuboError As Boolean
        Public Property MensajeError As String
    End Class

    ' Results and requests of operations that MiveVio does not call: no member is read.
    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class TarjetaVenta
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseActivateCardWeb
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseValidateData
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseActivaMedico
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class RequestActivarMedico
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseCodigoSMS
    End Class

    <System.SerializableAttribute(), XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseInfoProductCard
    End Class

    ' Kinds of offer of OferteoProducto (its fields: percentage, fixed price, buy X get Y, points)
    ' and what the offer applies to.
    <XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum eTipoPromocion
        ''' <summary>
        ''' Values travel as member names, so the service's text must match one of them exactly or
        ''' reading fails. The numeric values 0 to 3 follow declaration order and matter only inside
        ''' the program.
        ''' </summary>
        PorcentajeDescuento
        PrecioFijo
        CompraXLlevaY
        Puntos
    End Enum

    <XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum eAfectaSobre
        ''' <summary>
        ''' Same rule as eTipoPromocion: the text must be Precio or Puntos.
        ''' </summary>
        Precio
        Puntos
    End Enum
End Namespace
