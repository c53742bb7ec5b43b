' Exercises LorbeRio's SOAP clients and small utilities against local services, with the database
' used by the DllSeldaZoNet tests as the backup source. The shared constructor points the proxies'
' settings at this machine once, before any test uses the class. CFDI tests sign and cancel with
' the example certificate, key and password held in Datos, Cer, Key and Clave. Each test builds
' its own client, and Unico keeps users, folios and references apart between runs.
Imports System.Configuration
Imports LorbeRio

' SOAP jobs and utilities of 001_LorbeRio. Needs stubs/iniciar.sh (8801 CFDI, 8802 loyalty, 8803
' reports, 8888 local agent, 8860 airtime) and 003_DllSeldaZoNet/db/iniciar.sh (the database that
' Respaldar backs up).
Public Class SoapPruebas
    Private Const Clave As String = "12345678a"
    Private ReadOnly Unico As String = Guid.NewGuid().ToString("N").Substring(0, 10)
    ''' <summary>
    ''' Goes four levels up from the test output folder to reach the example data beside the tests.
    ''' </summary>
    Private Shared ReadOnly Datos As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../001_LorbeRio/example/datos"))
    Private ReadOnly Cer As String = Path.Combine(Datos, "prueba.cer"), Key As String = Path.Combine(Datos, "prueba.key")

    Shared Sub New()
        ' As the host's config would: the settings the proxies read point at this machine.
        Dim ajustes = CType(GetType(SoluWeb).Assembly.GetType("LorbeRio.My.MySettings").GetProperty("Default").GetValue(Nothing), ApplicationSettingsBase)
        ajustes("LorbeRio_mx_symelin_ext_pyxter") = "http://127.0.0.1:8860/ext"
        ajustes("LorbeRio_mx_symelin_ext1_pyxter") = "http://127.0.0.1:8860/avz"
        ajustes("LorbeRio_com_calratra_skathi_pyxter") = "http://127.0.0.1:8860/skathi"
        ' The account proxy's own address is not the one SoluWeb.URL chooses, which it must follow.
        ajustes("LorbeRio_mx_com_smartweb_cfdi_wsAccount1") = "http://127.0.0.1:1/Account/wsAccount.asmx"
        ajustes("LorbeRio_mx_com_smartweb_cfdi_wsAutenticacion") = "http://127.0.0.1:8801/Autenticacion/wsAutenticacion.asmx"
        ajustes("UrlReportesPZ") = "http://127.0.0.1:8803/reportes"
    End Sub

    <Fact> Public Sub SoluWebTimbraCancelaYSaldo()
        Dim sw As New SoluWeb With {.URL = "http://127.0.0.1:8801/", .Usuario = "u" & Unico & "@prueba.mx", .Password = "secreto"}
        ' The second argument of each Assert.True is the failure message. The C, U and S prefixes
        ' tell which step failed.
        Assert.True(sw.Timbrar("<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Version=""4.0"" Sello=""QUJD"" Folio=""" & Unico & """ Total=""1.00""></cfdi:Comprobante>"), sw.TextoError)
        Assert.Equal(36, sw.UUID.Length)
        Assert.True(sw.CancelarCSD(Cer, Key, Clave, "AAA010101AAA", sw.UUID), "C " & sw.TextoError)
        Assert.Contains(sw.UUID, sw.AcuseCancelacion)
        Assert.True(sw.CuentaDelUsuario(), "U " & sw.TextoError)
        Assert.True(sw.ObtenerSaldoTimbres(), "S " & sw.TextoError)
        ' The balance must equal timbres assigned minus timbres used.
        Assert.Equal(sw.TimbresAsignados - sw.TimbresUsados, sw.SaldoTimbres)
    End Sub

    <Fact> Public Sub CertificadosSellaConLaLlave()
        Dim c As New CertificadosCSD
        Assert.True(c.AbrirCertificado(Cer))
        Assert.True(c.AbrirLlave(Key, Clave))
        Dim sello = Convert.FromBase64String(c.Sellar("||4.0|1.00||", Key, Clave))
        Dim rsa = CType(New Security.Cryptography.X509Certificates.X509Certificate2(Cer).PublicKey.Key, Security.Cryptography.RSACryptoServiceProvider)
        ' The signature checks out under the certificate's public key with SHA-256 over the same
        ' string's UTF-8 bytes.
        Assert.True(rsa.VerifyData(Text.Encoding.UTF8.GetBytes("||4.0|1.00||"), "SHA256", sello))
        Assert.False(c.AbrirLlave(Key, "mala"))
    End Sub

    <Fact> Public Sub MiveVioTarjetaDeCliente()
        Dim mv As New MiveVio With {.URL = "http://127.0.0.1:8802/WSJaldeRel.asmx", .ArchivoAuxiliar = Path.Combine(Path.GetTempPath(), "mv_" & Unico & ".ini")}
        Assert.True(mv.Login("cajero", "clave", "CAD1", "SUC1"))
        Dim tarjeta = mv.GetTarjetaVirtual()
        ' D8 pads the hash to at least 8 characters before they are cut. A negative hash's "-"
        ' becomes "1", so -1234567890 gives "5511234567".
        Dim tel = "55" & Unico.GetHashCode().ToString("D8").Substring(0, 8).Replace("-", "1")
        Assert.True(mv.ActivateCardUser("cajero", tarjeta, "Ana", "Lopez", "Diaz", tel, "ana@prueba.mx", "F", "1980-03-15", "01000"))
        Assert.True(mv.GetInfoCard(tarjeta))
        Assert.Equal("Ana", mv.ClienteNombre)
        ' An unknown card must return False.
        Assert.False(mv.GetInfoCard("000"))
        Assert.True(mv.Logout())
    End Sub

    <Fact> Public Sub NorbevikVendeTiempoAire()
        Dim n As New Norbevik With {.Usuario = "d" & Unico, .Contraseña = "c", .Numero = Unico, .NIP = "1", .Instancia = "1",
                                    .Bolsa = "1", .Nodo = "1", .Destino = "5512345678", .Monto = "50", .Operadora = "TELCEL", .RutaPZ = Path.GetTempPath()}
        Dim saldo = n.Saldo()
        Assert.Equal("00", n.Venta())
        ' A sale must lower the balance by exactly the amount, 50.
        Assert.Equal(saldo - 50, n.Saldo())
        n.Monto = "999999"
        ' An amount the service will not sell must give a code other than "00".
        Assert.NotEqual("00", n.Venta())
    End Sub

    <Fact> Public Sub RespaldarDejaElRespaldoDelAgente()
        Dim dir = "/tmp/respaldos_pz"
        ' Treats a missing folder as zero files, so the first run can pass too.
        Dim antes = If(Directory.Exists(dir), Directory.GetFiles(dir).Length, 0)
        Call New ServicioPZWeb().Respaldar("127.0.0.1", "seldazo", "seldazo", 3306, "seldazo", "t" & Unico)
        ' Exactly one new file must appear in the folder per backup.
        Assert.Equal(antes + 1, Directory.GetFiles(dir).Length)
    End Sub

    <Fact> Public Sub ProsePagoCobra()
        Dim pp As New ProsePago
        Assert.True(pp.CobrarProsepagoServicio("{""monto"":10.5,""tarjeta"":""4111111111111111"",""referencia"":""" & Unico & """}"))
        ' Matches the reply's exact spacing, with a space after the colon.
        Assert.Contains("""referencia"": """ & Unico & """", pp.JSONrespuesta)
    End Sub

    <Fact> Public Sub UtileriasIniYBase64()
        Dim ini As New DeINIs, archivo = Path.Combine(Path.GetTempPath(), "u_" & Unico & ".ini")
        ini.EscribeIni("General", "Sucursal", "12", archivo)
        Assert.Equal("12", ini.LeeIni("General", "Sucursal", archivo))
        Dim cc As New ConversionCadenas
        ' "Año" checks that non-ASCII text survives the round trip.
        Assert.Equal("Año 2026", cc.Base64toS(cc.StoBase64("Año 2026")))
    End Sub
End Class
