' A console run that calls each LorbeRio wrapper in a fixed order and prints every result through
' Paso as "name: value", then hands over to EjemploRest.Correr for the REST and FTP jobs. Two
' values are shared by the steps: the CFDI base URL, and the Datos folder that holds prueba.cer,
' prueba.key and cadena.xslt. Only Certificados and TiempoAire catch exceptions. An exception in
' any other step ends Main, and every later step is skipped, the REST ones included. Scratch files
' go to the system temp folder.
Imports System.IO
Imports LorbeRio

' Does the host's part for LorbeRio's SOAP jobs against stubs/ (start them with stubs/iniciar.sh):
' cfdi_soap.py 8801, fidelidad_soap.py 8802, reportes_pz.py 8803, agente_local.py 8888 and the
' airtime service on 8860; then the REST jobs of EjemploRest. app.config points every URL here.
Module EjemploLorbeRio
    ''' <summary>
    ''' Base URL for every SoluWeb call; the stamping and cancellation requests all go to this one
    ''' endpoint.
    ''' </summary>
    Private Const CFDI As String = "http://127.0.0.1:8801/"
    ''' <summary>
    ''' Resolved from the application's base directory, not the current working directory, so the
    ''' datos folder must sit beside the built executable.
    ''' </summary>
    Private ReadOnly Datos As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "datos")

    ''' <summary>
    ''' Steps run in this order. Only Certificados and TiempoAire contain a failure, so an exception
    ''' in any other step stops everything after it, EjemploRest.Correr included.
    ''' </summary>
    Sub Main()
        Soluweb()
        Certificados()
        Respaldo()
        Fidelidad()
        TiempoAire()
        Pago()
        Utilerias()
        EjemploRest.Correr()
    End Sub

    ''' <summary>
    ''' Takes Object so Booleans, numbers, strings and Nothing can all be printed; composite
    ''' formatting prints Nothing as an empty value.
    ''' </summary>
    Private Sub Paso(ByVal nombre As String, ByVal resultado As Object)
        Console.WriteLine("{0}: {1}", nombre, resultado)
    End Sub

    Private Sub Soluweb()
        Dim sw As New SoluWeb
        sw.URL = CFDI : sw.Usuario = "demo@prueba.mx" : sw.Password = "secreto"
        Dim cer As String = Path.Combine(Datos, "prueba.cer"), key As String = Path.Combine(Datos, "prueba.key")
        ' One line shows three things: the return value, the UUID the wrapper holds after the
        ' call, and its error text. The XML is a minimal Comprobante with a fixed Sello and Total.
        Paso("SoluWeb.Timbrar", sw.Timbrar("<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Version=""4.0"" Sello=""QUJD"" Total=""116.00""></cfdi:Comprobante>") & " UUID=" & sw.UUID & " " & sw.TextoError)
        ' The invoice UUID is kept in a local. CancelarCSD below cancels that stamp, while
        ' CancelarCSDretencion reads sw.UUID as it stands after TimbrarRetencion.
        Dim uuid As String = sw.UUID
        Paso("SoluWeb.TimbrarRetencion", sw.TimbrarRetencion("<retenciones:Retenciones xmlns:retenciones=""http://www.sat.gob.mx/esquemas/retencionpago/2"" Version=""2.0"" Sello=""QUJD""></retenciones:Retenciones>") & " UUID=" & sw.UUID & " " & sw.TextoError)
        ' Both cancel calls take file paths for the certificate and key, the key password and the
        ' issuer RFC; AcuseCancelacion and TextoError are appended after the call returns.
        Paso("SoluWeb.CancelarCSD", sw.CancelarCSD(cer, key, "12345678a", "AAA010101AAA", uuid) & " " & sw.AcuseCancelacion & sw.TextoError)
        Paso("SoluWeb.CancelarCSDretencion", sw.CancelarCSDretencion(cer, key, "12345678a", "AAA010101AAA", sw.UUID) & " " & sw.AcuseCancelacion & sw.TextoError)
        ' The account ids are read from properties that CuentaDelUsuario fills, so they are
        ' printed after the call in the same expression.
        Paso("SoluWeb.CuentaDelUsuario", sw.CuentaDelUsuario() & " IdUsuario=" & sw.IdUsuario & " IdCliente=" & sw.IdCliente & " " & sw.TextoError)
        Paso("SoluWeb.ObtenerSaldoTimbres", sw.ObtenerSaldoTimbres() & " saldo=" & sw.SaldoTimbres & " usados=" & sw.TimbresUsados & " asignados=" & sw.TimbresAsignados & " " & sw.TextoError)
    End Sub

    Private Sub Certificados()
        ' Wraps the whole certificate sequence so that a bad file, a wrong password or a failing
        ' transform prints one error line and the run goes on to Respaldo.
        Try : Certificados_() : Catch ex As Exception : Paso("CertificadosCSD", "error: " & ex.Message) : End Try
    End Sub

    Private Sub Certificados_()
        Dim c As New CertificadosCSD
        Paso("CertificadosCSD.AbrirCertificado", c.AbrirCertificado(Path.Combine(Datos, "prueba.cer")))
        Paso("CertificadosCSD.AbrirLlave", c.AbrirLlave(Path.Combine(Datos, "prueba.key"), "12345678a"))
        ' A minimal comprobante is written to temp so GeneraCadenaOriginal has an input file; it
        ' is overwritten on every run.
        Dim xml As String = Path.Combine(Path.GetTempPath(), "comprobante_ejemplo.xml")
        File.WriteAllText(xml, "<Comprobante Version=""4.0"" Total=""116.00"" Fecha=""2026-12-24T10:00:00""/>")
        ' The string produced through cadena.xslt is the input that Sellar signs below, so the two
        ' calls must run in this order.
        Dim cadena As String = c.GeneraCadenaOriginal(xml, Path.Combine(Datos, "cadena.xslt"))
        Paso("CertificadosCSD.GeneraCadenaOriginal", cadena)
        Paso("CertificadosCSD.Sellar", c.Sellar(cadena, Path.Combine(Datos, "prueba.key"), "12345678a"))
    End Sub

    Private Sub Respaldo()
        ' Shows its outcome in message boxes only (none when the backup works). The local agent
        ' dumps the database given here: the one of 003_DllSeldaZoNet/db/iniciar.sh.
        Dim pz As New ServicioPZWeb
        pz.Respaldar("127.0.0.1", "seldazo", "seldazo", 3306, "seldazo", "token-ejemplo")
        ' Always prints "hecho", whatever Respaldar did; failures show only in its message boxes.
        Paso("ServicioPZWeb.Respaldar", "hecho")
    End Sub

    Private Sub Fidelidad()
        Dim mv As New MiveVio
        mv.URL = "http://127.0.0.1:8802/WSJaldeRel.asmx"
        ' The auxiliary INI path for MiveVio points to temp, so the example does not write next to
        ' the executable.
        mv.ArchivoAuxiliar = Path.Combine(Path.GetTempPath(), "mivevio.ini")
        Paso("MiveVio.TestConnect", mv.TestConnect())
        Paso("MiveVio.getVersion", mv.getVersion())
        ' Login runs before the card calls; the session it leaves in mv.Sesion is printed in the
        ' same expression.
        Paso("MiveVio.Login", mv.Login("cajero", "clave", "CAD1", "SUC1") & " sesion=" & mv.Sesion)
        ' The virtual card number obtained here is reused by every later card call in this step.
        Dim tarjeta As String = mv.GetTarjetaVirtual()
        Paso("MiveVio.GetTarjetaVirtual", tarjeta)
        Paso("MiveVio.ActivateCardUser", mv.ActivateCardUser("cajero", tarjeta, "Ana", "Lopez", "Diaz", "5512345678", "ana@prueba.mx", "F", "1980-03-15", "01000") & " " & mv.MensajeError)
        Paso("MiveVio.GetInfoCard", mv.GetInfoCard(tarjeta) & " " & mv.ClienteNombre & " " & mv.ClienteApellidoPaterno & " vigencia " & mv.FechaVigencia)
        Paso("MiveVio.GetInfoPatient", mv.GetInfoPatient(tarjeta).Email)
        Dim ini As String = "", tj As String = "", err As String = ""
        ' ini, tj and err start empty and are printed after the call; VB evaluates the operands of
        ' & from left to right, so the call runs before they are read.
        Paso("MiveVio.SearhByPhone", mv.SearhByPhone("5512345678", "", "", "", "", "", "", err, ini, tj) & " " & ini & " " & tj & " " & err)
        Paso("MiveVio.GetBonusProduct", mv.GetBonusProduct(tarjeta, "7501001", 3) & " " & mv.MensajeError)
        Paso("MiveVio.GetPromocionesEspeciales", mv.GetPromocionesEspeciales("cajero", "clave", "CAD1") & " " & mv.MensajeError)
        ' The member is read straight off the returned object; a Nothing result would throw here
        ' and stop Main.
        Paso("MiveVio.GetInfoPromocionProduct", mv.GetInfoPromocionProduct("7501002").NombrePromocion)
        Paso("MiveVio.GetStatementPatientProducts", mv.GetStatementPatientProducts(tarjeta).Count)
        Paso("MiveVio.Logout", mv.Logout())
    End Sub

    Private Sub TiempoAire()
        Dim n As New Norbevik
        ' All connection and sale fields are set before any call, since Saldo, Venta and Traspaso
        ' take no arguments.
        n.Usuario = "distribuidor" : n.Contraseña = "clave" : n.Numero = "5500000000" : n.NIP = "1234"
        n.Instancia = "1" : n.Bolsa = "1" : n.Nodo = "1" : n.Destino = "5512345678" : n.Monto = "50" : n.Operadora = "TELCEL"
        n.RutaPZ = Path.GetTempPath()
        Try
            Paso("Norbevik.Saldo", n.Saldo())
            Paso("Norbevik.Venta", n.Venta())
            Paso("Norbevik.Traspaso", n.Traspaso())
            ' Switching UsarVentaBasico off makes the second Venta call take the other sale path;
            ' the label marks it as the advanced one.
            n.UsarVentaBasico = False
            Paso("Norbevik.Venta (avanzada)", n.Venta())
            Paso("Norbevik.Consultar", n.Consultar(True))
        Catch ex As Exception
            Paso("Norbevik", "error: " & ex.Message)
        End Try
        ' Outside the Try, so the version is printed even when an earlier Norbevik call threw.
        Paso("Norbevik.Version", n.Version())
    End Sub

    Private Sub Pago()
        Dim pp As New ProsePago
        ' The charge request is passed as a JSON string; the response JSON and the error text are
        ' read from properties after the call.
        Paso("ProsePago.CobrarProsepagoServicio", pp.CobrarProsepagoServicio("{""monto"":150.5,""tarjeta"":""4111111111111111"",""referencia"":""A1""}") & " " & pp.JSONrespuesta & pp.TextoError)
    End Sub

    Private Sub Utilerias()
        Dim ini As New DeINIs, archivo As String = Path.Combine(Path.GetTempPath(), "ejemplo_lorberio.ini")
        ' Writes key Sucursal in section General, then reads it back from the same file; a working
        ' pair prints "12".
        ini.EscribeIni("General", "Sucursal", "12", archivo)
        Paso("DeINIs.LeeIni", ini.LeeIni("General", "Sucursal", archivo))
        Dim mac As New MacAddress
        Paso("MacAddress", mac.Mac1 & " " & mac.Mac2)
        Dim cc As New ConversionCadenas
        ' The round trip uses text with a non-ASCII letter, so the output shows whether encoding
        ' and decoding agree on the character set.
        Dim b64 As String = cc.StoBase64("Año 2026")
        Paso("ConversionCadenas", b64 & " -> " & cc.Base64toS(b64))
        ' Qualified as LorbeRio.LorbeRio because the class has the same name as the imported
        ' namespace.
        Paso("LorbeRio.Version", (New LorbeRio.LorbeRio).Version)
    End Sub
End Module
