' Drives DashBoard and FlexGrids on real WinForms controls. DashBoard finds its panels by name
' inside FormularioDB, so the test nests pnlLogo in pnlPrincipal in panelCompleto and shows the
' form first. A click is routed by procedure name to a method of ObjetoDeProcedimientos, and the
' nested Procedimientos records the button names it receives. FlexGrids gives row-and-column
' access to a DataGridView.
Imports System.Drawing
Imports System.Windows.Forms
Imports pelmeDex

' DashBoard and FlexGrids of 004_pelmeDex on real WinForms controls (under xvfb).
Public Class PantallasPruebas
    Public Class Procedimientos
        Public Llamadas As New List(Of String)
        ''' <summary>
        ''' It is called by the name "Abrir" with the clicked button's name, as the {"h1", "g2"}
        ''' check shows.
        ''' </summary>
        Public Sub Abrir(Boton As String)
            Llamadas.Add(Boton)
        End Sub
    End Class

    <Fact> Public Sub DashBoardMenuConGrupos()
        Dim f As New Form
        Dim completo As New Panel With {.Name = "panelCompleto"}, menu As New Panel With {.Name = "pnlPrincipal", .Width = 200}
        menu.Controls.Add(New Panel With {.Name = "pnlLogo", .Top = 0, .Height = 60})
        completo.Controls.Add(menu) : f.Controls.Add(completo)
        f.Show()
        Dim proc As New Procedimientos
        Dim db As New DashBoard With {.FormularioDB = f, .PanelPrincipal = "panelCompleto", .PanelMenu = "pnlPrincipal",
                                      .PanelLogo = "pnlLogo", .Font = f.Font, .ObjetoDeProcedimientos = proc}
        ' A False first argument creates no button. Buttons stack 45 apart below the 60-high logo:
        ' g1 sits at 60 + 5 = 65, and g2 at 110 because the hidden child takes no slot.
        db.CrearBoton(True, "Grupo", "g1")
        db.CrearBoton(True, "Hijo", "h1", False, , "Abrir")
        db.CrearBoton(False, "Oculto", "x")
        db.CrearBoton(True, "Otro", "g2", True, , "Abrir")
        ' The ControlCollection string indexer returns Nothing for a missing name, which the Null
        ' check on x relies on.
        Dim b = Function(n As String) CType(menu.Controls(n), Button)
        Assert.Null(menu.Controls("x"))
        Assert.Equal(65, b("g1").Top)
        Assert.Equal(110, b("g2").Top)
        b("g1").PerformClick()          ' opens the group: the child goes under its parent
        Assert.True(b("h1").Visible)
        ' Once shown, h1 takes 110 and pushes g2 down one step to 155.
        Assert.Equal(110, b("h1").Top)
        Assert.Equal(155, b("g2").Top)
        Assert.Empty(proc.Llamadas)      ' a parent with children only opens them
        b("h1").PerformClick()
        b("g2").PerformClick()           ' the last parent runs its procedure
        Assert.Equal({"h1", "g2"}, proc.Llamadas)
        b("g1").PerformClick()
        Assert.False(b("h1").Visible)
        db.MenuClick()
        ' MenuClick toggles the menu width between 5 and its original 200.
        Assert.Equal(5, menu.Width)
        db.MenuClick()
        Assert.Equal(200, menu.Width)
        db.BorrarBotones()
        Assert.Empty(menu.Controls.OfType(Of Button))
        f.Close()
    End Sub

    <Fact> Public Sub DashBoardFormularioEnPanel()
        Dim contenedor As New Panel, hijo As New Form
        Dim db As New DashBoard
        ' A Form can go inside a Panel only once TopLevel is False; adding a top-level form throws
        ' ArgumentException.
        db.AbrirFormulario(hijo, Color.White, contenedor)
        Assert.False(hijo.TopLevel)
        Assert.Same(contenedor, hijo.Parent)
        db.QuitarFormulario(hijo, contenedor)
        Assert.Empty(contenedor.Controls)
        ' A form taken out is put back in the panel when it is opened again.
        db.AbrirFormulario(hijo, Color.White, contenedor)
        Assert.Same(contenedor, hijo.Parent)
    End Sub

    <Fact> Public Sub FlexGridsCeldas()
        ' Without the new-row line, Rows = 3 yields exactly three rows.
        Dim f As New Form, dg As New DataGridView With {.AllowUserToAddRows = False}
        f.Controls.Add(dg)
        f.Show()
        Dim fg As New FlexGrids With {.DataGrid = dg}
        fg.Cols = 4 : fg.Rows = 3
        ' Columns are named "Col" plus their one-based position, so index 3 is Col4.
        Assert.Equal("Col4", dg.Columns(3).Name)
        ' TextMatrix takes (row, column) while the grid indexer takes (column, row), so (2, 1)
        ' lands in dg(1, 2).
        fg.TextMatrix(2, 1) = "x"
        Assert.Equal("x", dg(1, 2).Value)
        Assert.Null(fg.TextMatrix(9, 1))  ' out of range reads Nothing
        ' IrAcelda takes the grid's order: (1, 2) is column 1, row 2, the cell holding x.
        fg.IrAcelda(1, 2)
        Assert.Equal("x", fg.Text)
        ' Lowering Cols drops the trailing columns.
        fg.Cols = 2
        Assert.Equal(2, dg.Columns.Count)
        fg.PintarCelda(0, 0, Color.Red)
        Assert.Equal(Color.Red, dg(0, 0).Style.BackColor)
        f.Close()
    End Sub
End Class
