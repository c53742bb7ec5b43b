' Exercises LorbeRio's REST clients and FTP transfers against local services on fixed ports,
' checking both return values and the state the clients keep afterwards, such as result codes and
' balances. The shared constructor switches one setting to plain http before any test uses the
' class. Each test instance gets its own Unico suffix and its own temp folder for the files it
' uploads or downloads. Several tests chain calls in order, each step using an Id or state the
' step before it left.
Imports System.Configuration
Imports LorbeRio

' REST and FTP jobs of 001_LorbeRio. Needs stubs/iniciar.sh: gestopago.py 8810, pzcolector.py 8811,
' zalbetix.py 8812, zalbetix_local.py 8813, wslove.py 8814, ftp_simple.py 2121.
Public Class RestPruebas
    Private Const FTP As String = "ftp://127.0.0.1:2121"
    Private ReadOnly Unico As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Created when the instance is built, one folder per test. Its files stay after the test.
    ''' </summary>
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "rest_" & Unico)).FullName

    ''' <summary>
    ''' Runs once, before the class is first used. Setting the value through the
    ''' ApplicationSettingsBase indexer affects every GestoPago in the process, and
    ''' My.MySettings.Default is reached by reflection because it is Friend.
    ''' </summary>
    Shared Sub New()
        ' The stub speaks plain http; the setting is Friend, so it is set as the host's config would.
        Dim ajustes = GetType(GestoPago).Assembly.GetType("LorbeRio.My.MySettings").GetProperty("Default").GetValue(Nothing)
        CType(ajustes, ApplicationSettingsBase)("GestoPagoProtocolo") = "http"
    End Sub

    ''' <summary>
    ''' Servidor is host:port with no scheme. The scheme comes from the GestoPagoProtocolo setting.
    ''' </summary>
    Private Function Gesto(Optional clave As String = "clave01") As GestoPago
        Dim g As New GestoPago()
        g.Servidor = "127.0.0.1:8810"
        g.CodigoDispositivo = "DISP-01" : g.Password = clave : g.IdDistribuidor = "100"
        Return g
    End Function

    <Fact> Public Sub GestoPagoConsultas()
        Dim g = Gesto()
        Assert.True(g.IdentifyMe())
        Assert.True(g.GetSaldo() > 0)
        ' A second listing holds its own rows alone.
        g.GetListaProducto()
        ' The first listing is discarded. If the service has 5 products, this second call must
        ' still give 5 lines and not 10.
        Dim filas = g.GetListaProducto().Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(CInt(g.Productos), filas.Length)
        Assert.Equal({"004", "Telcel", "Recarga Electronica", "10.00"}, filas(0).Split(vbTab).Take(4).ToArray())
        Assert.True(g.LeerMensajes())
        Assert.Equal("00", g.Codigo)
        ' A password with "&" and "+" reaches the server as typed.
        g = Gesto("cl&ve+02") : g.CodigoDispositivo = "DISP-02"
        Assert.True(g.IdentifyMe())
    End Sub

    <Fact> Public Sub GestoPagoAbonaYConfirma()
        Dim g = Gesto()
        Dim antes = g.GetSaldo()
        ' Reference and amount are left unset, as the product asks for neither.
        g.Telefono = "5512345678" : g.IdServicio = "1" : g.IdProducto = "005"
        Assert.True(g.Abonar())
        Assert.Equal("00", g.Codigo)
        ' Product 005 must cost 20 off the balance. Saldo is text, so Val converts it before a
        ' two-decimal comparison.
        Assert.Equal(antes - 20, Val(g.Saldo), 2)
        Dim autorizacion = g.NumAutorizacion
        Assert.True(g.ConfirmaTransaccion())
        Assert.Equal("true", g.Valid)
        ' Confirming must leave the authorization number from Abonar unchanged.
        Assert.Equal(autorizacion, g.NumAutorizacion)
    End Sub

    <Fact> Public Sub GestoPagoRechazos()
        Dim g = Gesto("mala")
        Assert.False(g.IdentifyMe())
        Assert.Equal("11", g.Codigo)
        g = Gesto()
        ' An identified device whose server is gone is not identified.
        Assert.True(g.IdentifyMe())
        ' Port 1 has no listener, so the call fails even though this device identified itself a
        ' moment ago.
        g.Servidor = "127.0.0.1:1"
        Assert.False(g.IdentifyMe())
        g.Servidor = "127.0.0.1:8810"
        g.Telefono = "123" : g.IdServicio = "1" : g.IdProducto = "004" : g.Referencia = "" : g.MontoPago = ""
        ' Abonar returns True when the exchange completes even for a rejected charge. The
        ' rejection shows in Codigo "22" and an empty authorization.
        Assert.True(g.Abonar())
        Assert.Equal("22", g.Codigo)
        Assert.Equal("", g.NumAutorizacion)
        g.Servidor = "127.0.0.1:1"
        Assert.Equal(0.0, g.GetSaldo())
        Assert.Equal(1S, g.NumeroError)
        ' With the server unreachable, GetSaldo returns 0 and sets NumeroError, but leaves Codigo
        ' as the last call set it.
        Assert.Equal("22", g.Codigo)
    End Sub

    <Fact> Public Sub GestoPagoLogos()
        Dim g = Gesto(), archivo = Path.Combine(Dir, "logo.png")
        Assert.True(g.GetLogotipo(2, archivo))
        Using img = Drawing.Image.FromFile(archivo)
            Assert.Equal(96, img.Width)
        End Using
        Assert.True(g.GetLogoAyuda(2, archivo))
        ' An unknown logo id must return False and leave no file behind.
        Assert.False(g.GetLogoAyuda(99, Path.Combine(Dir, "no.png")))
        Assert.False(File.Exists(Path.Combine(Dir, "no.png")))
    End Sub

    <Fact> Public Sub PZcolectorDispositivos()
        Dim p As New PZcolectorWS() With {.URL = "http://127.0.0.1:8811/api"}
        ' Each device is a String() row with the device name at index 1.
        Assert.Contains(p.ObtenerDispositivos().Cast(Of String()), Function(d) d(1) = "colector-01")
        p.DesactivarDispositivo("colector-01")
        ' Activating returns 0 right after a deactivation, 1 when the device is already active,
        ' and 2 for an unknown device.
        Assert.Equal(CByte(0), p.ActivarDispositivo("colector-01"))
        Assert.Equal(CByte(1), p.ActivarDispositivo("colector-01"))
        Assert.Equal(CByte(2), p.ActivarDispositivo("no-existe"))
        Assert.Contains("""vencimiento"":""2030-01-31""", p.VencimientoDispositivo("colector-01", "2030-01-31"))
        Assert.Contains(p.ObtenerVencimientos().Cast(Of String()), Function(d) d(1) = "colector-01" And d(3) = "2030-01-31")
    End Sub

    <Fact> Public Sub PZcolectorSincronizaProductos()
        Dim p As New PZcolectorWS() With {.URL = "http://127.0.0.1:8811/api"}
        Dim alta As New Collection()
        ' Product fields are joined with a non-breaking space (ChrW(160)), so plain spaces can
        ' appear inside names.
        alta.Add(Join({Unico, "Guantes", "GUA-" & Unico, "180.5", ""}, ChrW(160)))
        Assert.Contains("""agregados"":[{""id"":", p.AgregarProductos("colector-01", alta))
        ' The returned rows put the service's Id at 0, the sent key at 1, the name at 3 and the
        ' price at 4. The Id is what the update and the deletions must send.
        Dim nuevo = p.ObtenerProductos("colector-01").Cast(Of String()).Single(Function(v) v(1) = Unico)
        Assert.Equal("180.5", nuevo(4))
        Dim cambio As New Collection()
        cambio.Add(Join({Unico, "Guantes largos", "GUA-" & Unico, "199", "GL", nuevo(0)}, ChrW(160)))
        Assert.Contains("""actualizados"":1", p.ActualizarProductos("colector-01", cambio))
        Assert.Equal("Guantes largos", p.ObtenerProductos("colector-01").Cast(Of String()).Single(Function(v) v(1) = Unico)(3))
        Dim baja As New Collection()
        baja.Add(Join({nuevo(0), Unico}, ChrW(160)))
        ' The body form is asynchronous; Result blocks until its reply arrives.
        Assert.Contains("""eliminados"":1", p.BorrarProductosBodyAsync("colector-01", baja).Result)
        Assert.DoesNotContain(p.ObtenerProductos("colector-01").Cast(Of String()), Function(v) v(1) = Unico)
        ' The query-string form deletes as well, with no box for the user to close.
        p.AgregarProductos("colector-01", alta)
        Dim otra As New Collection()
        otra.Add(Join({p.ObtenerProductos("colector-01").Cast(Of String()).Single(Function(v) v(1) = Unico)(0), Unico}, ChrW(160)))
        Assert.Contains("""eliminados"":1", p.BorrarProductos("colector-01", otra))
    End Sub

    <Fact> Public Sub PZcolectorInventariosYPickings()
        Dim p As New PZcolectorWS() With {.URL = "http://127.0.0.1:8811/api"}
        Dim inv = p.ObtenerInventarios("colector-01").Cast(Of String()).ToList()
        Assert.True(inv.Count >= 1)
        Assert.All(inv, Sub(v) Assert.Equal(6, v.Length))
        Assert.Contains(inv, Function(v) v(1) = "779" And v(5) = "4")
        Assert.Contains(p.ObtenerPickings("colector-01").Cast(Of String()), Function(v) v(1) = "801" And v(5) = "2")
        ' JSONdeInventarios stores its JSON in ElJSON rather than returning it.
        p.JSONdeInventarios("colector-01")
        Assert.StartsWith("{""dispositivo"":""colector-01"",""conceptos"":[{""id"":2385", p.ElJSON)
    End Sub

    <Fact> Public Sub ZalbeTixClientesTicketsYFacturas()
        Dim z As New ZalbeTix() With {.URL = "http://127.0.0.1:8812/pages"}
        ' Reads Unico as hex, keeps the last six decimal digits and pads them. For example,
        ' "0000000123" is 291, giving "TES000291AB1".
        Dim rfc = "TES" & (CLng("&H" & Unico) Mod 1000000).ToString("000000") & "AB1"
        z.AgregarCliente(rfc, "Ana & Cia", "", "", "", "", "", "", "", "", "", "", "", "", "", "MEX", "M", "G03", "601")
        Assert.Equal("200", z.Codigorespuesta)
        Assert.Contains("""nombre"":""Ana & Cia""", z.LeerClientes())
        z.AgregarCliente(rfc, "Otra", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
        ' Adding the same RFC again must give 409.
        Assert.Equal("409", z.Codigorespuesta)
        Assert.True(z.EnviarTicket(1, 10.5, Now, "T" & Unico))
        ' A ticket number already sent is refused.
        Assert.False(z.EnviarTicket(1, 10.5, Now, "T" & Unico))
        Assert.StartsWith("[", z.LeerSolicitudes())
        Dim pdf = Path.Combine(Dir, "F" & Unico & ".pdf"), xml = Path.Combine(Dir, "F" & Unico & ".xml")
        File.WriteAllText(pdf, "%PDF") : File.WriteAllText(xml, "<x/>")
        z.EnviarDeSolicitud(1, 580, "F-1", pdf, xml)
        ' The request gives 409 while the PDF and XML have not been uploaded, and 200 once both
        ' have.
        Assert.Equal("409", z.Codigorespuesta)
        z.EnviarPDF(pdf)
        Assert.Contains("subio correctamente", z.Codigorespuesta)
        z.EnviarXML(xml)
        z.EnviarDeSolicitud(1, 580, "F-1", pdf, xml)
        Assert.Equal("200", z.Codigorespuesta)
        z.NoHayFactura(987654)
        Assert.Equal("404", z.Codigorespuesta)
    End Sub

    <Fact> Public Sub ZalbeTixLocalTicketsYXml()
        Dim z As New ZalbeTixPZLocal() With {.URL = "http://127.0.0.1:8813"}
        Dim ticket = "{""noTicket"":""" & Unico & """,""total"":99.5}"
        Assert.True(z.EnviarTicket(ticket))
        Assert.Equal("200", z.Codigorespuesta)
        ' The local service refuses a ticket number it already has, and the same holds for the
        ' XML's UUID below.
        Assert.False(z.EnviarTicket(ticket))
        Dim xml = Path.Combine(Dir, Unico & ".xml")
        File.WriteAllText(xml, "<Comprobante Total=""99.50""><TimbreFiscalDigital UUID=""" & Unico & """/></Comprobante>")
        Assert.True(z.SubirXml(xml))
        Assert.False(z.SubirXml(xml))
        ' A missing file returns False instead of throwing.
        Assert.False(z.SubirXml(Path.Combine(Dir, "falta.xml")))
    End Sub

    <Fact> Public Sub WSloveCatalogosArticulosEImagenes()
        Dim w As New WSlove() With {.URL = "http://127.0.0.1:8814/ws/"}
        ' Names with "&", "#" or "+" reach the service whole.
        Assert.Contains("""nombre"":""Cascos & guantes""", w.CategoriaAgregar(Unico, "Cascos & guantes", "1"))
        Assert.Contains("""nombre"":""Rider #1""", w.MarcaNueva(Unico, "Rider #1", "1"))
        Assert.Contains("Rider & Co+", w.MarcaCambiar(Unico, "Rider & Co+", "1"))
        Assert.Contains("Articulo agregado", w.ArticuloAgrega(Unico, "Casco & visera", "t", "d", "c", Unico, Unico, "800", "720", "4", "1"))
        Assert.Contains("""nombre"":""Casco & visera""", w.ArticuloClave(Unico))
        Assert.Contains("""inventario"":""9""", w.ArticuloInventario(Unico, "9"))
        File.WriteAllBytes(Dir & "\" & Unico & ".png", {137, 80, 78, 71})
        Assert.True(w.SubirArchivo(Dir, Unico & ".png", FTP, "lorbe", "lorbe123", "imagenes"))
        ' The same upload with a wrong FTP password must return False.
        Assert.False(w.SubirArchivo(Dir, Unico & ".png", FTP, "lorbe", "mala", "imagenes"))
        Assert.Contains(Unico & ".png", w.GuardaImagenes())
        ' After GuardaImagenes, the article must point at the uploaded file under galeria/.
        Assert.Contains("""imagen"":""galeria/" & Unico & ".png""", w.ArticuloClave(Unico))
        Assert.Contains("Articulo eliminado", w.ArticuloQuitar(Unico))
        Assert.Contains("Eliminado", w.CategoriaQuitar(Unico))
        Assert.Contains("Eliminado", w.MarcaQuitar(Unico))
    End Sub

    <Fact> Public Sub VentaEnRutaBajaArchivo()
        File.WriteAllText(Dir & "\ruta" & Unico & ".txt", "cliente|cantidad" & vbCrLf & "Tienda Ñandú|2")
        ' Uploads through WSlove's FTP client so that VentaEnRuta has a file to download.
        Assert.True(New WSlove().SubirArchivo(Dir, "ruta" & Unico & ".txt", FTP, "lorbe", "lorbe123", "rutas"))
        Dim destino = Path.Combine(Dir, "bajada.txt")
        Dim v As New VentaEnRuta()
        Assert.True(v.BajarArchivo("127.0.0.1:2121/rutas/ruta" & Unico & ".txt", "lorbe", "lorbe123", destino))
        ' Text with Ñ and ú must come back unchanged after the round trip.
        Assert.Equal("cliente|cantidad" & vbCrLf & "Tienda Ñandú|2", File.ReadAllText(destino))
        Assert.False(v.BajarArchivo("127.0.0.1:2121/rutas/no.txt", "lorbe", "lorbe123", Path.Combine(Dir, "no.txt")))
        ' A failed download must not leave an empty destination file.
        Assert.False(File.Exists(Path.Combine(Dir, "no.txt")))
    End Sub
End Class
