' Runs the REST and FTP wrappers in a fixed order, printing each result indented under a heading
' for its service. Correr creates one scratch folder under temp that GestoPago, ZalbeTix,
' ZalbeTixLocal, WSlove and VentaEnRuta use to write or download files. Several steps feed later
' calls from earlier ones: PZcolector reuses the product list it read, and VentaEnRuta first
' uploads its route file with WSlove and then downloads it. Nothing is caught, so the first
' exception ends the run.
Imports System.IO
Imports LorbeRio

' The REST and FTP jobs of LorbeRio, run as the host runs them, against stubs/ (stubs/iniciar.sh):
' gestopago.py 8810, pzcolector.py 8811, zalbetix.py 8812, zalbetix_local.py 8813, wslove.py 8814,
' ftp_simple.py 2121. GestoPago needs GestoPagoProtocolo=http in the example's app.config.
Public Module EjemploRest
    ''' <summary>
    ''' FTP root without a trailing slash; WSlove.SubirArchivo receives it together with a separate
    ''' remote folder name.
    ''' </summary>
    Private Const FTP As String = "ftp://127.0.0.1:2121"

    Sub Correr()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ejemplo_rest")
        ' CreateDirectory does nothing if the folder exists, so repeated runs overwrite the same
        ' files.
        Directory.CreateDirectory(dir)
        GestoPago(dir)
        PZcolector()
        ZalbeTix(dir)
        ZalbeTixLocal(dir)
        WSlove(dir)
        VentaEnRuta(dir)
    End Sub

    Private Sub Ver(ByVal titulo As String, ByVal valor As Object)
        ' CStr turns numbers and Booleans into text; Nothing becomes an empty string.
        Console.WriteLine("  " & titulo & ": " & CStr(valor))
    End Sub

    Private Sub GestoPago(ByVal dir As String)
        Console.WriteLine("GestoPago")
        Dim g As New GestoPago()
        ' Host and port only, with no scheme.
        g.Servidor = "127.0.0.1:8810"
        g.CodigoDispositivo = "DISP-01" : g.Password = "clave01" : g.IdDistribuidor = "100"
        Ver("IdentifyMe", g.IdentifyMe() & " " & g.NombreComercio)
        Ver("GetSaldo", g.GetSaldo())
        Dim lista As String = g.GetListaProducto()
        ' Only the first line of the list is shown, with tabs replaced by "|". Split on an empty
        ' string returns one empty element, so index 0 is always there.
        Ver("GetListaProducto", g.Productos & " productos, primero: " & Split(lista, vbCrLf)(0).Replace(vbTab, "|"))
        ' First sale: an airtime top-up by phone number with no reference. Every field is assigned
        ' again before the second Abonar, so nothing from this sale carries over.
        g.Telefono = "5512345678" : g.IdServicio = "1" : g.IdProducto = "004" : g.Referencia = "" : g.MontoPago = "10.00"
        Ver("Abonar", g.Abonar() & " codigo " & g.Codigo & " autorizacion " & g.NumAutorizacion & " saldo " & g.Saldo)
        ' Runs right after Abonar and prints the Valid flag and the transaction id that the call
        ' fills.
        Ver("ConfirmaTransaccion", g.ConfirmaTransaccion() & " valid " & g.Valid & " id_tx " & g.ID_TX)
        ' Second sale: a service payment with an empty phone and a reference number, which prints
        ' the commission charged.
        g.Telefono = "" : g.IdServicio = "10" : g.IdProducto = "101" : g.Referencia = "123456789012" : g.MontoPago = "470"
        Ver("Abonar (luz)", g.Abonar() & " codigo " & g.Codigo & " comision " & g.ComisionCobrada & " saldo " & g.Saldo)
        Ver("LeerMensajes", g.LeerMensajes() & " " & g.Texto)
        ' FileInfo.Length throws FileNotFoundException if GetLogotipo did not write the file, so a
        ' failed download ends the run here.
        Ver("GetLogotipo", g.GetLogotipo(1, Path.Combine(dir, "logo1.png")) & " " & New FileInfo(Path.Combine(dir, "logo1.png")).Length & " bytes")
        Ver("GetLogoAyuda", g.GetLogoAyuda(10, Path.Combine(dir, "ayuda10.png")) & " " & New FileInfo(Path.Combine(dir, "ayuda10.png")).Length & " bytes")
    End Sub

    Private Sub PZcolector()
        Console.WriteLine("PZcolectorWS")
        Dim p As New PZcolectorWS()
        p.URL = "http://127.0.0.1:8811/api"
        Ver("ObtenerDispositivos", p.ObtenerDispositivos().Count)
        Ver("ActivarDispositivo", p.ActivarDispositivo("colector-01"))
        ' The same device is activated twice to show the service's answer to a repeated
        ' activation.
        Ver("ActivarDispositivo otra vez", p.ActivarDispositivo("colector-01"))
        ' Each item of the returned Collection must be a String array, or Cast throws; fields 1
        ' and 4 are printed as pairs.
        Ver("ObtenerVencimientos", String.Join(" ", p.ObtenerVencimientos().Cast(Of String()).Select(Function(v) v(1) & "=" & v(4))))
        Ver("VencimientoDispositivo", p.VencimientoDispositivo("colector-02", "2031-12-31"))
        Dim nuevos As New Collection()
        ' One product is one string whose fields are separated by ChrW(160), the non-breaking
        ' space. The new product has code 900.
        nuevos.Add(Join({"900", "Guantes de ciclismo", "GUA-01", "180.5", "GUA"}, ChrW(160)))
        Ver("AgregarProductos", p.AgregarProductos("colector-01", nuevos))
        Dim prods As Collection = p.ObtenerProductos("colector-01")
        Ver("ObtenerProductos", String.Join(" ", prods.Cast(Of String()).Select(Function(v) v(0) & ":" & v(1) & ":" & v(4))))
        Dim cambio As New Collection()
        ' Collection is 1-based, so prods(1)(0) is field 0 of the first product read back; it is
        ' sent as the sixth field of the change.
        cambio.Add(Join({"769", "Casco para moto XL", "COM-XL", "700", "AERO", prods(1)(0)}, ChrW(160)))
        Ver("ActualizarProductos", p.ActualizarProductos("colector-01", cambio))
        Ver("ObtenerInventarios", String.Join(" ", p.ObtenerInventarios("colector-01").Cast(Of String()).Select(Function(v) v(3) & " x" & v(5))))
        Ver("ObtenerPickings", String.Join(" ", p.ObtenerPickings("colector-01").Cast(Of String()).Select(Function(v) v(3) & " x" & v(5))))
        Dim quitar As New Collection()
        ' prods(prods.Count) is the last product (1-based), paired with "900". This needs at least
        ' one product, otherwise indexing throws.
        quitar.Add(Join({prods(prods.Count)(0), "900"}, ChrW(160)))
        ' .Result blocks until the task ends; a failure surfaces wrapped in an AggregateException.
        Ver("BorrarProductosBodyAsync", p.BorrarProductosBodyAsync("colector-01", quitar).Result)
        Ver("DesactivarDispositivo", p.DesactivarDispositivo("colector-01"))
    End Sub

    Private Sub ZalbeTix(ByVal dir As String)
        Console.WriteLine("ZalbeTix")
        ' n is the time as HHmmss, so codes and folios differ between runs on the same day.
        Dim z As New ZalbeTix(), n As String = Now.ToString("HHmmss")
        z.URL = "http://127.0.0.1:8812/pages"
        ' The client code built from n is reused by ActualizarCliente below. AgregarCliente's
        ' outcome is read afterwards from Codigorespuesta.
        z.AgregarCliente("GOMA" & n & "AB1", "Maria Gomez & Hijos", "Maria", "", "maria@example.com", "", "5550001111", "Reforma", "10", "", "06600", "", "Centro", "CDMX", "CDMX", "MEX", "F", "G03", "612")
        ' Codigorespuesta holds only the latest answer, so it is read right after each call.
        Ver("AgregarCliente", z.Codigorespuesta)
        z.ActualizarCliente("GOMA" & n & "AB1")
        Ver("ActualizarCliente", z.Codigorespuesta)
        Ver("LeerClientes", z.LeerClientes())
        Ver("EnviarTicket", z.EnviarTicket(1002, 345.5, Now, "T" & n))
        Ver("EnviarRemis", z.EnviarRemis(77, "R", 99, Now, "R" & n))
        Ver("LeerSolicitudes", z.LeerSolicitudes())
        Ver("LeerSolicitudesDos", z.LeerSolicitudesDos())
        Ver("LeerSolicitudesRem", z.LeerSolicitudesRem())
        Dim pdf As String = Path.Combine(dir, "A12.pdf"), xml As String = Path.Combine(dir, "A12.xml")
        ' Small placeholder PDF and XML files are written first, because EnviarPDF, EnviarXML and
        ' EnviarDeSolicitud take file paths.
        File.WriteAllText(pdf, "%PDF-1.4 factura A12")
        File.WriteAllText(xml, "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Total=""580.00""/>")
        z.EnviarPDF(pdf)
        Ver("EnviarPDF", z.Codigorespuesta)
        z.EnviarXML(xml)
        Ver("EnviarXML", z.Codigorespuesta)
        ' Sends request 1 with total 580, folio "A-12" and both files.
        z.EnviarDeSolicitud(1, 580, "A-12", pdf, xml)
        Ver("EnviarDeSolicitud", z.Codigorespuesta)
        z.NoHayFactura(99)
        Ver("NoHayFactura (solicitud 99)", z.Codigorespuesta)
        z.UpdateStatus(1, 4)
        Ver("UpdateStatus", z.Codigorespuesta)
    End Sub

    Private Sub ZalbeTixLocal(ByVal dir As String)
        Console.WriteLine("ZalbeTixPZLocal")
        Dim z As New ZalbeTixPZLocal(), n As String = Now.ToString("HHmmss")
        z.URL = "http://127.0.0.1:8813"
        ' The same ticket number is sent twice, so the second call shows the duplicate answer.
        Ver("EnviarTicket", z.EnviarTicket("{""noTicket"":" & n & ",""total"":120.5,""fecha"":""2024-05-02""}") & " " & z.Codigorespuesta)
        Ver("EnviarTicket repetido", z.EnviarTicket("{""noTicket"":" & n & ",""total"":120.5}") & " " & z.Codigorespuesta)
        Dim xml As String = Path.Combine(dir, "F5001.xml")
        ' A fresh GUID as the UUID makes the first upload new on every run; the second upload of
        ' the same file is the repeat case.
        File.WriteAllText(xml, "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Total=""120.50""><cfdi:Complemento><tfd:TimbreFiscalDigital xmlns:tfd=""http://www.sat.gob.mx/TimbreFiscalDigital"" UUID=""" & Guid.NewGuid().ToString() & """/></cfdi:Complemento></cfdi:Comprobante>")
        Ver("SubirXml", z.SubirXml(xml))
        Ver("SubirXml repetido", z.SubirXml(xml))
    End Sub

    Private Sub WSlove(ByVal dir As String)
        Console.WriteLine("WSlove")
        Dim w As New WSlove()
        w.URL = "http://127.0.0.1:8814/ws/"
        Ver("Categorias", w.Categorias())
        Ver("CategoriaAgregar", w.CategoriaAgregar("3", "Cascos", "1"))
        Ver("CategoriaCambiar", w.CategoriaCambiar("3", "Cascos y protecciones", "1"))
        Ver("CategoriaId", w.CategoriaId("3"))
        Ver("MarcaNueva", w.MarcaNueva("2", "Rider", "1"))
        Ver("MarcaCambiar", w.MarcaCambiar("2", "Rider Pro", "1"))
        Ver("Marcas", w.Marcas())
        Ver("MarcaId", w.MarcaId("2"))
        Ver("ArticuloAgrega", w.ArticuloAgrega("CAS-01", "Casco", "Casco urbano", "Talla M", "Casco", "3", "2", "800", "720", "4", "1"))
        Ver("ArticuloInventario", w.ArticuloInventario("CAS-01", "9"))
        Ver("ArticuloClave", w.ArticuloClave("CAS-01"))
        ' SubirArchivo joins folder and name with "\": the file is written under that joined name.
        File.WriteAllBytes(dir & "\CAS-01.png", {137, 80, 78, 71, 13, 10, 26, 10})
        ' Uploads into the "imagenes" folder of the FTP root with the test credentials.
        Ver("SubirArchivo", w.SubirArchivo(dir, "CAS-01.png", FTP, "lorbe", "lorbe123", "imagenes"))
        Ver("GuardaImagenes", w.GuardaImagenes())
        Ver("Articulos", w.Articulos())
        ' Removal runs in reverse order of creation: the article first, then its brand, then the
        ' category.
        Ver("ArticuloQuitar", w.ArticuloQuitar("CAS-01"))
        Ver("MarcaQuitar", w.MarcaQuitar("2"))
        Ver("CategoriaQuitar", w.CategoriaQuitar("3"))
    End Sub

    Private Sub VentaEnRuta(ByVal dir As String)
        Console.WriteLine("VentaEnRuta")
        ' The route file is put on the FTP server the way WSlove uploads files.
        File.WriteAllText(dir & "\ruta07.txt", "cliente|producto|cantidad" & vbCrLf & "Tienda Lupita|BIC-08|2" & vbCrLf)
        ' Call is needed to invoke a method on a New expression as a statement; the upload result
        ' is discarded.
        Call New WSlove().SubirArchivo(dir, "ruta07.txt", FTP, "lorbe", "lorbe123", "rutas")
        Dim destino As String = Path.Combine(dir, "ruta07_bajada.txt")
        ' The download takes host:port/path with no scheme.
        Ver("BajarArchivo", New VentaEnRuta().BajarArchivo("127.0.0.1:2121/rutas/ruta07.txt", "lorbe", "lorbe123", destino))
        Ver("contenido", File.ReadAllText(destino).Replace(vbCrLf, " / "))
        ' The same download with a wrong password prints the failure result; destino still holds
        ' the file from the earlier download.
        Ver("BajarArchivo (clave mala)", New VentaEnRuta().BajarArchivo("127.0.0.1:2121/rutas/ruta07.txt", "lorbe", "otra", destino))
    End Sub
End Module
