''' <summary>
''' Board of the meat processes: a DashBoard menu on the left whose buttons open, inside the
''' board's panel, the screen that sends a product to a process (frmCrneEnviarProducto) and the
''' catalogue of processes (frmCrneCatProcesos). The menu calls the public Subs below by name.
''' The board is sized so that its panel holds frmCrneEnviarProducto (1204 x 794) whole.
''' </summary>
Public Class frmCrneMenuFlat
    Private elMenu As New DashBoard
    Private frmAbierto As Form

    Private Sub frmCrneMenuFlat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pnlContenedor.BackColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
        With elMenu
            .FormularioDB = Me
            .PanelPrincipal = "panelCompleto"
            .PanelMenu = "pnlPrincipal"
            .PanelLogo = "pnlLogo"
            .Font = New Font("Arial", 12)
            .ColorLetras = Color.White
            .ObjetoDeProcedimientos = Me
            .CrearBoton(True, "Enviar a proceso", "btnEnviar", True, , "EnviarProducto")
            .CrearBoton(True, "Catálogo de procesos", "btnProcesos", True, , "CatalogoProcesos")
            .CrearBoton(True, "Cerrar", "btnCerrar", True, , "Cerrar")
        End With
    End Sub

    Private Sub Abrir(ByVal frm As Form)
        If frmAbierto IsNot Nothing Then elMenu.QuitarFormulario(frmAbierto, pnlContenedor) : frmAbierto.Dispose()
        frmAbierto = frm
        elMenu.AbrirFormulario(frm, pnlContenedor.BackColor, pnlContenedor)
    End Sub

    Public Sub EnviarProducto(ByVal Boton As String)
        Abrir(New frmCrneEnviarProducto)
    End Sub
    Public Sub CatalogoProcesos(ByVal Boton As String)
        Abrir(New frmCrneCatProcesos)
    End Sub
    Public Sub Cerrar(ByVal Boton As String)
        Me.Close()
    End Sub
End Class
