' Shows progress for a transfer started from frmConfiguracion. On first activation it takes its
' title from the parent's btnPasar and hides that button. When mvProceso is 1, it runs
' clsAuxProcesandoAlgo with the button's Tag and then disposes itself.
Imports System
Imports System.Data.SqlClient

Public Class frmProcesandoAlgo

    ''' <summary>
    ''' Activated fires each time the form regains focus; this flag makes the setup run only once.
    ''' </summary>
    Dim prActivado As Boolean = False
    Public mvProceso As Byte
    Public frmPadre As frmConfiguracion

    Private Sub frmProcesandoAlgo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = Nothing
        ' * 
        ' * ASignar atributos predeterminados y personalizados
        ' * 
        Dim qForms As New pelmeDex.deFormularios
        Me.BackColor = Color.Bisque

    End Sub
    Private Sub PasarEEv1Av2(ByVal byPasarQue As Byte)
        Dim elProceso As New clsAuxProcesandoAlgo

        elProceso.Formulario = Me
        elProceso.TipoExEx = byPasarQue
        elProceso.Iniciar()
        Me.Dispose()
    End Sub
    Private Sub frmProcesandoAlgo_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' *
        ' * Para que no repita el evento
        ' *
        If prActivado Then
            Exit Sub
        End If
        lblTitulo.Text = frmPadre.btnPasar.Text

        frmPadre.btnPasar.Visible = False
        prActivado = True
        ' frmPadre must be set before the form is shown. CByte fails unless Tag converts to a
        ' value from 0 to 255.
        If mvProceso = 1 Then
            PasarEEv1Av2(CByte(frmPadre.btnPasar.Tag))
        End If
    End Sub
End Class
