' Exercises the stamping, cancellation, Ateb and Norbevik wrappers against local HTTP services.
' The shared constructor rewrites the library's settings in memory before any proxy reads them, so
' the generated clients call the loopback ports. Each test instance gets its own Unico, which
' makes the folio, temp file name, RefID, user name and phone number differ between tests. Timbrar
' only stages a document; the test calls the service itself, and cancellation needs the UUID and
' RefID that a successful stamp left behind.
Imports System.Configuration
Imports TimbradoDicom

' Jobs of 005_TimbradoDicom against stubs/timbrado_dicom.py (8861) and stubs/tiempo_aire.py (8860).
Public Class TimbradoDicomPruebas
    Private Const Servicio As String = "http://127.0.0.1:8861/"
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this 32-hex-digit value changes from test to
    ''' test.
    ''' </summary>
    Private ReadOnly Unico As String = Guid.NewGuid().ToString("N")

    ''' <summary>
    ''' MySettings is found by name through reflection, and its Default is cast to
    ''' ApplicationSettingsBase. The indexer changes values for this process only, and a misspelt
    ''' key throws SettingsPropertyNotFoundException.
    ''' </summary>
    Shared Sub New()
        ' As the host's config would: the settings the proxies read point at this machine.
        Dim ajustes = CType(GetType(Timbrado).Assembly.GetType("TimbradoDicom.My.MySettings").GetProperty("Default").GetValue(Nothing), ApplicationSettingsBase)
        ajustes("TimbradoDicom_mx_com_timbrado_cfdi_Service1") = Servicio & "cfdi"
        ajustes("TimbradoDicom_mx_symelin_ext_pyxter") = "http://127.0.0.1:8860/ext"
        ajustes("TimbradoDicom_mx_symelin_ext_avz_pyxter") = "http://127.0.0.1:8860/avz"
    End Sub

    Private Function Factura(Optional emisor As String = "EKU9003173C9") As String
        Return "<?xml version=""1.0""?><cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/3"" Version=""3.3"" Folio=""" & Unico &
               """ Total=""116.00""><cfdi:Emisor Rfc=""" & emisor & """/><cfdi:Receptor Rfc=""XAXX010101000""/></cfdi:Comprobante>"
    End Function

    Private Function Timbrar(xml As String, Optional url As String = Servicio & "timbrado") As Timbrado
        Dim archivo = Path.Combine(Path.GetTempPath(), "cfdi_" & Unico & ".xml")
        File.WriteAllText(archivo, xml)
        Dim t As New Timbrado With {.URLWebService = url, .RFCEmisor = "EKU9003173C9", .RFCReceptor = "XAXX010101000",
                                    .Serie = "A", .RefID = "R" & Unico, .XMl = archivo}
        Return t
    End Function

    <Fact> Public Sub TimbradoTimbraYCanceladoCancela()
        Dim t = Timbrar(Factura())
        Assert.Equal(0S, t.Timbrar())
        ' A hyphenated GUID is 32 hex digits plus 4 hyphens.
        Assert.Equal(36, t.UUID.Length)
        Assert.NotEmpty(t.SelloSAT)
        Dim c As New Cancelado With {.URLWebService = Servicio & "cancelacion", .RFCEmisor = "EKU9003173C9",
                                     .RFCReceptor = "XAXX010101000", .RefID = t.RefID, .UUID = t.UUID}
        Assert.Equal(0S, c.Cancelar())
        Assert.NotEmpty(c.FechaCancelacion)
        ' Repeating a finished cancellation must answer 1202, not 0.
        Assert.Equal(1202S, c.Cancelar())
    End Sub

    <Fact> Public Sub TimbradoRechazos()
        ' The service refuses a document of another issuer: -1 with the fault in eError.
        Dim t = Timbrar(Factura("AAA010101AAA"))
        Assert.Equal(-1S, t.Timbrar())
        Assert.Contains("AAA010101AAA", t.eError)
        ' This random UUID was never stamped, and RFCReceptor and RefID stay unset.
        Dim c As New Cancelado With {.URLWebService = Servicio & "cancelacion", .RFCEmisor = "EKU9003173C9", .UUID = Guid.NewGuid().ToString()}
        Assert.Equal(1205S, c.Cancelar())
        Assert.Equal("UUID no encontrado", c.eError)
    End Sub

    <Fact> Public Sub TimbradoAtebTimbraYLeeElTimbre()
        ' Unlike Timbrado, this class takes the XML text itself and reports success as a Boolean.
        Dim a As New TimbradoAteb With {.Usuario = "u" & Unico, .Password = "p1"}
        ' An address's postal code is not the reply's Codigo, and Version is the document's, not
        ' the XML declaration's.
        Assert.True(a.Timbrar(Factura().Replace("<cfdi:Receptor", "<cfdi:Domicilio codigoPostal=""06600""/><cfdi:Receptor")), a.eError)
        Assert.Equal("3.3", a.Version)
        Assert.Equal(36, a.UUID.Length)
        Assert.Contains(a.UUID, a.CFDI)
        Assert.Equal("00001000000500000861", a.noCertificadoSAT)
        ' A wrong password fails with the credential message. Restoring it before the malformed
        ' input means the next failure can come only from the body.
        a.Password = "otra"
        Assert.False(a.Timbrar(Factura()))
        Assert.Equal("Usuario o contraseña no válidos", a.eError)
        a.Password = "p1"
        Assert.False(a.Timbrar("<no-es-xml"))
        Assert.StartsWith("El documento no es XML", a.eError)
        ' A success after a failure leaves no error text.
        Assert.True(a.Timbrar(Factura()))
        Assert.Equal("", a.eError)
    End Sub

    <Fact> Public Sub NorbevikVendeYTraspasa()
        Dim n As New Norbevik With {.Instancia = "1", .Usuario = "t" & Unico, .Contraseña = "c", .Numero = Unico.Substring(0, 10),
                                    .NIP = "1", .Nodo = "1", .Bolsa = "1", .Operadora = "", .Intentos = "1", .Destino = "5512345678", .Monto = "50"}
        ' Saldo must return a number for the subtraction, and the sale of Monto 50 has to lower it
        ' by exactly 50.
        Dim saldo = n.Saldo()
        Assert.Equal("00", n.Venta())
        Assert.Equal(saldo - 50, n.Saldo())
        ' With the basic path off, Venta answers with JSON text and fills Transaccion, which
        ' Consultar(True) then queries.
        n.UsarVentaBasico = False
        n.RutaPZ = Path.GetTempPath()
        Assert.Contains("""CODIGO"": ""00""", n.Venta())
        Assert.StartsWith("EXT010", n.Transaccion)
        Assert.Equal("00", n.Consultar(True))
        n.Monto = "5000"
        Assert.NotEqual("00", n.Traspaso())
    End Sub
End Class
