' Declares plain data classes that XmlSerializer maps to XML types in the one namespace named by
' each XmlType attribute; the Imports of System.Web.Services and its Protocols namespace sit
' beside them. No class here contains logic: every property only reads or writes its private
' backing field, so nothing validates, trims, converts or defaults a value beyond the CLR
' defaults. Most response classes pair a HuboError flag with a message string, and several wrap an
' array or a single instance of another class declared here, which the serializer fills element by
' element. With Option Strict Off, code that assigns these properties, including the Object-typed
' Reposicion.id, may convert implicitly or bind late without a compile error.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsMiveVio
    
    ''' <summary>
    ''' Holds three location strings plus the HuboError and MensajeError pair. The XmlType attribute
    ''' gives the XML type the class name in a fixed namespace, so renaming the class changes the
    ''' XML it matches. Serializable permits runtime serialization of the fields.
    ''' DebuggerStepThrough makes the debugger step over the accessors. DesignerCategory "code"
    ''' opens the class in the code view. Every class below carries the same attribute set.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class InfoPacientecp
        
        ''' <summary>
        ''' Private fields are what runtime serialization under Serializable captures, while
        ''' XmlSerializer reads and writes only the public properties. Renaming ciudadField
        ''' therefore affects binary-serialized copies but not the XML, and renaming the ciudad
        ''' property does the reverse.
        ''' </summary>
        Private ciudadField As String
        
        ''' <summary>
        ''' Has no initializer, so it is Nothing on a new instance and stays Nothing when the XML
        ''' leaves the element out.
        ''' </summary>
        Private estadoField As String
        
        Private municipioField As String
        
        ''' <summary>
        ''' Boolean defaults to False, so a response that omits the HuboError element reads exactly
        ''' like one that reports no error.
        ''' </summary>
        Private huboErrorField As Boolean
        
        ''' <summary>
        ''' Nothing ties this text to HuboError: it can be filled while the flag is False, or be
        ''' Nothing while the flag is True, so check the flag first.
        ''' </summary>
        Private mensajeErrorField As String
        
        ''' <summary>
        ''' The lower-case property name becomes the XML element name, and XML names are
        ''' case-sensitive. Renaming it to Ciudad would stop the serializer from filling the value,
        ''' and it would then stay Nothing without any error.
        ''' </summary>
        Public Property ciudad() As String
            Get
                Return Me.ciudadField
            End Get
            Set
                Me.ciudadField = value
            End Set
        End Property
        
        Public Property estado() As String
            Get
                Return Me.estadoField
            End Get
            Set
                Me.estadoField = value
            End Set
        End Property
        
        Public Property municipio() As String
            Get
                Return Me.municipioField
            End Get
            Set
                Me.municipioField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Capitalized, unlike the three location properties. Each property keeps the exact casing
        ''' of the XML element it is bound to, so mixed casing within one class is required rather
        ''' than cosmetic.
        ''' </summary>
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a String array with the error pair. The serializer maps Colonia to a wrapper element
    ''' with one child per entry. A response without the wrapper leaves Colonia as Nothing, while an
    ''' empty wrapper yields a zero-length array. Code that loops over it has to handle both cases.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseColoniasList
        
        ''' <summary>
        ''' No initializer, so a freshly constructed instance has no array; indexing it before
        ''' assignment throws NullReferenceException.
        ''' </summary>
        Private coloniaField() As String
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        ''' <summary>
        ''' Getter and setter hand out the stored array reference itself. Changing an element
        ''' through one holder's reference is seen by every other holder of this instance.
        ''' </summary>
        Public Property Colonia() As String()
            Get
                Return Me.coloniaField
            End Get
            Set
                Me.coloniaField = value
            End Set
        End Property
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Five String values plus the error pair. CedulasMedicos declares the same first five
    ''' properties and ten more, but the two are separate types with different XML type names. One
    ''' shape cannot be read into the other except by copying each property by hand.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class MedicosCedulas
        
        ''' <summary>
        ''' Kept as String, so leading zeros and non-digit characters survive a round trip.
        ''' Converting it to a number would drop them: "0123" would become 123.
        ''' </summary>
        Private cedulaField As String
        
        Private nombreField As String
        
        Private apellidopaternoField As String
        
        Private apellidomaternoField As String
        
        Private especialidadField As String
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        ''' <summary>
        ''' Element name matching is exact, so this property must stay lower-case cedula. The same
        ''' applies to nombre, apellidopaterno, apellidomaterno and especialidad below.
        ''' </summary>
        Public Property cedula() As String
            Get
                Return Me.cedulaField
            End Get
            Set
                Me.cedulaField = value
            End Set
        End Property
        
        Public Property nombre() As String
            Get
                Return Me.nombreField
            End Get
            Set
                Me.nombreField = value
            End Set
        End Property
        
        Public Property apellidopaterno() As String
            Get
                Return Me.apellidopaternoField
            End Get
            Set
                Me.apellidopaternoField = value
            End Set
        End Property
        
        Public Property apellidomaterno() As String
            Get
                Return Me.apellidomaternoField
            End Get
            Set
                Me.apellidomaternoField = value
            End Set
        End Property
        
        Public Property especialidad() As String
            Get
                Return Me.especialidadField
            End Get
            Set
                Me.especialidadField = value
            End Set
        End Property
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The largest record here, with seventeen properties. Every one is a String except HuboError.
    ''' No member enforces a format or a length, so codigopostal, telefono, celular and mail arrive
    ''' exactly as the XML carried them, including Nothing when an element is absent.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CedulasMedicos
        
        Private cedulaField As String
        
        Private nombreField As String
        
        Private apellidopaternoField As String
        
        Private apellidomaternoField As String
        
        Private especialidadField As String
        
        Private direccionField As String
        
        ''' <summary>
        ''' String rather than a number, so "01000" keeps its leading zero; parsing it to Integer
        ''' would turn it into 1000.
        ''' </summary>
        Private codigopostalField As String
        
        ''' <summary>
        ''' A single String here, whereas ResponseColoniasList exposes Colonia as a String array
        ''' with a capital C. The two differ in case and type and bind to different XML elements.
        ''' </summary>
        Private coloniaField As String
        
        Private municipioField As String
        
        Private ciudadField As String
        
        Private estadoField As String
        
        ''' <summary>
        ''' No set of allowed values is enforced; any string, or Nothing, is accepted and passed on
        ''' unchanged.
        ''' </summary>
        Private sexoField As String
        
        Private telefonoField As String
        
        Private celularField As String
        
        ''' <summary>
        ''' One String that nothing here splits or checks. ResponseMailMod has a separate mails
        ''' property, which is also a single String.
        ''' </summary>
        Private mailField As String
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        Public Property cedula() As String
            Get
                Return Me.cedulaField
            End Get
            Set
                Me.cedulaField = value
            End Set
        End Property
        
        Public Property nombre() As String
            Get
                Return Me.nombreField
            End Get
            Set
                Me.nombreField = value
            End Set
        End Property
        
        Public Property apellidopaterno() As String
            Get
                Return Me.apellidopaternoField
            End Get
            Set
                Me.apellidopaternoField = value
            End Set
        End Property
        
        Public Property apellidomaterno() As String
            Get
                Return Me.apellidomaternoField
            End Get
            Set
                Me.apellidomaternoField = value
            End Set
        End Property
        
        Public Property especialidad() As String
            Get
                Return Me.especialidadField
            End Get
            Set
                Me.especialidadField = value
            End Set
        End Property
        
        Public Property direccion() As String
            Get
                Return Me.direccionField
            End Get
            Set
                Me.direccionField = value
            End Set
        End Property
        
        Public Property codigopostal() As String
            Get
                Return Me.codigopostalField
            End Get
            Set
                Me.codigopostalField = value
            End Set
        End Property
        
        Public Property colonia() As String
            Get
                Return Me.coloniaField
            End Get
            Set
                Me.coloniaField = value
            End Set
        End Property
        
        Public Property municipio() As String
            Get
                Return Me.municipioField
            End Get
            Set
                Me.municipioField = value
            End Set
        End Property
        
        Public Property ciudad() As String
            Get
                Return Me.ciudadField
            End Get
            Set
                Me.ciudadField = value
            End Set
        End Property
        
        Public Property estado() As String
            Get
                Return Me.estadoField
            End Get
            Set
                Me.estadoField = value
            End Set
        End Property
        
        Public Property sexo() As String
            Get
                Return Me.sexoField
            End Get
            Set
                Me.sexoField = value
            End Set
        End Property
        
        Public Property telefono() As String
            Get
                Return Me.telefonoField
            End Get
            Set
                Me.telefonoField = value
            End Set
        End Property
        
        Public Property celular() As String
            Get
                Return Me.celularField
            End Get
            Set
                Me.celularField = value
            End Set
        End Property
        
        Public Property mail() As String
            Get
                Return Me.mailField
            End Get
            Set
                Me.mailField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Declared after the fifteen data properties. Its default of False means a record built
        ''' locally and never touched reports no error.
        ''' </summary>
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same three-member layout as ResponseColoniasList, with the array held in CURPs. The backing
    ''' field begins with a lower-case c, but the property keeps the upper-case name, and the XML
    ''' element must match the property.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseCurpList
        
        Private cURPsField() As String
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        ''' <summary>
        ''' Returns Nothing when the XML had no CURPs element, so check for Nothing before reading
        ''' Length or looping.
        ''' </summary>
        Public Property CURPs() As String()
            Get
                Return Me.cURPsField
            End Get
            Set
                Me.cURPsField = value
            End Set
        End Property
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries only error information: the flag, an Integer code and a message. A missing Id_error
    ''' element reads as 0, so 0 cannot be told apart from an absent code using this class alone.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseTest
        
        Private huboErrorField As Boolean
        
        ''' <summary>
        ''' Integer, so codes are limited to -2,147,483,648 through 2,147,483,647. A larger value in
        ''' the XML makes deserialization throw instead of wrapping around.
        ''' </summary>
        Private id_errorField As Integer
        
        Private mensajeErrorField As String
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property Id_error() As Integer
            Get
                Return Me.id_errorField
            End Get
            Set
                Me.id_errorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A record with no error pair of its own. Here it appears inside
    ''' ResponseReposiciones.Reposiciones, whose wrapper carries the flag and message. Its members
    ''' mix Object, String, Long, Decimal and Integer types.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Reposicion
        
        ''' <summary>
        ''' Typed as Object, so the XML element carries an xsi:type attribute from which
        ''' XmlSerializer rebuilds the value. A simple type such as int comes back as that .NET
        ''' type, while an unrecognized type comes back as an XmlNode array. Test the runtime type
        ''' of id before converting it.
        ''' </summary>
        Private idField As Object
        
        Private idarticuloField As String
        
        Private codigoField As String
        
        Private descripcioncortoField As String
        
        ''' <summary>
        ''' Long holds up to 9,223,372,036,854,775,807. Assigning cant to an Integer variable
        ''' compiles under Option Strict Off, but throws OverflowException once the value exceeds
        ''' 2,147,483,647.
        ''' </summary>
        Private cantField As Long
        
        ''' <summary>
        ''' Decimal keeps base-10 amounts exact: 0.1 + 0.2 gives exactly 0.3. The same sum in the
        ''' Double fields of EstadoCuentaP gives 0.30000000000000004.
        ''' </summary>
        Private totdescField As Decimal
        
        ''' <summary>
        ''' A plain Integer with no enumeration attached. Nothing here restricts which values are
        ''' valid, and a missing element reads as 0.
        ''' </summary>
        Private statusField As Integer
        
        Public Property id() As Object
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property idarticulo() As String
            Get
                Return Me.idarticuloField
            End Get
            Set
                Me.idarticuloField = value
            End Set
        End Property
        
        Public Property codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        Public Property descripcioncorto() As String
            Get
                Return Me.descripcioncortoField
            End Get
            Set
                Me.descripcioncortoField = value
            End Set
        End Property
        
        Public Property cant() As Long
            Get
                Return Me.cantField
            End Get
            Set
                Me.cantField = value
            End Set
        End Property
        
        Public Property totdesc() As Decimal
            Get
                Return Me.totdescField
            End Get
            Set
                Me.totdescField = value
            End Set
        End Property
        
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps zero or more Reposicion records with the error pair. Nothing links the flag to the
    ''' array, so Reposiciones may be set, empty or Nothing whether HuboError is True or False.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseReposiciones
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        Private reposicionesField() As Reposicion
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each array entry becomes one Reposicion element inside the wrapper. Replacing the array
        ''' through the setter discards the previous reference without copying its contents.
        ''' </summary>
        Public Property Reposiciones() As Reposicion()
            Get
                Return Me.reposicionesField
            End Get
            Set
                Me.reposicionesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The same three-member pattern with the String array named Informacion. Each entry is an
    ''' independent string; nothing here joins the entries or limits their count.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseGetInfoMessages
        
        Private informacionField() As String
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        Public Property Informacion() As String()
            Get
                Return Me.informacionField
            End Get
            Set
                Me.informacionField = value
            End Set
        End Property
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A two-value item: a Sku string and the AceptaDevolucion flag. The flag defaults to False, so
    ''' an item whose XML omits it is treated the same as one that explicitly says False.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class InfoDevolucionProducto
        
        Private skuField As String
        
        Private aceptaDevolucionField As Boolean
        
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
            End Set
        End Property
        
        Public Property AceptaDevolucion() As Boolean
            Get
                Return Me.aceptaDevolucionField
            End Get
            Set
                Me.aceptaDevolucionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps InfoDevolucionProducto items. Its text member is Mensaje, not MensajeError as in most
    ''' responses here, and there is no shared base type or interface. Code that reads error text
    ''' generically must pick the property class by class.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseGetInfoDevolucionesProductos
        
        ''' <summary>
        ''' May be Nothing when the XML has no Productos element; a zero-length array simply gives a
        ''' For Each loop no iterations.
        ''' </summary>
        Private productosField() As InfoDevolucionProducto
        
        Private huboErrorField As Boolean
        
        Private mensajeField As String
        
        Public Property Productos() As InfoDevolucionProducto()
            Get
                Return Me.productosField
            End Get
            Set
                Me.productosField = value
            End Set
        End Property
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries a Reversa Boolean beside HuboError. Both default to False, so a minimal response
    ''' reads as Reversa False with no error. This class offers no way to tell a missing element
    ''' from an explicit False.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseReversa
        
        Private reversaField As Boolean
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        Public Property Reversa() As Boolean
            Get
                Return Me.reversaField
            End Get
            Set
                Me.reversaField = value
            End Set
        End Property
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Returns a Pedido String with the error pair. This Pedido is a String property, unrelated to
    ''' the Pedido class declared further down in this namespace.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseCancela
        
        Private pedidoField As String
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        Public Property Pedido() As String
            Get
                Return Me.pedidoField
            End Get
            Set
                Me.pedidoField = value
            End Set
        End Property
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one Sku string and no collection. None of the classes declared here holds an array of
    ''' it, so any list of these items is built outside these types.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CancelProductList
        
        Private skuField As String
        
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Four String values and no error pair, unlike the response classes. Nothing checks that any
    ''' of them is set, and XmlSerializer leaves a property that is Nothing out of the XML it
    ''' writes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CancelaPedido
        
        ''' <summary>
        ''' Kept as text, so leading zeros and spacing pass through exactly as assigned.
        ''' </summary>
        Private noTarjetaField As String
        
        Private noTicketField As String
        
        Private noPedidoField As String
        
        Private usuarioField As String
        
        Public Property NoTarjeta() As String
            Get
                Return Me.noTarjetaField
            End Get
            Set
                Me.noTarjetaField = value
            End Set
        End Property
        
        Public Property NoTicket() As String
            Get
                Return Me.noTicketField
            End Get
            Set
                Me.noTicketField = value
            End Set
        End Property
        
        Public Property NoPedido() As String
            Get
                Return Me.noPedidoField
            End Get
            Set
                Me.noPedidoField = value
            End Set
        End Property
        
        Public Property Usuario() As String
            Get
                Return Me.usuarioField
            End Get
            Set
                Me.usuarioField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Error flag, message text and a single mails String. The message property is Mensaje rather
    ''' than MensajeError. Any splitting of mails into several values is left to the caller, because
    ''' nothing here parses it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseMailMod
        
        Private huboErrorField As Boolean
        
        Private mensajeField As String
        
        Private mailsField As String
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        Public Property mails() As String
            Get
                Return Me.mailsField
            End Get
            Set
                Me.mailsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same three members as ResponseTarjetaV, with the same order and types, but the XML type
    ''' names differ. An instance of one cannot stand in for the other; copy HuboError, MensajeError
    ''' and Membresia across by hand.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CardVitaMedicaV
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        ''' <summary>
        ''' String, so the value is kept exactly as sent, including any leading zeros.
        ''' </summary>
        Private membresiaField As String
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
        
        Public Property Membresia() As String
            Get
                Return Me.membresiaField
            End Get
            Set
                Me.membresiaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Matches CardVitaMedicaV member for member. Editing one class leaves the other untouched, so
    ''' a shape change that both must reflect has to be made twice.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseTarjetaV
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        Private membresiaField As String
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
        
        Public Property Membresia() As String
            Get
                Return Me.membresiaField
            End Get
            Set
                Me.membresiaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Item in ResponseSales.ArticulosPendientes: a Sku and a Long count. PiezasPendientes defaults
    ''' to 0 when the element is missing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseSalesArticulos
        
        Private skuField As String
        
        ''' <summary>
        ''' Long rather than Integer. Copying it into an Integer throws OverflowException for values
        ''' above 2,147,483,647, though Option Strict Off lets such a copy compile.
        ''' </summary>
        Private piezasPendientesField As Long
        
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
            End Set
        End Property
        
        Public Property PiezasPendientes() As Long
            Get
                Return Me.piezasPendientesField
            End Get
            Set
                Me.piezasPendientesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Combines a Pedido String, a Long PuntosGenerados, the error pair and an ArticulosPendientes
    ''' array of ResponseSalesArticulos. The array is Nothing when the XML has no such element, so
    ''' check it before looping.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseSales
        
        Private pedidoField As String
        
        ''' <summary>
        ''' Defaults to 0, so a response that sets only HuboError still reports 0 here; read it only
        ''' after checking the flag.
        ''' </summary>
        Private puntosGeneradosField As Long
        
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        Private articulosPendientesField() As ResponseSalesArticulos
        
        Public Property Pedido() As String
            Get
                Return Me.pedidoField
            End Get
            Set
                Me.pedidoField = value
            End Set
        End Property
        
        Public Property PuntosGenerados() As Long
            Get
                Return Me.puntosGeneradosField
            End Get
            Set
                Me.puntosGeneradosField = value
            End Set
        End Property
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
        
        Public Property ArticulosPendientes() As ResponseSalesArticulos()
            Get
                Return Me.articulosPendientesField
            End Get
            Set
                Me.articulosPendientesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pricing record with a Sku, six Decimal values, two Long piece counts and one Double
    ''' percentage. No member is computed from the others. Discount, tax and price values are stored
    ''' exactly as given, and keeping them consistent is up to whoever fills them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class PedidoArticulos
        
        Private skuField As String
        
        Private precioField As Decimal
        
        Private precioPOSField As Decimal
        
        ''' <summary>
        ''' Stored separately from Precio and PrecioPOS. The three can hold different amounts, and
        ''' nothing here chooses between them.
        ''' </summary>
        Private precioFijoField As Decimal
        
        ''' <summary>
        ''' Nothing fixes the scale: both 10 and 0.10 are accepted, and the code here gives no way
        ''' to tell which convention a value follows.
        ''' </summary>
        Private porcentajeDescuentoField As Decimal
        
        ''' <summary>
        ''' Independent of PorcentajeDescuento. With Precio 200 and PorcentajeDescuento 10,
        ''' MontoDescuento is not set to 20 here; it must be supplied.
        ''' </summary>
        Private montoDescuentoField As Decimal
        
        Private piezasPagadasField As Long
        
        ''' <summary>
        ''' Held apart from PiezasPagadas and never combined with it here. Any total has to be
        ''' computed by the caller, for example 2 + 1 = 3.
        ''' </summary>
        Private piezasGratisField As Long
        
        Private iVAField As Decimal
        
        ''' <summary>
        ''' Double, while IVA is Decimal. In VB, multiplying a Decimal by a Double yields a Double,
        ''' so storing the product back into a Decimal narrows it. Option Strict Off permits that
        ''' silently, and 0.16 as a Double is only the nearest binary fraction, not exactly 0.16.
        ''' </summary>
        Private porcentajeIVAField As Double
        
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
            End Set
        End Property
        
        Public Property Precio() As Decimal
            Get
                Return Me.precioField
            End Get
            Set
                Me.precioField = value
            End Set
        End Property
        
        Public Property PrecioPOS() As Decimal
            Get
                Return Me.precioPOSField
            End Get
            Set
                Me.precioPOSField = value
            End Set
        End Property
        
        Public Property PrecioFijo() As Decimal
            Get
                Return Me.precioFijoField
            End Get
            Set
                Me.precioFijoField = value
            End Set
        End Property
        
        Public Property PorcentajeDescuento() As Decimal
            Get
                Return Me.porcentajeDescuentoField
            End Get
            Set
                Me.porcentajeDescuentoField = value
            End Set
        End Property
        
        Public Property MontoDescuento() As Decimal
            Get
                Return Me.montoDescuentoField
            End Get
            Set
                Me.montoDescuentoField = value
            End Set
        End Property
        
        Public Property PiezasPagadas() As Long
            Get
                Return Me.piezasPagadasField
            End Get
            Set
                Me.piezasPagadasField = value
            End Set
        End Property
        
        Public Property PiezasGratis() As Long
            Get
                Return Me.piezasGratisField
            End Get
            Set
                Me.piezasGratisField = value
            End Set
        End Property
        
        Public Property IVA() As Decimal
            Get
                Return Me.iVAField
            End Get
            Set
                Me.iVAField = value
            End Set
        End Property
        
        Public Property PorcentajeIVA() As Double
            Get
                Return Me.porcentajeIVAField
            End Get
            Set
                Me.porcentajeIVAField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Four String values and a Decimal Total, with no error pair and no item list. Nothing here
    ''' links a Pedido to any PedidoArticulos records, and Total is not derived from anything.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Pedido
        
        Private noTarjetaField As String
        
        ''' <summary>
        ''' A plain String with no tie to the cedula values in MedicosCedulas or CedulasMedicos; any
        ''' match between them is up to the caller.
        ''' </summary>
        Private cedulaProfesionalMedicoField As String
        
        Private usuarioField As String
        
        ''' <summary>
        ''' Value types have no Nothing state, and the class has no matching Specified flag.
        ''' XmlSerializer therefore always writes Total, so an instance that never sets it sends 0
        ''' rather than omitting the element.
        ''' </summary>
        Private totalField As Decimal
        
        Private noTicketField As String
        
        Public Property NoTarjeta() As String
            Get
                Return Me.noTarjetaField
            End Get
            Set
                Me.noTarjetaField = value
            End Set
        End Property
        
        Public Property CedulaProfesionalMedico() As String
            Get
                Return Me.cedulaProfesionalMedicoField
            End Get
            Set
                Me.cedulaProfesionalMedicoField = value
            End Set
        End Property
        
        Public Property Usuario() As String
            Get
                Return Me.usuarioField
            End Get
            Set
                Me.usuarioField = value
            End Set
        End Property
        
        Public Property Total() As Decimal
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
        
        Public Property NoTicket() As String
            Get
                Return Me.noTicketField
            End Get
            Set
                Me.noTicketField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Six String values, carried as the single Promocion member of GetPromocionCurrentResponse. It
    ''' shares Sku, Presentacion and NombrePromocion with the Promocion class. Its type member is
    ''' Tipo_promocion with an underscore, and it has Vigencia and Laboratorio where Promocion has
    ''' FechaFin and Politicas.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class PromocionActual
        
        Private skuField As String
        
        Private presentacionField As String
        
        Private nombrePromocionField As String
        
        Private tipo_promocionField As String
        
        ''' <summary>
        ''' Plain text with no date parsing. Comparing two such values as strings goes character by
        ''' character, so "10" sorts before "9".
        ''' </summary>
        Private vigenciaField As String
        
        Private laboratorioField As String
        
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
            End Set
        End Property
        
        Public Property Presentacion() As String
            Get
                Return Me.presentacionField
            End Get
            Set
                Me.presentacionField = value
            End Set
        End Property
        
        Public Property NombrePromocion() As String
            Get
                Return Me.nombrePromocionField
            End Get
            Set
                Me.nombrePromocionField = value
            End Set
        End Property
        
        Public Property Tipo_promocion() As String
            Get
                Return Me.tipo_promocionField
            End Get
            Set
                Me.tipo_promocionField = value
            End Set
        End Property
        
        Public Property Vigencia() As String
            Get
                Return Me.vigenciaField
            End Get
            Set
                Me.vigenciaField = value
            End Set
        End Property
        
        Public Property Laboratorio() As String
            Get
                Return Me.laboratorioField
            End Get
            Set
                Me.laboratorioField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps one PromocionActual object rather than an array. Its message is named ErrorMessage,
    ''' not MensajeError or Mensaje. Promocion is Nothing when the XML omits it, so check it before
    ''' reading Sku.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetPromocionCurrentResponse
        
        Private huboErrorField As Boolean
        
        Private errorMessageField As String
        
        Private promocionField As PromocionActual
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
        
        Public Property Promocion() As PromocionActual
            Get
                Return Me.promocionField
            End Get
            Set
                Me.promocionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One row of ResponseEstadoCuentaP.Listado, mixing String, Double and Integer members. Its
    ''' amounts are Double, while PedidoArticulos and Reposicion use Decimal, so sums over many rows
    ''' can pick up binary rounding. Adding 0.1 ten times as Double gives 0.9999999999999999, not 1.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EstadoCuentaP
        
        ''' <summary>
        ''' Kept as the text the XML carried. Nothing converts it, so any parsing depends on a
        ''' format and culture chosen by the caller.
        ''' </summary>
        Private fechaField As String
        
        Private nombrefarmaciaField As String
        
        Private noticketField As String
        
        Private precioField As Double
        
        ''' <summary>
        ''' Integer here, but Long in ResponseSales.PuntosGenerados. Copying a Long above
        ''' 2,147,483,647 into this field compiles under Option Strict Off, then throws
        ''' OverflowException at run time.
        ''' </summary>
        Private puntosgeneradosField As Integer
        
        Private puntosusadosField As Integer
        
        ''' <summary>
        ''' precio, precio_a and preciodesc are stored side by side as Double, and none of them is
        ''' derived from the others here.
        ''' </summary>
        Private precio_aField As Double
        
        Private preciodescField As Double
        
        ''' <summary>
        ''' An Integer with no range check; a missing element reads as 0.
        ''' </summary>
        Private anuladosField As Integer
        
        Private productoField As String
        
        ''' <summary>
        ''' piezapagadas and piezaobsequio are Integer here, while the matching counts in
        ''' PedidoArticulos are Long. Moving values from there into these fields narrows them.
        ''' </summary>
        Private piezapagadasField As Integer
        
        Private piezaobsequioField As Integer
        
        Public Property fecha() As String
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property
        
        Public Property nombrefarmacia() As String
            Get
                Return Me.nombrefarmaciaField
            End Get
            Set
                Me.nombrefarmaciaField = value
            End Set
        End Property
        
        Public Property noticket() As String
            Get
                Return Me.noticketField
            End Get
            Set
                Me.noticketField = value
            End Set
        End Property
        
        Public Property precio() As Double
            Get
                Return Me.precioField
            End Get
            Set
                Me.precioField = value
            End Set
        End Property
        
        Public Property puntosgenerados() As Integer
            Get
                Return Me.puntosgeneradosField
            End Get
            Set
                Me.puntosgeneradosField = value
            End Set
        End Property
        
        Public Property puntosusados() As Integer
            Get
                Return Me.puntosusadosField
            End Get
            Set
                Me.puntosusadosField = value
            End Set
        End Property
        
        Public Property precio_a() As Double
            Get
                Return Me.precio_aField
            End Get
            Set
                Me.precio_aField = value
            End Set
        End Property
        
        Public Property preciodesc() As Double
            Get
                Return Me.preciodescField
            End Get
            Set
                Me.preciodescField = value
            End Set
        End Property
        
        Public Property anulados() As Integer
            Get
                Return Me.anuladosField
            End Get
            Set
                Me.anuladosField = value
            End Set
        End Property
        
        Public Property producto() As String
            Get
                Return Me.productoField
            End Get
            Set
                Me.productoField = value
            End Set
        End Property
        
        Public Property piezapagadas() As Integer
            Get
                Return Me.piezapagadasField
            End Get
            Set
                Me.piezapagadasField = value
            End Set
        End Property
        
        Public Property piezaobsequio() As Integer
            Get
                Return Me.piezaobsequioField
            End Get
            Set
                Me.piezaobsequioField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps EstadoCuentaP rows with HuboError and a Mensaje string. Listado may be Nothing or
    ''' empty. Only Nothing needs a check before a For Each, which runs no iterations over a
    ''' zero-length array.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseEstadoCuentaP
        
        Private huboErrorField As Boolean
        
        Private mensajeField As String
        
        ''' <summary>
        ''' Each element is a separate EstadoCuentaP instance. Rows share no state, so changing one
        ''' row leaves the others unchanged.
        ''' </summary>
        Private listadoField() As EstadoCuentaP
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        Public Property Listado() As EstadoCuentaP()
            Get
                Return Me.listadoField
            End Get
            Set
                Me.listadoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Twelve String members and no error pair; the rows here come in ResponseFarmacia.Listado.
    ''' Every value, including the coordinates, is text that nothing here validates.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Farmacia
        
        Private nombrecomercialField As String
        
        Private nombresucursalField As String
        
        Private direccionField As String
        
        Private coloniaField As String
        
        Private codigopostalField As String
        
        Private municipioField As String
        
        Private ciudadField As String
        
        Private estadoField As String
        
        ''' <summary>
        ''' lada and telefono are separate strings, and nothing here joins them into one number.
        ''' </summary>
        Private ladaField As String
        
        Private telefonoField As String
        
        ''' <summary>
        ''' Stored as String, so numeric use needs a parse. Double.Parse follows the current
        ''' culture, so "19.5" reads as 195 where the period is the group separator, unless
        ''' CultureInfo.InvariantCulture is passed.
        ''' </summary>
        Private latitudField As String
        
        Private longitudField As String
        
        Public Property nombrecomercial() As String
            Get
                Return Me.nombrecomercialField
            End Get
            Set
                Me.nombrecomercialField = value
            End Set
        End Property
        
        Public Property nombresucursal() As String
            Get
                Return Me.nombresucursalField
            End Get
            Set
                Me.nombresucursalField = value
            End Set
        End Property
        
        Public Property direccion() As String
            Get
                Return Me.direccionField
            End Get
            Set
                Me.direccionField = value
            End Set
        End Property
        
        Public Property colonia() As String
            Get
                Return Me.coloniaField
            End Get
            Set
                Me.coloniaField = value
            End Set
        End Property
        
        Public Property codigopostal() As String
            Get
                Return Me.codigopostalField
            End Get
            Set
                Me.codigopostalField = value
            End Set
        End Property
        
        Public Property municipio() As String
            Get
                Return Me.municipioField
            End Get
            Set
                Me.municipioField = value
            End Set
        End Property
        
        Public Property ciudad() As String
            Get
                Return Me.ciudadField
            End Get
            Set
                Me.ciudadField = value
            End Set
        End Property
        
        Public Property estado() As String
            Get
                Return Me.estadoField
            End Get
            Set
                Me.estadoField = value
            End Set
        End Property
        
        Public Property lada() As String
            Get
                Return Me.ladaField
            End Get
            Set
                Me.ladaField = value
            End Set
        End Property
        
        Public Property telefono() As String
            Get
                Return Me.telefonoField
            End Get
            Set
                Me.telefonoField = value
            End Set
        End Property
        
        Public Property latitud() As String
            Get
                Return Me.latitudField
            End Get
            Set
                Me.latitudField = value
            End Set
        End Property
        
        Public Property longitud() As String
            Get
                Return Me.longitudField
            End Get
            Set
                Me.longitudField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Uses an Integer resultado where the other responses use the HuboError flag, so error checks
    ''' written against HuboError do not apply. No meaning is assigned to any resultado value here,
    ''' and a missing element reads as 0.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResponseFarmacia
        
        Private resultadoField As Integer
        
        Private mensajeField As String
        
        ''' <summary>
        ''' An array of Farmacia that may be Nothing when the XML has no Listado element, so check
        ''' it before indexing.
        ''' </summary>
        Private listadoField() As Farmacia
        
        Public Property resultado() As Integer
            Get
                Return Me.resultadoField
            End Get
            Set
                Me.resultadoField = value
            End Set
        End Property
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        Public Property Listado() As Farmacia()
            Get
                Return Me.listadoField
            End Get
            Set
                Me.listadoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Six String members describing one entry. None of the other classes declared above holds a
    ''' Promocion member, so instances are filled or read directly by the code that uses them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Promocion
        
        Private skuField As String
        
        Private presentacionField As String
        
        Private nombrePromocionField As String
        
        ''' <summary>
        ''' Text only. Nothing checks or parses it, so ordering or comparing values needs an
        ''' explicit parse with a known format.
        ''' </summary>
        Private fechaFinField As String
        
        Private tipoPromocionField As String
        
        ''' <summary>
        ''' Free text with no limit on length or structure; it is kept exactly as assigned.
        ''' </summary>
        Private politicasField As String
        
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
            End Set
        End Property
        
        Public Property Presentacion() As String
            Get
                Return Me.presentacionField
            End Get
            Set
                Me.presentacionField = value
            End Set
        End Property
        
        Public Property NombrePromocion() As String
            Get
                Return Me.nombrePromocionField
            End Get
            Set
                Me.nombrePromocionField = value
            End Set
        End Property
        
        Public Property FechaFin() As String
            Get
                Return Me.fechaFinField
            End Get
            Set
                Me.fechaFinField = value
            End Set
        End Property
        
        Public Property TipoPromocion() As String
            Get
                Return Me.tipoPromocionField
            End Get
            Set
                Me.tipoPromocionField = value
            End Set
        End Property
        
        Public Property Politicas() As String
            Get
                Return Me.politicasField
            End Get
            Set
                Me.politicasField = value
            End Set
        End Property
    End Class
End Namespace
