' Drives the DllSeldaZoNet library the way its host would, against a MariaDB database reached over
' ODBC, and checks both what the library returns and the rows it leaves behind. xUnit builds a new
' instance for each test, so the constructor points each test's library object at a temp INI file
' and at the database before the test runs. The Valor helper seeds rows and reads back results on
' a connection of its own. The Unico suffix keeps rows seeded by one run apart from the rows of
' earlier runs. Screen tests show forms, pump messages with Application.DoEvents, and use WinForms
' timers to close forms or answer dialogs while a blocking call is in progress.
Imports System.Data.Odbc
Imports System.Windows.Forms

' Mono's WinForms runs one X connection: test classes that open forms must not run side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The jobs of 003_DllSeldaZoNet as the host calls them, against the local MariaDB
' (003_DllSeldaZoNet/db/iniciar.sh). Screens open under Xvfb and a timer closes them again.
Public Class SeldaZoPruebas
    ''' <summary>
    ''' Used only by the tests' own queries. The library gets the same port and host separately,
    ''' through deBasesDDs in the constructor.
    ''' </summary>
    Const Conexion As String = "Driver={MariaDB Unicode};Server=127.0.0.1;Port=3306;Database=seldazo;Uid=seldazo;Pwd=seldazo;Option=3;"
    ''' <summary>
    ''' Every test gets a fresh library object, because xUnit creates a new class instance per test.
    ''' </summary>
    Private ReadOnly Dll As New DllSeldaZoNet.DllSeldaZoNet
    ''' <summary>
    ''' Ten hex characters of a new GUID. These tests do not delete what they insert, so this suffix
    ''' on keys, references and texts stops a test from matching rows left by earlier runs.
    ''' </summary>
    Private ReadOnly Unico As String = Guid.NewGuid().ToString("N").Substring(0, 10)

    Public Sub New()
        ' The name is fixed, so every test and every run reads and writes the same file, both as
        ' the settings INI and as the coordinates file.
        Dim ini As String = IO.Path.Combine(IO.Path.GetTempPath(), "seldazo_pruebas.ini")
        Dll.ArchivoINI = ini
        Dll.ArchivoCoordenadas = ini
        Dll.ModulosDelUsuario = "SSSSSSSSSSSSSSSSSSSS"
        Dll.Usuario = "PRUEBAS"
        Dll.ColorFondo = &HF0F0F0
        Dll.deBasesDDs(3306, "seldazo", "seldazo", "127.0.0.1", "seldazo")
    End Sub

    ''' <summary>
    ''' Opens a new connection for each call and returns ExecuteScalar's first column of the first
    ''' row, or Nothing when there are no rows. For INSERTs the result is simply discarded. The
    ''' Using block closes the connection even though Return sits inside it.
    ''' </summary>
    Private Function Valor(ByVal SQL As String) As Object
        Using cnn As New OdbcConnection(Conexion)
            cnn.Open()
            Return New OdbcCommand(SQL, cnn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Each row names a parameterless job method and the one form type that the job must open.
    ''' </summary>
    <Theory>
    <InlineData("Configurar", "frmConfiguracion")>
    <InlineData("CatalogoProcesosCarne", "frmCrneCatProcesos")>
    <InlineData("ConsultarProducto", "frmDelProducto")>
    <InlineData("DshBrdProcesos", "frmCrneMenuFlat")>
    <InlineData("Colores", "frmCatalogo")>
    <InlineData("Tallas", "frmCatalogo")>
    <InlineData("Lotes", "frmCatalogo")>
    <InlineData("Series", "frmCatalogo")>
    <InlineData("Pedimentos", "frmCatalogo")>
    <InlineData("Ubicaciones", "frmUbicaciones")>
    Public Sub PantallaAbre(ByVal Trabajo As String, ByVal Forma As String)
        Dim vistas As New List(Of String)
        ' Only the screens of DllSeldaZoNet: other test classes may have forms of their own open.
        Dim Propias = Function() Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Assembly Is GetType(DllSeldaZoNet.DllSeldaZoNet).Assembly).Reverse().ToList()
        ' A WinForms timer ticks on the UI thread only while messages are pumped, for example
        ' inside the modal loop of a form the job shows with ShowDialog. Every 700 ms it records
        ' and closes the library's forms, which lets such a blocking call return.
        Dim reloj As New Timer With {.Interval = 700}
        AddHandler reloj.Tick, Sub()
                                   For Each f As Form In Propias()
                                       vistas.Add(f.GetType().Name)
                                       f.Close()
                                   Next
                               End Sub
        reloj.Start()
        ' ConsultarProducto needs arguments, so it is called directly. Every other job is invoked
        ' through CallByName, so Trabajo must match a public method name exactly.
        If Trabajo = "ConsultarProducto" Then Dll.ConsultarProducto("CAM01", 12) Else CallByName(Dll, Trabajo, CallType.Method)
        Application.DoEvents()
        reloj.Stop()
        ' Catches forms shown modelessly, for which the call returned at once and the timer may
        ' never have ticked.
        For Each f As Form In Propias() : vistas.Add(f.GetType().Name) : f.Close() : Next
        ' Distinct lets the same form, recorded by the timer and again by the sweep, count once. A
        ' job that shows no form, or forms of two types, fails here.
        Assert.Equal(Forma, Assert.Single(vistas.Distinct()))
    End Sub

    ''' <summary>
    ''' The total for these arguments must grow by exactly the quantity written. For example, 10
    ''' before gives 12.5 after. The new lot reference's own row must hold just 2.5.
    ''' </summary>
    <Fact> Public Sub ExistenciaDeListaSeSuma()
        Dim antes = Dll.ObtenerExistenciaEx(3, 0, 0, 0, 0, 0, 1, 1)
        Dll.GrabarExistenciaDeLista(3, "L-" & Unico, 3, 1, 1, 2.5, "2027-01-31")
        Assert.Equal(antes + 2.5, Dll.ObtenerExistenciaEx(3, 0, 0, 0, 0, 0, 1, 1))
        Assert.Equal(2.5, CDbl(Valor("SELECT E.Existencia FROM v2ee_existenciaexterna E JOIN v2ee_referencias R ON E.IdRefLote = R.Id WHERE R.Referencia = 'L-" & Unico & "'")))
    End Sub

    <Fact> Public Sub ExistenciaExternaPorColorYTalla()
        Dim ev As New DllSeldaZoNet.ExistenciasVariadas
        ' Writing the same reference text twice must return the same Id rather than a second row.
        Dim idPed = ev.GrabarReferencia(5, "P-" & Unico)
        Assert.Equal(idPed, ev.GrabarReferencia(5, "P-" & Unico))
        ' The stock of one combination in one location is replaced, not added to.
        Dim cantidad = New Random().Next(1, 1000)
        ev.GrabarExistenciaExterna(3, cantidad, "2027-12-31", 2, 5, 0, 0, 0, 2, 3, True)
        Assert.Equal(cantidad, ev.ObtenerExistenciaEx(3, 2, 5, 0, 0, 0, 2, 3))
        ' Written again with the same ten keys. A sum would read 2 × cantidad + 1, so reading
        ' cantidad + 1 shows the value was replaced.
        ev.GrabarExistenciaExterna(3, cantidad + 1, "2027-12-31", 2, 5, 0, 0, 0, 2, 3, True)
        Assert.Equal(cantidad + 1, ev.ObtenerExistenciaEx(3, 2, 5, 0, 0, 0, 2, 3))
    End Sub

    ''' <summary>
    ''' GrabaHistAlmacen raises the product's stock by the quantity and returns the new history
    ''' row's Id; that row stores the resulting stock. For example, 20 becomes 23 in both places. An
    ''' unknown product returns 0. The folio key is new on each run, so two Foliar calls must give
    ''' consecutive numbers, and UltimoFolio must report the second one.
    ''' </summary>
    <Fact> Public Sub ComoDePZHistorialPrecioYFolio()
        Dim pz As New DllSeldaZoNet.ComoDePZ
        Dim existencia = CDbl(Valor("SELECT Existencia FROM productos WHERE Clave = 'RES01'"))
        Dim idHist = pz.GrabaHistAlmacen("PRUEBAS", "RES01", 3, 0, "PRUEBA " & Unico)
        Assert.Equal(existencia + 3, CDbl(Valor("SELECT Existencia FROM productos WHERE Clave = 'RES01'")))
        Assert.Equal(existencia + 3, CDbl(Valor("SELECT ExistenciaActual FROM historicoalmacen WHERE Id = " & idHist)))
        Assert.Equal(0, pz.GrabaHistAlmacen("PRUEBAS", "NO-" & Unico, 3, 0, "PRUEBA"))
        Assert.NotEqual(0, pz.GrabarCambioDePrecio("RES01", "PRUEBAS", 140, Unico, 3))
        Assert.Equal(140.0, CDbl(Valor("SELECT PrecioNuevo FROM cambiosdeprecios WHERE Motivo = '" & Unico & "'")))
        Dim folio = pz.Foliar("PRUEBAS" & Unico)
        Assert.Equal(folio + 1, pz.Foliar("PRUEBAS" & Unico))
        Assert.Equal(folio + 1, pz.UltimoFolio("PRUEBAS" & Unico))
    End Sub

    ' A price formula may take its base from an extra price (number 6 and up).
    <Fact> Public Sub PrecioDesdeUnPrecioExtra()
        Dim clave = "PF" & Unico
        Valor("INSERT INTO productos (Clave, Costo, forCampo1, forFactor1, forOperador1) VALUES ('" & clave & "', 10, '7', 2, 'X')")
        Valor("INSERT INTO productosmasprecios (Producto, NumeroDePrecio, Precio) VALUES ('" & clave & "', 7, 50)")
        Call New DllSeldaZoNet.ComoDePZ().ActualizaPreciosXform(clave)
        Assert.Equal(100.0, CDbl(Valor("SELECT Precio1 FROM productos WHERE Clave = '" & clave & "'")))
    End Sub

    <Fact> Public Sub ImpuestosEnCascada()
        Dim iva As Double, adicional As Double
        ' Precision 6 compares to six decimal places. The expected values work out as 100 + 8
        ' additional = 108, 16% IVA on 108 = 17.28, and 108 + 17.28 = 125.28. So IVA is charged on
        ' top of the additional tax.
        Assert.Equal(125.28, New DllSeldaZoNet.ComoDePZ().AumentaImpuestos(100, 1, 0, iva, adicional, 16, 8), 6)
        Assert.Equal(17.28, iva, 6)
        Assert.Equal(8.0, adicional, 6)
    End Sub

    ' The average cost of a stocked product (Servicio 0), as CosteaProm computes it when "Servicios" is on.
    <Fact> Public Sub CosteaPromPromedia()
        Dim clave = "PC" & Unico
        Valor("INSERT INTO productos (Clave, Servicio, Existencia, CostoProm) VALUES ('" & clave & "', 0, 10, 30)")
        Using cnn As New OdbcConnection(Conexion)
            cnn.Open()
            ' The reader must already be positioned on the product's row, and stay open, while
            ' CosteaProm reads the current stock and cost from it. That is why the call sits
            ' inside the Using block.
            Dim dr = New OdbcCommand("SELECT * FROM productos WHERE Clave = '" & clave & "'", cnn).ExecuteReader()
            dr.Read()
            Call New DllSeldaZoNet.ComoDePZ().CosteaProm(dr, 10, 40)
        End Using
        Assert.Equal(35.0, CDbl(Valor("SELECT CostoProm FROM productos WHERE Clave = '" & clave & "'")))
    End Sub

    ''' <summary>
    ''' Find searches nested controls too. If no control has that name, the empty result makes (0)
    ''' throw IndexOutOfRangeException.
    ''' </summary>
    Private Function Control(Of T As Control)(ByVal frm As Form, ByVal Nombre As String) As T
        Return CType(frm.Controls.Find(Nombre, True)(0), T)
    End Function

    ' A "-" typed on a numeric cell that holds "-5" starts a new value instead of being refused.
    <Fact> Public Sub PlantillaNumericaEmpiezaUnValorNuevo()
        ' EditProgrammatically means the grid never starts editing on its own, so edit mode can
        ' only come from the library's key handling.
        Using frm As New Form, reja As New DataGridView With {.EditMode = DataGridViewEditMode.EditProgrammatically}
            frm.Controls.Add(reja)
            reja.Columns.Add("Cantidad", "Cantidad")
            reja.Rows.Add("-5")
            ' Showing the form creates the grid's handle, which setting CurrentCell and entering
            ' edit mode need.
            frm.Show()
            Dim edicion As New DllSeldaZoNet.EdicionDataGrid With {.DataGrid = reja}
            edicion.AgregaColumna(0, 0, "9")
            reja.CurrentCell = reja(0, 0)
            ' Calls the protected OnKeyPress by reflection, which raises KeyPress as a real
            ' keystroke would, without needing keyboard input.
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(reja, {New KeyPressEventArgs("-"c)})
            Assert.True(reja.IsCurrentCellInEditMode)
        End Using
    End Sub

    ' The series catalogue lists the stock rows linked through IdRefSerie.
    <Fact> Public Sub CatalogoDeSeries()
        ' The first argument, 4, matches the catalogue's mvQueEs below. The written series
        ' reference must show up in column 1 of the list grid once the form is shown.
        Dll.GrabarExistenciaDeLista(4, "S-" & Unico, 3, 1, 1, 1, "")
        Using frm As New DllSeldaZoNet.frmCatalogo With {.mvQueEs = 4}
            frm.Show()
            Dim claves = Control(Of DataGridView)(frm, "dtgListaClaves").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value))
            Assert.Contains("S-" & Unico, claves)
        End Using
    End Sub

    ' A colour list is added and deleted through the catalogue's buttons, as a user presses them.
    <Fact> Public Sub CatalogoAgregaYBorraConSusBotones()
        Dim clave = "L" & Unico.ToUpper()
        ' Counts stored colour-list rows (Tipo 1) with this key, on the tests' own connection.
        Dim cuantas = Function() CInt(Valor("SELECT COUNT(*) FROM v2ee_colorytalla_lista WHERE Tipo = 1 AND Clave = '" & clave & "'"))
        Using frm As New DllSeldaZoNet.frmCatalogo With {.mvQueEs = 1}
            frm.Show()
            ' Lets the load messages queued by Show run before the grid is read.
            Application.DoEvents()
            Dim reja = Control(Of DataGridView)(frm, "dtgListaClaves")
            Control(Of Button)(frm, "btnAgregar1").PerformClick()
            ' Lets messages posted by the click run, so that the new row's EditingControl exists
            ' before text is typed into it.
            Application.DoEvents()
            reja.EditingControl.Text = clave
            ' Committing the edit is what must save the row, since the count is checked right
            ' after it.
            reja.EndEdit()
            Assert.Equal(1, cuantas())
            ' The deletion acts on the current cell, so the added row is made current first.
            reja.CurrentCell = reja.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = clave).Cells(1)
            Control(Of Button)(frm, "btnBorrar1").PerformClick()
            Application.DoEvents()
            Assert.Equal(0, cuantas())
        End Using
    End Sub

    ' A send to a process that yields another product, finished through the screen: the result
    ' enters the resulting product's stock, not the sent one's.
    <Fact> Public Sub EnviarAProcesoYFinalizar()
        ' The sent product starts at 55 and the resulting one at 10. A process links them, with
        ' the sent product as its only component, one unit per unit sent.
        Dim enviado = "PO" & Unico, resultante = "PE" & Unico
        Valor("INSERT INTO productos (Clave, Existencia) VALUES ('" & enviado & "', 55), ('" & resultante & "', 10)")
        Valor("INSERT INTO crne_procesos (Proceso) VALUES ('F" & Unico & "')")
        Valor("INSERT INTO crne_procesosxproducto (IdProducto, IdProceso, IdProductoResultante) SELECT P.Id, C.Id, R.Id FROM productos P, productos R, crne_procesos C WHERE P.Clave = '" & enviado & "' AND R.Clave = '" & resultante & "' AND C.Proceso = 'F" & Unico & "'")
        ' The sent product is also the process's one component, one per unit.
        Valor("INSERT INTO crne_procesos_det (IdProceso, IdComponente, Cantidad) SELECT C.Id, P.Id, 1 FROM productos P, crne_procesos C WHERE P.Clave = '" & enviado & "' AND C.Proceso = 'F" & Unico & "'")
        Dim existencia = Function(clave As String) CDbl(Valor("SELECT Existencia FROM productos WHERE Clave = '" & clave & "'"))
        ' Calls the protected OnCellContentClick by reflection for row 0 of the named column, as a
        ' click on a button cell would.
        Dim pulsa = Sub(reja As DataGridView, columna As String) GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(reja, {New DataGridViewCellEventArgs(reja.Columns(columna).Index, 0)})
        ' Answers "Sí" to the confirmation that Grabar asks for.
        Dim reloj As New Timer With {.Interval = 300}
        AddHandler reloj.Tick, Sub()
                                   ' ToList copies OpenForms before buttons are clicked, because
                                   ' closing a dialog changes that collection.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "Grabar de procesos").ToList()
                                       For Each b In f.Controls.OfType(Of FlowLayoutPanel).SelectMany(Function(x) x.Controls.OfType(Of Button)).Where(Function(x) x.Text = "&Sí")
                                           b.PerformClick()
                                       Next
                                   Next
                               End Sub
        Using frm As New DllSeldaZoNet.frmCrneEnviarProducto
            frm.Show()
            Application.DoEvents()
            Control(Of TextBox)(frm, "txtProducto").Text = enviado
            ' Loads the processes of the typed product into dtgProcesos. Row 0 is the single
            ' process linked above.
            Control(Of Button)(frm, "btnAceptar").PerformClick()
            Dim procesos = Control(Of DataGridView)(frm, "dtgProcesos")
            pulsa(procesos, "colBoton")
            Control(Of TextBox)(frm, "txtCantidad").Text = "3"
            Control(Of Button)(frm, "btnEnviar").PerformClick()
            ' Sending 3 takes 6 off: 55 - 3 sent - 3 for the component's exit = 49.
            Assert.Equal(49.0, existencia(enviado))
            pulsa(procesos, "colBoton2")
            Dim delProd = Control(Of DataGridView)(frm, "dtgDelProd")
            ' Column 2 of the first finishing row takes the quantity obtained, here 2.
            delProd.CurrentCell = delProd.Item(2, 0)
            delProd.BeginEdit(True)
            delProd.EditingControl.Text = "2"
            delProd.EndEdit()
            ' The timer runs only around Grabar, because the confirmation's modal loop is the only
            ' time it can tick and must answer.
            reloj.Start()
            Control(Of Button)(frm, "btnGrabar").PerformClick()
            reloj.Stop()
        End Using
        ' 10 + 2 obtained = 12.
        Assert.Equal(12.0, existencia(resultante))
        ' Finishing charges the component's exit once more: 55 - 3 sent - 3 at send - 3 now.
        Assert.Equal(46.0, existencia(enviado))
        ' The component exit made at finishing must appear exactly once in the history under the
        ' process's motive.
        Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM historicoalmacen WHERE Producto = '" & enviado & "' AND Motivo = 'SALIDA DE COMPONENTE PARA PROCESO F" & Unico & "'")))
    End Sub
End Class
