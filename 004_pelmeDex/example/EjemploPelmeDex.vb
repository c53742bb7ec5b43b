' Example host of 004_pelmeDex: builds a window with a DashBoard menu, a grid driven by FlexGrids
' and reads the database through BasesDD, as the host program does.
' Run: 003_DllSeldaZoNet/db/iniciar.sh && dotnet build 004_pelmeDex/example/EjemploPelmeDex.vbproj
'      && xvfb-run -a mono 004_pelmeDex/example/bin/Debug/net48/EjemploPelmeDex.exe
Public Module EjemploPelmeDex
    ''' <summary>
    ''' DashBoard calls this object's public Subs by name, passing the button's name.
    ''' </summary>
    Public Class Procedimientos ' the object whose methods the menu buttons call by name
        Public Ventana As Form, Panel As Panel, Menu As pelmeDex.DashBoard
        Public Sub Clientes(Boton As String)
            Console.WriteLine("  button {0} called Clientes", Boton)
            ' Docks the "Clientes" window inside the content panel.
            Menu.AbrirFormulario(Ventana, Color.White, Panel)
        End Sub
    End Class

    Sub Main()
        Dim f As New Form With {.Width = 800, .Height = 500}
        ' These panel names must match PanelPrincipal, PanelMenu and PanelLogo given to the
        ' DashBoard below.
        Dim completo As New Panel With {.Name = "panelCompleto", .Dock = DockStyle.Fill}
        Dim menu As New Panel With {.Name = "pnlPrincipal", .Width = 200, .Dock = DockStyle.Left}
        Dim contenedor As New Panel With {.Name = "pnlContenedor", .Dock = DockStyle.Fill}
        menu.Controls.Add(New Panel With {.Name = "pnlLogo", .Height = 60})
        ' The menu is added after the content panel, so its Left dock is laid out first and the
        ' Fill panel takes the rest of the space.
        completo.Controls.Add(contenedor) : completo.Controls.Add(menu) : f.Controls.Add(completo)
        ' The window is shown first because a control reports Visible as False while its parent is
        ' hidden. Otherwise the printed button states would always be False.
        f.Show()

        Dim proc As New Procedimientos With {.Ventana = New Form With {.Text = "Clientes"}, .Panel = contenedor}
        Dim db As New pelmeDex.DashBoard With {.FormularioDB = f, .PanelPrincipal = "panelCompleto", .PanelMenu = "pnlPrincipal",
                                               .PanelLogo = "pnlLogo", .Font = f.Font, .ObjetoDeProcedimientos = proc}
        proc.Menu = db
        db.CrearBoton(True, "Catálogos", "btnCatalogos")
        ' Only this button names a procedure, so only it reaches Procedimientos.Clientes.
        db.CrearBoton(True, "Clientes", "btnClientes", False, , "Clientes")
        db.CrearBoton(False, "Sin acceso", "btnNo")
        db.CrearBoton(True, "Salir", "btnSalir")
        Dim b = Function(n As String) CType(menu.Controls(n), Button)
        Console.WriteLine("DashBoard: {0} buttons, Clientes visible {1}", menu.Controls.OfType(Of Button).Count, b("btnClientes").Visible)
        ' Prints how clicking Catálogos changes the visibility and the Top positions of the
        ' buttons below it.
        b("btnCatalogos").PerformClick()
        Console.WriteLine("  after Catálogos: Clientes visible {0} at Top {1}, Salir at Top {2}", b("btnClientes").Visible, b("btnClientes").Top, b("btnSalir").Top)
        b("btnClientes").PerformClick()
        Console.WriteLine("  form in panel: {0}", contenedor.Controls.Contains(proc.Ventana))
        db.QuitarFormulario(proc.Ventana, contenedor)
        ' Calling MenuClick directly changes the menu panel's width, which is printed next.
        db.MenuClick()
        Console.WriteLine("  menu collapsed to width {0}, form removed {1}", menu.Width, Not contenedor.Controls.Contains(proc.Ventana))

        ' Without the new-record row, the grid holds only the rows set through FlexGrids.Rows.
        Dim dg As New DataGridView With {.AllowUserToAddRows = False}
        contenedor.Controls.Add(dg)
        Dim fg As New pelmeDex.FlexGrids With {.DataGrid = dg}
        fg.Cols = 3 : fg.Rows = 2
        fg.TextMatrix(1, 2) = "hola"
        fg.IrAcelda(2, 1)
        fg.PintarRenglon(0, Color.Yellow)
        Console.WriteLine("FlexGrids: {0}x{1}, current cell ({2},{3}) text {4}", fg.Rows, fg.Cols, fg.Row, fg.Col, fg.Text)

        Dim bd As New pelmeDex.BasesDD With {.cPuerto = 3306, .cUsuario = "seldazo", .cPassword = "seldazo", .cRuta = "127.0.0.1", .cMiBase = "seldazo"}
        Dim cnn As Data.Odbc.OdbcConnection = Nothing
        ' The connection starts as Nothing, so AbrirBdD creates it from bd's settings. Passing
        ' False suppresses the message box, so a missing server only prints the notice below.
        If bd.AbrirBdD(cnn, bd, , False) Then
            ' Row count and stock total come from productos, and the IVA value comes from the key
            ' table configura.
            Console.WriteLine("BasesDD: {0} products, stock {1}, IVA {2}", bd.LastRec(cnn, "productos"), bd.Sum(cnn, "productos", "Existencia"), bd.LeeDato("IVA", cnn, "configura"))
            bd.CerrarBdD(cnn)
        Else
            Console.WriteLine("BasesDD: no database (run 003_DllSeldaZoNet/db/iniciar.sh)")
        End If
        f.Close()
    End Sub
End Module
