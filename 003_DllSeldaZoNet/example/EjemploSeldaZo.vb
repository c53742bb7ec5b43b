' Example host of 003_DllSeldaZoNet: creates DllSeldaZoNet (and ComoDePZ, ExistenciasVariadas,
' V2ExistenciasExternas, Procesos) as the host program does, gives it the local MariaDB through
' deBasesDDs and runs each job. Every screen is opened and closed again by a timer, so modal
' dialogs return; stock jobs print what they return and what they wrote to the database.
' Run (from the repository root, as root):
'   003_DllSeldaZoNet/db/iniciar.sh && stubs/kernel32/build.sh &&
'   dotnet build 003_DllSeldaZoNet/example/EjemploSeldaZo.vbproj &&
'   MONO_IOMAP=all LD_LIBRARY_PATH=$PWD/stubs/kernel32 xvfb-run -a bash -c '(openbox &) && mono 003_DllSeldaZoNet/example/bin/Debug/net48/EjemploSeldaZo.exe'
Public Module EjemploSeldaZo
    ''' <summary>
    ''' Fila and the CosteaProm step use this for their own ODBC connections. It must name the same
    ''' server and database given to deBasesDDs, or the read-backs will not show the library's
    ''' writes.
    ''' </summary>
    Const Conexion As String = "Driver={MariaDB Unicode};Server=127.0.0.1;Port=3306;Database=seldazo;Uid=seldazo;Pwd=seldazo;Option=3;"
    ''' <summary>
    ''' Holds the window names seen during the current Pantalla run. Pantalla clears it, and Cerrar
    ''' fills it from both the timer and Pantalla.
    ''' </summary>
    Private ReadOnly Vistas As New List(Of String)

    ' Closes every open window a moment after it appears, so ShowDialog returns.
    Private Sub Cerrar(sender As Object, e As EventArgs)
        ' The list is copied first because closing a form removes it from OpenForms mid-loop. It
        ' is reversed so newer windows close before the ones that opened them.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            Dim nombre As String = f.GetType().Name & " «" & f.Text & "»"
            ' The name pairs the type with its caption, and the check keeps a window that several
            ' ticks catch to a single entry.
            If Not Vistas.Contains(nombre) Then Vistas.Add(nombre)
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' A modal action returns once the timer closes its dialog. DoEvents then runs pending
    ''' messages, and the last Cerrar closes any modeless window the action left open. Errors are
    ''' printed and swallowed so the following jobs still run.
    ''' </summary>
    Private Sub Pantalla(ByVal Trabajo As String, ByVal Accion As Action)
        Vistas.Clear()
        Try
            Accion()
            Application.DoEvents()
            Cerrar(Nothing, Nothing)
            Console.WriteLine("{0}: opened and closed {1}", Trabajo, String.Join(", ", Vistas))
        Catch ex As Exception
            Console.WriteLine("{0}: FAILED {1}: {2}", Trabajo, ex.GetType().Name, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Composite formatting prints the result through ToString, and a Nothing result prints as
    ''' blank.
    ''' </summary>
    Private Sub Paso(ByVal Trabajo As String, ByVal Accion As Func(Of Object))
        Try
            Console.WriteLine("{0}: {1}", Trabajo, Accion())
        Catch ex As Exception
            Console.WriteLine("{0}: FAILED {1}: {2}", Trabajo, ex.GetType().Name, ex.Message)
        End Try
    End Sub

    ' First row of a query, as "col=value" pairs.
    Private Function Fila(ByVal SQL As String) As String
        ' Each call opens its own connection and reports only the first row. For example, columns
        ' Id 7 and Existencia 7.5 come out as "Id=7 Existencia=7.5", and a DBNull value prints as
        ' blank.
        Using cnn As New Odbc.OdbcConnection(Conexion)
            cnn.Open()
            Using dr = New Odbc.OdbcCommand(SQL, cnn).ExecuteReader()
                If Not dr.Read() Then Return "(no row)"
                Return String.Join(" ", Enumerable.Range(0, dr.FieldCount).Select(Function(i) dr.GetName(i) & "=" & dr(i).ToString()))
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Windows Forms dialogs need a single-threaded apartment.
    ''' </summary>
    <STAThread>
    Sub Main()
        ' The forms timer ticks only while a message loop runs, such as the one inside ShowDialog.
        ' That is how Cerrar gets to close a modal dialog from within it.
        Dim reloj As New Timer With {.Interval = 800}
        AddHandler reloj.Tick, AddressOf Cerrar
        reloj.Start()

        ' One temporary file serves as both the settings file and the coordinates file.
        Dim ini As String = IO.Path.Combine(IO.Path.GetTempPath(), "seldazo_ejemplo.ini")
        Dim dll As New DllSeldaZoNet.DllSeldaZoNet
        dll.ArchivoINI = ini
        dll.ArchivoCoordenadas = ini
        dll.ModulosDelUsuario = "SSSSSSSSSSSSSSSSSSSS"
        dll.Usuario = "EJEMPLO"
        dll.RutaPZ = IO.Path.GetTempPath()
        dll.VersionDeEste = "1.0"
        dll.ColorFondo = &HF0F0F0
        ' The connection has to be given before any job below, since the screens and stock jobs
        ' read and write the database.
        dll.deBasesDDs(3306, "seldazo", "seldazo", "127.0.0.1", "seldazo")
        Console.WriteLine("DllSeldaZoNet version {0}", dll.Version)

        ' Screens of DllSeldaZoNet.
        Pantalla("Configurar", Sub() Console.WriteLine("  Configurar returned {0}", dll.Configurar()))
        Pantalla("CatalogoProcesosCarne", Sub() dll.CatalogoProcesosCarne())
        Pantalla("ConsultarProducto", Sub() dll.ConsultarProducto("CAM01", 24))
        Pantalla("DshBrdProcesos", Sub() dll.DshBrdProcesos())
        ' The board's buttons call these procedures by name (DashBoard.BotonClick); each opens its
        ' screen inside the board.
        Pantalla("DshBrdProcesos menu", Sub()
                                              ' The board is shown modeless, so Pantalla's final
                                              ' Cerrar is what closes it.
                                              Dim tablero As New DllSeldaZoNet.frmCrneMenuFlat
                                              tablero.Show()
                                              For Each procedimiento In {"EnviarProducto", "CatalogoProcesos"}
                                                  ' CallByName binds late, passing the procedure's own
                                                  ' name as its one argument. A misspelt name fails
                                                  ' only at run time, and Pantalla reports that.
                                                  CallByName(tablero, procedimiento, CallType.Method, procedimiento)
                                                  ' Find searches all child controls. Indexing (0)
                                                  ' throws if no pnlContenedor exists, and Pantalla
                                                  ' catches that.
                                                  Console.WriteLine("  {0} shows {1}", procedimiento, String.Join(", ", tablero.Controls.Find("pnlContenedor", True)(0).Controls.Cast(Of Control).Select(Function(c) c.GetType().Name)))
                                              Next
                                          End Sub)
        Pantalla("Colores", Sub() dll.Colores())
        Pantalla("Tallas", Sub() dll.Tallas())
        Pantalla("Lotes", Sub() dll.Lotes())
        Pantalla("Series", Sub() dll.Series())
        Pantalla("Pedimentos", Sub() dll.Pedimentos())
        Pantalla("Ubicaciones", Sub() dll.Ubicaciones())
        ' Quotation screens, which the host opens itself: the quotation file holds six lines of
        ' totals, then key, quantity, a line the screen skips, and price for each item.
        Pantalla("frmConfigCotiz", Sub() Call New DllSeldaZoNet.frmConfigCotiz().ShowDialog())
        Dim cotizacion As String = IO.Path.Combine(IO.Path.GetTempPath(), "cotizacion_ejemplo.txt")
        ' The totals agree with the single item: 2 × 199 = 398, 16% of 398 is 63.68, and 398 +
        ' 63.68 = 461.68.
        IO.File.WriteAllLines(cotizacion, {"398.00", "0.00", "398.00", "63.68", "0.00", "461.68", "CAM01", "2", "", "199"})
        ' The initializer sets the file and phone before ShowDialog, so the dialog has them when
        ' it loads.
        Pantalla("frmMostrarCampos", Sub() Call New DllSeldaZoNet.frmMostrarCampos With {.pbArchivo = cotizacion, .pbTelesforoCte = "5512345678"}.ShowDialog())

        ' Stock jobs of DllSeldaZoNet: product 3 (CAM01), warehouse 1, location 1.
        Paso("ObtenerExistenciaEx before", Function() dll.ObtenerExistenciaEx(3, 0, 0, 0, 0, 0, 1, 1))
        dll.GrabarExistenciaDeLista(3, "L-EJEMPLO", 3, 1, 1, 7.5, "2027-01-31")
        ' The join through v2ee_referencias finds the row by the lot text, since the existence
        ' table holds only the reference id.
        Paso("GrabarExistenciaDeLista(lot L-EJEMPLO, 7.5) wrote", Function() Fila(
             "SELECT E.Id, R.Referencia, E.IdRefLote, E.Existencia, E.Caducidad FROM v2ee_existenciaexterna E JOIN v2ee_referencias R ON E.IdRefLote = R.Id WHERE R.Referencia = 'L-EJEMPLO'"))
        Paso("ObtenerExistenciaEx after", Function() dll.ObtenerExistenciaEx(3, 0, 0, 0, 0, 0, 1, 1))

        ' ExistenciasVariadas.
        Dim ev As New DllSeldaZoNet.ExistenciasVariadas
        Dim campo As String = Nothing
        ' ElCampo returns its value through the ByRef campo, which the lambda below reads after
        ' the call.
        ev.ElCampo(4, campo)
        Paso("ExistenciasVariadas.ElCampo(4)", Function() campo)
        Paso("ExistenciasVariadas.GrabarReferencia(5, PED-001)", Function() ev.GrabarReferencia(5, "PED-001"))
        ev.GrabarExistenciaExterna(3, 5, "2027-12-31", 1, 4, 0, 0, 0, 2, 3, True)
        Paso("ExistenciasVariadas.GrabarExistenciaExterna wrote", Function() Fila(
             "SELECT Id, IdRefColor, IdRefTalla, IdAlmacen, IdUbicacion, Existencia, Caducidad, CombinacionEE FROM v2ee_existenciaexterna WHERE IdProducto = 3 AND IdAlmacen = 2"))
        Paso("ExistenciasVariadas.ObtenerExistenciaEx(product 3, colour 1)", Function() ev.ObtenerExistenciaEx(3, 1, 0, 0, 0, 0, 0, 0))
        Paso("ExistenciasVariadas.ObtenerReferencias(CAM01)", Function()
                                                                  ev.ObtenerReferencias("CAM01")
                                                                  Return "done"
                                                              End Function)

        ' ComoDePZ.
        Dim pz As New DllSeldaZoNet.ComoDePZ
        Dim iva As Double, impAd As Double
        ' The concatenation is evaluated left to right, so iva and impAd, filled ByRef, are read
        ' after AumentaImpuestos has set them.
        Paso("ComoDePZ.AumentaImpuestos(100, IVA 16%, additional 8%)", Function() pz.AumentaImpuestos(100, 1, 0, iva, impAd, 16, 8) & " (IVA " & iva & ", additional " & impAd & ")")
        Dim fIva As Byte, fImpAd As Byte
        ' Both flags come back through ByRef Byte arguments.
        pz.LeeFormasDeImp(fIva, fImpAd)
        Paso("ComoDePZ.LeeFormasDeImp", Function() "AplicaIVA " & fIva & ", AplicaImpAd " & fImpAd)
        Paso("ComoDePZ.Foliar(FACTURAS)", Function() pz.Foliar("FACTURAS"))
        Paso("ComoDePZ.UltimoFolio(facturas)", Function() pz.UltimoFolio("facturas"))
        Paso("ComoDePZ.GrabaHistAlmacen(RES01, +10)", Function() pz.GrabaHistAlmacen("EJEMPLO", "RES01", 10, 0, "ENTRADA DE EJEMPLO"))
        ' Takes the newest history row, joined to its product, to show the stock before, after and
        ' now.
        Paso("  historicoalmacen / productos", Function() Fila("SELECT H.ExistenciaAnterior, H.ExistenciaActual, P.Existencia FROM historicoalmacen H JOIN productos P ON P.Clave = H.Producto ORDER BY H.Id DESC LIMIT 1"))
        Paso("ComoDePZ.GrabarCambioDePrecio(RES01, price 2 -> 130)", Function() pz.GrabarCambioDePrecio("RES01", "EJEMPLO", 130, "EJEMPLO", 2))
        Paso("  cambiosdeprecios", Function() Fila("SELECT Producto, Numero, PrecioAnterior, PrecioNuevo, Motivo FROM cambiosdeprecios ORDER BY Id DESC LIMIT 1"))
        Paso("ComoDePZ.ActualizaPreciosXform(RES01)", Function()
                                                           pz.ActualizaPreciosXform("RES01")
                                                           Return Fila("SELECT Costo, forCampo1, forOperador1, forFactor1, Precio1 FROM productos WHERE Clave = 'RES01'")
                                                       End Function)
        ' CAM01 keeps 12 at 100; its average is recomputed, since it is stocked and "Servicios" is on.
        Paso("ComoDePZ.CosteaProm(CAM01, 10 at 40)", Function()
                                                          Using cnn As New Odbc.OdbcConnection(Conexion)
                                                              cnn.Open()
                                                              ' Read moves to the first row, which CosteaProm
                                                              ' reads from. The call stays inside the Using so the
                                                              ' connection is open while it runs.
                                                              Dim dr = New Odbc.OdbcCommand("SELECT * FROM productos WHERE Clave = 'CAM01'", cnn).ExecuteReader()
                                                              dr.Read()
                                                              pz.CosteaProm(dr, 10, 40)
                                                          End Using
                                                          ' Runs after the Using has closed its connection, on
                                                          ' a new connection, so it sees the committed cost.
                                                          Return Fila("SELECT CostoProm FROM productos WHERE Clave = 'CAM01'")
                                                      End Function)

        ' V2ExistenciasExternas and Procesos, the host's other entry points.
        Dim v2 As New DllSeldaZoNet.V2ExistenciasExternas With {.Producto = "CAM01", .TablaTemporal = "v2ee_tmp_movimientos", .TipoMovimiento = "FA"}
        Pantalla("V2ExistenciasExternas.PedirCantidadesExE", Sub() Console.WriteLine("  returned {0}", v2.PedirCantidadesExE(1)))
        Pantalla("V2ExistenciasExternas.Reubicaciones", Sub() v2.Reubicaciones())
        Pantalla("V2ExistenciasExternas.AjustarProducto", Sub() Console.WriteLine("  returned {0}", v2.AjustarProducto("CAM01", 24, "v2ee_existenciaexterna")))
        Pantalla("V2ExistenciasExternas.ConsultarProducto", Sub() v2.ConsultarProducto("CAM01", 24))
        Pantalla("Procesos.DshBrdProcesos", Sub() Call New DllSeldaZoNet.Procesos().DshBrdProcesos())

        ' Stopped only after the last screen, because every Pantalla above relies on the ticks to
        ' close its dialogs.
        reloj.Stop()
        Console.WriteLine("Done.")
    End Sub
End Module
