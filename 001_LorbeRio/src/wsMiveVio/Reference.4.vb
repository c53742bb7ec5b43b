' Holds the data classes that a SOAP web service client sends and receives; the XmlSerializer
' turns each public read/write property into an XML element in the namespace set by each class's
' XmlType attribute, and reads it back. The caller fills request classes such as the promotion
' query and the patient update, and they are serialized outward. The serializer rebuilds response
' classes from the reply, nesting objects and arrays for promotions, bonus tallies, purchase
' statements and gift statements. No member validates, converts or computes anything: setters
' store and getters return the raw field. Every rule about ranges, formats and meaning therefore
' belongs to the code that fills or reads these objects. Errors arrive inside the payload as a
' flag and a message, not as exceptions.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsMiveVio
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetPromocionesResponse
        
        ''' <summary>
        ''' HuboError and ErrorMessage carry the service's error report inside the message. Nothing
        ''' here links them to Promociones, so one reply can hold a raised flag and a filled array
        ''' together, or neither. If the Boolean element is missing, the field keeps its default
        ''' False, which looks the same as an explicit false. The private field names also matter:
        ''' the Serializable attribute makes runtime (binary) serialization store values under these
        ''' field names, so renaming one breaks data saved that way. The XML keeps using the
        ''' property names.
        ''' </summary>
        Private huboErrorField As Boolean
        
        ''' <summary>
        ''' A String left as Nothing is left out of the XML when serialized. When the reply has no
        ''' such element, it reads back as Nothing, so check for Nothing before calling string
        ''' methods on it.
        ''' </summary>
        Private errorMessageField As String
        
        ''' <summary>
        ''' Stays Nothing when the reply has no promotions element. It becomes a zero-length array
        ''' when the element is there but empty. Code that looks for "no promotions" must handle
        ''' both cases before reading Length or indexing.
        ''' </summary>
        Private promocionesField() As Promocion
        
        '''<remarks/>
        Public Property HuboError() As Boolean
            Get
                ' Returns the stored Boolean unchanged; the class never derives it from the
                ' message or the array.
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Promociones() As Promocion()
            Get
                ' Returns the same array reference the class holds, not a copy, so changing its
                ' elements through the returned value changes what this response reports.
                Return Me.promocionesField
            End Get
            Set
                ' Stores the caller's array reference as given. The caller and this object then
                ' share one array, and later edits made through either are visible through both.
                Me.promocionesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Promocion0
        
        ''' <summary>
        ''' A promotion record whose identifiers and counts are Integer and whose amounts are
        ''' Decimal. Both dates are String, so the serializer copies the date text as it is.
        ''' Parsing, format and time-zone handling belong to whoever reads FechaInicio and FechaFin.
        ''' </summary>
        Private skuField As String
        
        Private presentacionField As String
        
        ''' <summary>
        ''' Integer field: it defaults to 0 when the element is missing. Reply text beyond the Int32
        ''' range makes deserialization of the whole message throw instead of reaching this
        ''' property.
        ''' </summary>
        Private idPromocionField As Integer
        
        Private nombrePromocionField As String
        
        ''' <summary>
        ''' Plain text with no ordering check against FechaFin. A reply whose start falls after its
        ''' end is stored without complaint, and comparing the two as strings is only meaningful if
        ''' the text format sorts correctly.
        ''' </summary>
        Private fechaInicioField As String
        
        Private fechaFinField As String
        
        ''' <summary>
        ''' IdTipoPromocion and TipoPromocion carry a number and a text side by side. The class
        ''' never checks that they agree, so code that branches on one should not assume the other
        ''' matches.
        ''' </summary>
        Private idTipoPromocionField As Integer
        
        Private tipoPromocionField As String
        
        ''' <summary>
        ''' CompraX and GratisY are independent Integer counts with no range rule here. Zero,
        ''' negative values and any Int32 value are all accepted and stored as sent.
        ''' </summary>
        Private compraXField As Integer
        
        Private gratisYField As Integer
        
        ''' <summary>
        ''' Decimal keeps decimal fractions exact. Adding 0.1 and 0.2 here gives exactly 0.3, while
        ''' the Double percentages in OferteoProducto and ResponseBonus can give
        ''' 0.30000000000000004. Mixing the two needs an explicit conversion.
        ''' </summary>
        Private porcentajeDesctoField As Decimal
        
        Private precioFijoField As Decimal
        
        Private montoDesctoField As Decimal
        
        ''' <summary>
        ''' Free text stored as sent. Nothing parses or limits it.
        ''' </summary>
        Private politicasField As String
        
        '''<remarks/>
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                ' The setter stores the value unchecked. Any string, including Nothing, is
                ' accepted.
                Me.skuField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Presentacion() As String
            Get
                Return Me.presentacionField
            End Get
            Set
                Me.presentacionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdPromocion() As Integer
            Get
                Return Me.idPromocionField
            End Get
            Set
                Me.idPromocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NombrePromocion() As String
            Get
                Return Me.nombrePromocionField
            End Get
            Set
                Me.nombrePromocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FechaInicio() As String
            Get
                Return Me.fechaInicioField
            End Get
            Set
                Me.fechaInicioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FechaFin() As String
            Get
                Return Me.fechaFinField
            End Get
            Set
                Me.fechaFinField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdTipoPromocion() As Integer
            Get
                Return Me.idTipoPromocionField
            End Get
            Set
                Me.idTipoPromocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TipoPromocion() As String
            Get
                Return Me.tipoPromocionField
            End Get
            Set
                Me.tipoPromocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CompraX() As Integer
            Get
                Return Me.compraXField
            End Get
            Set
                Me.compraXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GratisY() As Integer
            Get
                Return Me.gratisYField
            End Get
            Set
                Me.gratisYField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PorcentajeDescto() As Decimal
            Get
                Return Me.porcentajeDesctoField
            End Get
            Set
                ' Stores the Decimal as given. No rounding or range limit is applied, so scale and
                ' sign come straight from the caller or the reply.
                Me.porcentajeDesctoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrecioFijo() As Decimal
            Get
                Return Me.precioFijoField
            End Get
            Set
                Me.precioFijoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontoDescto() As Decimal
            Get
                Return Me.montoDesctoField
            End Get
            Set
                Me.montoDesctoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Politicas() As String
            Get
                Return Me.politicasField
            End Get
            Set
                Me.politicasField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetPromocionesResponse0
        
        ''' <summary>
        ''' Has the same three members as GetPromocionesResponse and differs only in the array
        ''' element type. Because the two are separate classes, neither can be assigned to the
        ''' other. Converting means copying the flag, the message and each element by hand.
        ''' </summary>
        Private huboErrorField As Boolean
        
        Private errorMessageField As String
        
        ''' <summary>
        ''' Handled like the array in GetPromocionesResponse: Nothing when the element is missing, a
        ''' zero-length array when it is present but empty. The element type is Promocion0, whose
        ''' members are shown above.
        ''' </summary>
        Private promocionesField() As Promocion0
        
        '''<remarks/>
        Public Property HuboError() As Boolean
            Get
                ' Returns the flag read from the reply. It defaults to False when the element is
                ' missing, so a reply without it reads as success.
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Promociones() As Promocion0()
            Get
                Return Me.promocionesField
            End Get
            Set
                Me.promocionesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetPromocionesRequest
        
        ''' <summary>
        ''' Outgoing query whose members are all String. Nothing stops a call going out with a
        ''' member left as Nothing; the serializer then leaves that element out rather than sending
        ''' it.
        ''' </summary>
        Private usuarioField As String
        
        ''' <summary>
        ''' Stored and serialized as ordinary element text, exactly like Usuario and CodigoCadena.
        ''' This class applies no masking or transformation to it.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' Sent as given. Trimming, padding and case rules are the caller's job, because the class
        ''' passes the text through unchanged.
        ''' </summary>
        Private codigoCadenaField As String
        
        '''<remarks/>
        Public Property Usuario() As String
            Get
                Return Me.usuarioField
            End Get
            Set
                Me.usuarioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' The setter keeps the value in memory on this instance until it is replaced or
                ' the object is released.
                Me.passwordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodigoCadena() As String
            Get
                Return Me.codigoCadenaField
            End Get
            Set
                Me.codigoCadenaField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class OferteoProducto
        
        ''' <summary>
        ''' Unlike the text-based promotion classes, this offer holds its identifier and counts as
        ''' Long and its dates as Date. The serializer therefore parses the dates as xsd:dateTime,
        ''' and a badly formed date in the reply makes deserialization of the whole message fail
        ''' instead of reaching this object.
        ''' </summary>
        Private idField As Long
        
        Private codigoField As String
        
        Private descripcionField As String
        
        ''' <summary>
        ''' A missing date element leaves this field at DateTime.MinValue, not Nothing. Code that
        ''' tests whether the offer has a start date must compare against that value.
        ''' </summary>
        Private fechaInicioField As Date
        
        ''' <summary>
        ''' Also defaults to DateTime.MinValue. The class never checks that it falls after
        ''' FechaInicio.
        ''' </summary>
        Private fechaFinField As Date
        
        ''' <summary>
        ''' Double, so fractions may not be exact. For example, 0.1 plus 0.2 does not compare equal
        ''' to 0.3. Convert to Decimal before using it in money arithmetic with PrecioFijo or
        ''' MontoDescuento.
        ''' </summary>
        Private porcentajeDescuentoField As Double
        
        Private precioFijoField As Decimal
        
        ''' <summary>
        ''' CompraX and LlevaY are Long here but Integer in the promotion classes. Copying from here
        ''' into those with Option Strict Off compiles without a cast, but any value above
        ''' Int32.MaxValue throws OverflowException at run time.
        ''' </summary>
        Private compraXField As Long
        
        Private llevaYField As Long
        
        Private porcentajePuntosField As Double
        
        Private precioPuntosField As Decimal
        
        Private montoDescuentoField As Decimal
        
        ''' <summary>
        ''' A numeric code held as Long with no accepted set of values declared here. Any Long is
        ''' stored unchanged.
        ''' </summary>
        Private tipoPrecioDescuentoField As Long
        
        ''' <summary>
        ''' Two members whose values and defaults come from their own types; this class only stores
        ''' and returns them.
        ''' </summary>
        Private tipoPromocionField As eTipoPromocion
        
        Private afectaSobreField As eAfectaSobre
        
        ''' <summary>
        ''' This offer has its own error pair, separate from the one on Articulo that can contain
        ''' it. Each object's flag speaks only for that object.
        ''' </summary>
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        ''' <summary>
        ''' Text stored as sent. It is Nothing when the reply leaves it out, so check before use.
        ''' </summary>
        Private skuObsequioField As String
        
        '''<remarks/>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set
                Me.descripcionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FechaInicio() As Date
            Get
                Return Me.fechaInicioField
            End Get
            Set
                ' Stores the Date as given, including DateTime.MinValue, which on the wire is the
                ' same as a date that was never set.
                Me.fechaInicioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FechaFin() As Date
            Get
                Return Me.fechaFinField
            End Get
            Set
                Me.fechaFinField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PorcentajeDescuento() As Double
            Get
                Return Me.porcentajeDescuentoField
            End Get
            Set
                Me.porcentajeDescuentoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrecioFijo() As Decimal
            Get
                Return Me.precioFijoField
            End Get
            Set
                Me.precioFijoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CompraX() As Long
            Get
                Return Me.compraXField
            End Get
            Set
                Me.compraXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LlevaY() As Long
            Get
                Return Me.llevaYField
            End Get
            Set
                Me.llevaYField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PorcentajePuntos() As Double
            Get
                Return Me.porcentajePuntosField
            End Get
            Set
                Me.porcentajePuntosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrecioPuntos() As Decimal
            Get
                Return Me.precioPuntosField
            End Get
            Set
                Me.precioPuntosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontoDescuento() As Decimal
            Get
                Return Me.montoDescuentoField
            End Get
            Set
                Me.montoDescuentoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TipoPrecioDescuento() As Long
            Get
                Return Me.tipoPrecioDescuentoField
            End Get
            Set
                Me.tipoPrecioDescuentoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TipoPromocion() As eTipoPromocion
            Get
                Return Me.tipoPromocionField
            End Get
            Set
                Me.tipoPromocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AfectaSobre() As eAfectaSobre
            Get
                Return Me.afectaSobreField
            End Get
            Set
                Me.afectaSobreField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SkuObsequio() As String
            Get
                Return Me.skuObsequioField
            End Get
            Set
                Me.skuObsequioField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Articulo
        
        ''' <summary>
        ''' Property names in this class are mostly lowercase, and XML element names are
        ''' case-sensitive. Renaming id to Id, for example, changes the expected element. The
        ''' serializer then quietly ignores the old element and leaves the property at its default,
        ''' without raising an error.
        ''' </summary>
        Private idField As Long
        
        Private codigoField As String
        
        Private codigoalternoField As String
        
        Private codigoEANField As String
        
        Private descripcioncortoField As String
        
        Private descripcionlargaField As String
        
        Private laboratorioField As String
        
        ''' <summary>
        ''' The two Date fields default to DateTime.MinValue when missing, and bad date text in the
        ''' reply throws during deserialization.
        ''' </summary>
        Private fechaaltaField As Date
        
        Private fechavigenciaField As Date
        
        Private marcaField As String
        
        ''' <summary>
        ''' Two prices held as Decimal. The class does not link them, so preciodesc is never worked
        ''' out from preciodistribuidor or from the nested offer; it is whatever the reply or the
        ''' caller supplied.
        ''' </summary>
        Private preciodistribuidorField As Decimal
        
        Private preciodescField As Decimal
        
        ''' <summary>
        ''' These offer dates are separate from FechaInicio and FechaFin on the nested
        ''' OferteoProducto. Nothing keeps the two pairs in step, so decide which one the code
        ''' relies on.
        ''' </summary>
        Private fechainiciooferteoField As Date
        
        Private fechafinoferteoField As Date
        
        ''' <summary>
        ''' Long number with no unit or range given here. Zero and negative values are accepted.
        ''' </summary>
        Private duracionField As Long
        
        ''' <summary>
        ''' Held as Long, not Boolean, so any integer is accepted. Code that treats it as a yes/no
        ''' flag has to decide how to handle values other than 0 and 1.
        ''' </summary>
        Private requiererecetaField As Long
        
        ''' <summary>
        ''' Boolean with default False. A missing element reads the same as an explicit false.
        ''' </summary>
        Private statusField As Boolean
        
        Private usuario_createField As String
        
        ''' <summary>
        ''' Follows the same Date rules as the other dates here: DateTime.MinValue when the element
        ''' is missing.
        ''' </summary>
        Private fecha_createField As Date
        
        ''' <summary>
        ''' A nested object that stays Nothing when the reply has no offer element. Check it before
        ''' reading its members, or a NullReferenceException follows.
        ''' </summary>
        Private oferteoProductoField As OferteoProducto
        
        ''' <summary>
        ''' This flag and MensajeError describe this article only. The nested offer has its own
        ''' pair, so a caller wanting the full picture must check both levels.
        ''' </summary>
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        '''<remarks/>
        Public Property id() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property codigoalterno() As String
            Get
                Return Me.codigoalternoField
            End Get
            Set
                Me.codigoalternoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property codigoEAN() As String
            Get
                Return Me.codigoEANField
            End Get
            Set
                Me.codigoEANField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property descripcioncorto() As String
            Get
                Return Me.descripcioncortoField
            End Get
            Set
                Me.descripcioncortoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property descripcionlarga() As String
            Get
                Return Me.descripcionlargaField
            End Get
            Set
                Me.descripcionlargaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property laboratorio() As String
            Get
                Return Me.laboratorioField
            End Get
            Set
                Me.laboratorioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fechaalta() As Date
            Get
                Return Me.fechaaltaField
            End Get
            Set
                Me.fechaaltaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fechavigencia() As Date
            Get
                Return Me.fechavigenciaField
            End Get
            Set
                Me.fechavigenciaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property marca() As String
            Get
                Return Me.marcaField
            End Get
            Set
                Me.marcaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property preciodistribuidor() As Decimal
            Get
                Return Me.preciodistribuidorField
            End Get
            Set
                Me.preciodistribuidorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property preciodesc() As Decimal
            Get
                Return Me.preciodescField
            End Get
            Set
                Me.preciodescField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fechainiciooferteo() As Date
            Get
                Return Me.fechainiciooferteoField
            End Get
            Set
                Me.fechainiciooferteoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fechafinoferteo() As Date
            Get
                Return Me.fechafinoferteoField
            End Get
            Set
                Me.fechafinoferteoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property duracion() As Long
            Get
                Return Me.duracionField
            End Get
            Set
                Me.duracionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property requierereceta() As Long
            Get
                Return Me.requiererecetaField
            End Get
            Set
                Me.requiererecetaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property status() As Boolean
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property usuario_create() As String
            Get
                Return Me.usuario_createField
            End Get
            Set
                Me.usuario_createField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fecha_create() As Date
            Get
                Return Me.fecha_createField
            End Get
            Set
                Me.fecha_createField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OferteoProducto() As OferteoProducto
            Get
                Return Me.oferteoProductoField
            End Get
            Set
                ' Stores the reference unchanged, so the nested offer is shared with whoever
                ' assigned it, and edits through either reference are visible through both.
                Me.oferteoProductoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class BonusProductList
        
        ''' <summary>
        ''' A pair of a product code and a count held as Long. No check is made that the count is
        ''' positive or the code is present.
        ''' </summary>
        Private skuField As String
        
        Private piezasField As Long
        
        '''<remarks/>
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Piezas() As Long
            Get
                Return Me.piezasField
            End Get
            Set
                Me.piezasField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetPromocionResponseRFP
        
        ''' <summary>
        ''' Close to Promocion0, but it has no Sku or IdPromocion, it adds Externo, and
        ''' IdTipoPromocion is Long instead of Integer. Copying between the two classes therefore
        ''' goes member by member, not by assignment.
        ''' </summary>
        Private presentacionField As String
        
        Private nombrePromocionField As String
        
        Private fechaInicioField As String
        
        Private fechaFinField As String
        
        ''' <summary>
        ''' Long here but Integer in Promocion0. With Option Strict Off, assigning this to
        ''' Promocion0.IdTipoPromocion compiles, but a value such as 3000000000 fits a Long, exceeds
        ''' Int32.MaxValue and throws OverflowException at run time.
        ''' </summary>
        Private idTipoPromocionField As Long
        
        Private tipoPromocionField As String
        
        ''' <summary>
        ''' CompraX and GratisY are Integer here, while the matching counts on OferteoProducto are
        ''' Long. Watch the direction of any copy.
        ''' </summary>
        Private compraXField As Integer
        
        Private gratisYField As Integer
        
        ''' <summary>
        ''' Decimal amounts with exact decimal fractions, stored as received. No rounding is done
        ''' here.
        ''' </summary>
        Private porcentajeDesctoField As Decimal
        
        Private precioFijoField As Decimal
        
        Private montoDesctoField As Decimal
        
        Private politicasField As String
        
        ''' <summary>
        ''' An Integer that defaults to 0 when the element is missing. The class gives the number no
        ''' meaning; it is stored as sent.
        ''' </summary>
        Private externoField As Integer
        
        '''<remarks/>
        Public Property Presentacion() As String
            Get
                Return Me.presentacionField
            End Get
            Set
                Me.presentacionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NombrePromocion() As String
            Get
                Return Me.nombrePromocionField
            End Get
            Set
                Me.nombrePromocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FechaInicio() As String
            Get
                Return Me.fechaInicioField
            End Get
            Set
                Me.fechaInicioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FechaFin() As String
            Get
                Return Me.fechaFinField
            End Get
            Set
                Me.fechaFinField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdTipoPromocion() As Long
            Get
                Return Me.idTipoPromocionField
            End Get
            Set
                Me.idTipoPromocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TipoPromocion() As String
            Get
                Return Me.tipoPromocionField
            End Get
            Set
                Me.tipoPromocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CompraX() As Integer
            Get
                Return Me.compraXField
            End Get
            Set
                Me.compraXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GratisY() As Integer
            Get
                Return Me.gratisYField
            End Get
            Set
                Me.gratisYField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PorcentajeDescto() As Decimal
            Get
                Return Me.porcentajeDesctoField
            End Get
            Set
                Me.porcentajeDesctoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrecioFijo() As Decimal
            Get
                Return Me.precioFijoField
            End Get
            Set
                Me.precioFijoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontoDescto() As Decimal
            Get
                Return Me.montoDesctoField
            End Get
            Set
                Me.montoDesctoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Politicas() As String
            Get
                Return Me.politicasField
            End Get
            Set
                Me.politicasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Externo() As Integer
            Get
                Return Me.externoField
            End Get
            Set
                Me.externoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ResponseBonusRFPList)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ResponseBonusList))>  _
    Partial Public Class ResponseBonus
        
        ''' <summary>
        ''' The XmlInclude attributes let the serializer write and read ResponseBonusRFPList and
        ''' ResponseBonusList wherever ResponseBonus is the declared type, marking the derived type
        ''' with an xsi:type attribute. Without them, serializing a derived instance through a
        ''' base-typed member throws InvalidOperationException. A new subclass must be added to this
        ''' list as well.
        ''' </summary>
        Private skuField As String
        
        ''' <summary>
        ''' These four piece counters are independent Long values. For example, a reply with
        ''' PiezasAcumuladas 5 and PiezasPendientes 2 is never checked against PiezasPorComprar or
        ''' PiezasGratis. Any arithmetic relation between them is up to the service, and the class
        ''' does not enforce it.
        ''' </summary>
        Private piezasPorComprarField As Long
        
        Private piezasGratisField As Long
        
        Private piezasAcumuladasField As Long
        
        Private piezasPendientesField As Long
        
        ''' <summary>
        ''' A Double percentage sitting next to Decimal amounts. Convert it explicitly before
        ''' combining it with MontoDescuento or PrecioFijo, to avoid binary-fraction error such as
        ''' 0.1 plus 0.2 not equaling 0.3.
        ''' </summary>
        Private porcentajeDescuentoField As Double
        
        Private montoDescuentoField As Decimal
        
        ''' <summary>
        ''' A Long code stored unchanged. The class defines no accepted values.
        ''' </summary>
        Private tipoPrecioDescuentoField As Long
        
        Private precioFijoField As Decimal
        
        Private porcentajePuntosField As Double
        
        ''' <summary>
        ''' Decimal value that pairs with the Double PorcentajePuntos. Both default to zero when
        ''' missing, and a zero looks the same as an element the reply left out.
        ''' </summary>
        Private efectivoxPuntoField As Decimal
        
        ''' <summary>
        ''' This error pair is inherited by both derived classes. Each subclass instance reports its
        ''' own status here, and the nested promotion on ResponseBonusRFPList has no flag of its
        ''' own.
        ''' </summary>
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        '''<remarks/>
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PiezasPorComprar() As Long
            Get
                Return Me.piezasPorComprarField
            End Get
            Set
                Me.piezasPorComprarField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PiezasGratis() As Long
            Get
                Return Me.piezasGratisField
            End Get
            Set
                Me.piezasGratisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PiezasAcumuladas() As Long
            Get
                Return Me.piezasAcumuladasField
            End Get
            Set
                Me.piezasAcumuladasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PiezasPendientes() As Long
            Get
                Return Me.piezasPendientesField
            End Get
            Set
                Me.piezasPendientesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PorcentajeDescuento() As Double
            Get
                Return Me.porcentajeDescuentoField
            End Get
            Set
                Me.porcentajeDescuentoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontoDescuento() As Decimal
            Get
                Return Me.montoDescuentoField
            End Get
            Set
                Me.montoDescuentoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TipoPrecioDescuento() As Long
            Get
                Return Me.tipoPrecioDescuentoField
            End Get
            Set
                Me.tipoPrecioDescuentoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrecioFijo() As Decimal
            Get
                Return Me.precioFijoField
            End Get
            Set
                Me.precioFijoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PorcentajePuntos() As Double
            Get
                Return Me.porcentajePuntosField
            End Get
            Set
                Me.porcentajePuntosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EfectivoxPunto() As Decimal
            Get
                Return Me.efectivoxPuntoField
            End Get
            Set
                ' Stores the value unchanged. No sign or scale check is made.
                Me.efectivoxPuntoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResponseBonusRFPList
        Inherits ResponseBonus
        
        ''' <summary>
        ''' Serialized after all inherited ResponseBonus members, because the serializer writes
        ''' base-class properties first. This nested promotion stays Nothing when the reply has no
        ''' such element.
        ''' </summary>
        Private promocionField As GetPromocionResponseRFP
        
        '''<remarks/>
        Public Property Promocion() As GetPromocionResponseRFP
            Get
                Return Me.promocionField
            End Get
            Set
                ' The setter shares the caller's object rather than copying it, so later edits
                ' through either reference show up in both.
                Me.promocionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResponseBonusList
        Inherits ResponseBonus
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class DetalleMontos
        
        ''' <summary>
        ''' All three amounts are String. Arithmetic on them needs parsing, and parsing with the
        ''' current culture can read "1.5" differently where the decimal separator is a comma. Total
        ''' is never computed from Monto and Descuento; all three are stored as sent.
        ''' </summary>
        Private montoField As String
        
        Private descuentoField As String
        
        Private totalField As String
        
        '''<remarks/>
        Public Property Monto() As String
            Get
                Return Me.montoField
            End Get
            Set
                Me.montoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Descuento() As String
            Get
                Return Me.descuentoField
            End Get
            Set
                Me.descuentoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Total() As String
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class DetalleObsequios
        
        ''' <summary>
        ''' The private field sKUField backs the property SKU. The element name follows the
        ''' property, so it stays uppercase SKU, and renaming only the field leaves the XML
        ''' unchanged. All counts are text, so compare them as numbers only after parsing.
        ''' </summary>
        Private sKUField As String
        
        Private descripcionField As String
        
        Private promocionField As String
        
        ''' <summary>
        ''' Compradas, Gratis and Proximas are counts held as String. A value that is not numeric is
        ''' stored without complaint and only fails when some caller tries to parse it.
        ''' </summary>
        Private compradasField As String
        
        Private gratisField As String
        
        Private proximasField As String
        
        '''<remarks/>
        Public Property SKU() As String
            Get
                Return Me.sKUField
            End Get
            Set
                Me.sKUField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set
                Me.descripcionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Promocion() As String
            Get
                Return Me.promocionField
            End Get
            Set
                Me.promocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Compradas() As String
            Get
                Return Me.compradasField
            End Get
            Set
                Me.compradasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Gratis() As String
            Get
                Return Me.gratisField
            End Get
            Set
                Me.gratisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Proximas() As String
            Get
                Return Me.proximasField
            End Get
            Set
                Me.proximasField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class DetalleCompras2
        
        ''' <summary>
        ''' Shares SKU, Descripcion, Promocion, Compradas and Gratis with DetalleObsequios but is a
        ''' separate class, so instances cannot be used in place of each other. Fecha and Monto are
        ''' also plain text here.
        ''' </summary>
        Private fechaField As String
        
        Private ticketField As String
        
        Private sKUField As String
        
        Private descripcionField As String
        
        Private promocionField As String
        
        Private compradasField As String
        
        Private gratisField As String
        
        ''' <summary>
        ''' A money amount held as text. Summing purchase lines means parsing each Monto first, with
        ''' the culture issue noted for DetalleMontos.
        ''' </summary>
        Private montoField As String
        
        '''<remarks/>
        Public Property Fecha() As String
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ticket() As String
            Get
                Return Me.ticketField
            End Get
            Set
                Me.ticketField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SKU() As String
            Get
                Return Me.sKUField
            End Get
            Set
                Me.sKUField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set
                Me.descripcionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Promocion() As String
            Get
                Return Me.promocionField
            End Get
            Set
                Me.promocionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Compradas() As String
            Get
                Return Me.compradasField
            End Get
            Set
                Me.compradasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Gratis() As String
            Get
                Return Me.gratisField
            End Get
            Set
                Me.gratisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Monto() As String
            Get
                Return Me.montoField
            End Get
            Set
                Me.montoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResponseStatementGralPatient
        
        ''' <summary>
        ''' Purchases, gifts and totals arrive in one reply. Each array stays Nothing when its
        ''' element is missing and becomes zero-length when the element is present but empty. Montos
        ''' stays Nothing when its element is missing.
        ''' </summary>
        Private comprasField() As DetalleCompras2
        
        Private obsequiosField() As DetalleObsequios
        
        Private montosField As DetalleMontos
        
        ''' <summary>
        ''' HayDetalles is a separate flag, not derived from the arrays, so it may disagree with
        ''' what Compras and Obsequios actually contain. Check the arrays themselves before
        ''' indexing.
        ''' </summary>
        Private hayDetallesField As Boolean
        
        Private mensajeField As String
        
        ''' <summary>
        ''' This statement reports errors through IsError and Mensaje, not the HuboError pair used
        ''' elsewhere. The element names differ, so shared error-handling code cannot read both
        ''' kinds through one property name.
        ''' </summary>
        Private isErrorField As Boolean
        
        '''<remarks/>
        Public Property Compras() As DetalleCompras2()
            Get
                Return Me.comprasField
            End Get
            Set
                ' The setter keeps the caller's array reference, so edits to the elements
                ' afterwards also change this response.
                Me.comprasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Obsequios() As DetalleObsequios()
            Get
                Return Me.obsequiosField
            End Get
            Set
                Me.obsequiosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Montos() As DetalleMontos
            Get
                Return Me.montosField
            End Get
            Set
                Me.montosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HayDetalles() As Boolean
            Get
                Return Me.hayDetallesField
            End Get
            Set
                Me.hayDetallesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsError() As Boolean
            Get
                Return Me.isErrorField
            End Get
            Set
                Me.isErrorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class DetalleCompras
        
        ''' <summary>
        ''' Ten String fields covering a date, product, quantity, gift and discount data. Counts and
        ''' amounts are text with no parsing or checking here, so any format the reply sends is kept
        ''' as is.
        ''' </summary>
        Private fechaField As String
        
        Private farmaciaField As String
        
        Private codigoField As String
        
        Private presentacionField As String
        
        Private piezasCompradasField As String
        
        Private obsequiosEntregadosField As String
        
        Private obsequiosPendientesField As String
        
        ''' <summary>
        ''' DescuentosMonto and DescuentosPorcentaje are both text and not linked. The class never
        ''' works one out from the other.
        ''' </summary>
        Private descuentosMontoField As String
        
        Private descuentosPorcentajeField As String
        
        Private programaField As String
        
        '''<remarks/>
        Public Property Fecha() As String
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Farmacia() As String
            Get
                Return Me.farmaciaField
            End Get
            Set
                Me.farmaciaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Presentacion() As String
            Get
                Return Me.presentacionField
            End Get
            Set
                Me.presentacionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PiezasCompradas() As String
            Get
                Return Me.piezasCompradasField
            End Get
            Set
                Me.piezasCompradasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ObsequiosEntregados() As String
            Get
                Return Me.obsequiosEntregadosField
            End Get
            Set
                Me.obsequiosEntregadosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ObsequiosPendientes() As String
            Get
                Return Me.obsequiosPendientesField
            End Get
            Set
                Me.obsequiosPendientesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DescuentosMonto() As String
            Get
                Return Me.descuentosMontoField
            End Get
            Set
                Me.descuentosMontoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DescuentosPorcentaje() As String
            Get
                Return Me.descuentosPorcentajeField
            End Get
            Set
                Me.descuentosPorcentajeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Programa() As String
            Get
                Return Me.programaField
            End Get
            Set
                Me.programaField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResponseStatementPatientProducts
        
        ''' <summary>
        ''' Same pattern as ResponseStatementGralPatient: Detalles is Nothing when its element is
        ''' missing or zero-length when present but empty, and HayDetalles is stored separately and
        ''' not worked out from it.
        ''' </summary>
        Private detallesField() As DetalleCompras
        
        Private hayDetallesField As Boolean
        
        Private mensajeField As String
        
        ''' <summary>
        ''' Uses the IsError and Mensaje names, matching the other statement response but not the
        ''' HuboError-style classes.
        ''' </summary>
        Private isErrorField As Boolean
        
        '''<remarks/>
        Public Property Detalles() As DetalleCompras()
            Get
                Return Me.detallesField
            End Get
            Set
                Me.detallesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HayDetalles() As Boolean
            Get
                Return Me.hayDetallesField
            End Get
            Set
                Me.hayDetallesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsError() As Boolean
            Get
                Return Me.isErrorField
            End Get
            Set
                Me.isErrorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResponseUpdatePatient
        
        ''' <summary>
        ''' Actualizado and HuboError are independent Booleans, both defaulting to False. A reply
        ''' that leaves out both reads as not updated and no error, so callers should decide how to
        ''' treat that combination.
        ''' </summary>
        Private actualizadoField As Boolean
        
        Private huboErrorField As Boolean
        
        ''' <summary>
        ''' The message text may be Nothing even when HuboError is True, because nothing here
        ''' requires one when the other is set.
        ''' </summary>
        Private mensajeErrorField As String
        
        '''<remarks/>
        Public Property Actualizado() As Boolean
            Get
                Return Me.actualizadoField
            End Get
            Set
                Me.actualizadoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class RequestUpdatePatient
        
        ''' <summary>
        ''' All seventeen members are String with no checks. Postal code, birth date, tax and
        ''' identity codes, phone numbers and email go out exactly as set. A member left as Nothing
        ''' is left out of the request, not sent empty. Elements are written in declaration order,
        ''' so reordering these properties changes the order of the request body.
        ''' </summary>
        Private membresiaField As String
        
        Private apellidoPaternoField As String
        
        Private apellidoMaternoField As String
        
        Private nombreField As String
        
        Private direccionField As String
        
        Private coloniaField As String
        
        Private codigoPostalField As String
        
        Private ciudadField As String
        
        Private estadoField As String
        
        Private rfcField As String
        
        Private curpField As String
        
        Private sexoField As String
        
        Private estadoCivilField As String
        
        ''' <summary>
        ''' The birth date is text, not Date, so the serializer applies no date format. The caller
        ''' must supply whatever format the service expects.
        ''' </summary>
        Private fechaNacimientoField As String
        
        Private telefonoField As String
        
        Private celularField As String
        
        ''' <summary>
        ''' Email is sent unchanged. Any trimming or case normalization has to be done before
        ''' assignment.
        ''' </summary>
        Private emailField As String
        
        '''<remarks/>
        Public Property Membresia() As String
            Get
                Return Me.membresiaField
            End Get
            Set
                Me.membresiaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApellidoPaterno() As String
            Get
                Return Me.apellidoPaternoField
            End Get
            Set
                Me.apellidoPaternoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApellidoMaterno() As String
            Get
                Return Me.apellidoMaternoField
            End Get
            Set
                Me.apellidoMaternoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nombre() As String
            Get
                Return Me.nombreField
            End Get
            Set
                Me.nombreField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Direccion() As String
            Get
                Return Me.direccionField
            End Get
            Set
                Me.direccionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Colonia() As String
            Get
                Return Me.coloniaField
            End Get
            Set
                Me.coloniaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodigoPostal() As String
            Get
                Return Me.codigoPostalField
            End Get
            Set
                Me.codigoPostalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ciudad() As String
            Get
                Return Me.ciudadField
            End Get
            Set
                Me.ciudadField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Estado() As String
            Get
                Return Me.estadoField
            End Get
            Set
                Me.estadoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Rfc() As String
            Get
                Return Me.rfcField
            End Get
            Set
                Me.rfcField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Curp() As String
            Get
                Return Me.curpField
            End Get
            Set
                Me.curpField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Sexo() As String
            Get
                Return Me.sexoField
            End Get
            Set
                Me.sexoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EstadoCivil() As String
            Get
                Return Me.estadoCivilField
            End Get
            Set
                Me.estadoCivilField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FechaNacimiento() As String
            Get
                Return Me.fechaNacimientoField
            End Get
            Set
                Me.fechaNacimientoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Telefono() As String
            Get
                Return Me.telefonoField
            End Get
            Set
                Me.telefonoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Celular() As String
            Get
                Return Me.celularField
            End Get
            Set
                Me.celularField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                ' Like every setter in this class, it stores the value as given, so the last
                ' assignment before serialization is what gets sent.
                Me.emailField = value
            End Set
        End Property
    End Class
    
End Namespace
