' Example host of 005_TimbradoDicom: does what the COM host does (creates each class by its ProgId,
' sets its properties, calls the job) against the stand-ins of stubs/ (timbrado_dicom.py on 8861,
' tiempo_aire.py on 8860); app.config points every TimbradoDicom_* setting at 127.0.0.1.
' Run: stubs/iniciar.sh && dotnet build 005_TimbradoDicom/example/EjemploTimbradoDicom.vbproj
'      && mono 005_TimbradoDicom/example/bin/Debug/net48/EjemploTimbradoDicom.exe
Module EjemploTimbradoDicom
    ' CreateObject's part without COM: the class of TimbradoDicom whose full name is the ProgId.
    Function Crear(progId As String) As Object
        Return Activator.CreateInstance(GetType(TimbradoDicom.Timbrado).Assembly.GetType(progId, True))
    End Function

    Sub Main()
        Dim datos = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "datos", "factura.xml")
        Dim xml = IO.File.ReadAllText(datos).Replace("Folio=""1""", "Folio=""" & Now.Ticks & """")
        Dim archivo = IO.Path.Combine(IO.Path.GetTempPath(), "factura_ejemplo.xml")
        IO.File.WriteAllText(archivo, xml)

        Dim t As Object = Crear("TimbradoDicom.Timbrado")
        t.URLWebService = "http://127.0.0.1:8861/timbrado"
        t.RFCEmisor = "EKU9003173C9" : t.RFCReceptor = "XAXX010101000" : t.Serie = "A"
        t.RefID = "REF" & Now.Ticks : t.XMl = archivo
        Console.WriteLine("Timbrado.Timbrar = {0}  UUID {1}  fecha {2}  cert SAT {3}", t.Timbrar(), t.UUID, t.FechaTimbrado, t.NoCertificadoSAT)

        Dim c As Object = Crear("TimbradoDicom.Cancelado")
        c.URLWebService = "http://127.0.0.1:8861/cancelacion"
        c.RFCEmisor = "EKU9003173C9" : c.RFCReceptor = "XAXX010101000" : c.RefID = t.RefID : c.UUID = t.UUID
        Console.WriteLine("Cancelado.Cancelar = {0}  fecha {1}", c.Cancelar(), c.FechaCancelacion)
        Console.WriteLine("Cancelado.Cancelar again = {0}  {1}", c.Cancelar(), c.eError)

        Dim a As Object = Crear("TimbradoDicom.TimbradoAteb")
        a.Usuario = "demo" : a.Password = "demo123"
        Console.WriteLine("TimbradoAteb.Timbrar = {0}  UUID {1}  SelloSAT {2}", a.Timbrar(xml.Replace("Folio=", "Serie2=""B"" Folio=")), a.UUID, a.SelloSAT)
        a.Password = "otra"
        Console.WriteLine("TimbradoAteb.Timbrar (wrong password) = {0}  {1}", a.Timbrar(xml), a.eError)

        Dim n As Object = Crear("TimbradoDicom.Norbevik")
        n.Instancia = "1" : n.Usuario = "tienda" : n.Contraseña = "clave" : n.Numero = "5550001111" : n.NIP = "1234"
        n.Nodo = "1" : n.Bolsa = "1" : n.Operadora = "telcel" : n.Intentos = "1"
        Console.WriteLine("Norbevik.Version = {0}  Saldo = {1}", n.Version(), n.Saldo())
        n.Destino = "5512345678" : n.Monto = "50"
        Console.WriteLine("Norbevik.Venta (basic) = {0}", n.Venta())
        n.UsarVentaBasico = False : n.RutaPZ = IO.Path.GetTempPath()
        Console.WriteLine("Norbevik.Venta (request + query) = {0}  transaction {1}", n.Venta(), n.Transaccion)
        Console.WriteLine("Norbevik.Consultar = {0}", n.Consultar(True))
        n.Destino = "5550002222" : n.Monto = "25"
        Console.WriteLine("Norbevik.Traspaso = {0}  Saldo = {1}", n.Traspaso(), n.Saldo())
    End Sub
End Module
