' Loads ten option flags from the "configura" store into checkboxes and writes them back when the
' user saves. Load opens the store with AbrirBdD and restores the window coordinates. The Disposed
' handler closes the store with CierraBdD and saves the coordinates, so the store stays open for
' the form's whole lifetime. Each expiry checkbox is enabled only while its parent checkbox (lots,
' series or pedimentos) is checked, and unchecking the parent clears it.
Imports pelmeDex

Public Class frmConfiguracion

    Private Sub frmConfiguracion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        pblVar = Nothing
        Dim DeForm As New deFormularios

        Me.BackColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
        btnGrabar.BackColor = Me.BackColor
        btnCancelar.BackColor = Me.BackColor

        DeForm.LeerCoordenadas(Me, pblDG.cArchivoCoordenadas, Nothing, False)

        CrearComun(chkColores, "", True, "", Nothing)
        CrearComun(chkTallas, "", True, "", Nothing)
        CrearComun(chkLotes, "", True, "", Nothing)
        CrearComun(chkSeries, "", True, "", Nothing)
        CrearComun(chkPedimentos, "", True, "", Nothing)
        CrearComun(chkCadLotes, "", True, "", Nothing)
        CrearComun(chkCadSeries, "", True, "", Nothing)
        CrearComun(chkCadPedimentos, "", True, "", Nothing)

        ' Called before the LeeDato reads below. The matching CierraBdD runs in the Disposed
        ' handler.
        AbrirBdD(True)

        chkColores.Checked = LeeDato("V2EEColores", "configura")
        chkTallas.Checked = LeeDato("V2EETallas", "configura")
        chkLotes.Checked = LeeDato("V2EELotes", "configura")
        chkSeries.Checked = LeeDato("V2EESeries", "configura")
        chkPedimentos.Checked = LeeDato("V2EEPedimentos", "configura")
        chkCadLotes.Checked = LeeDato("V2EELotesCaduca", "configura")
        chkCadSeries.Checked = LeeDato("V2EESeriesCaduca", "configura")
        chkCadPedimentos.Checked = LeeDato("V2EEPedimentosCaduca", "configura")
        chkAlmacenes.Checked = LeeDato("V2EEAlmacenes", "configura")
        chkPosiciones.Checked = LeeDato("V2EEPosiciones", "configura")
        ' Assigning Checked raises CheckedChanged only when the value actually changes, so these
        ' explicit calls make sure each expiry box's Enabled state matches its parent. They run
        ' after the expiry values are read, so a stored True expiry under a False parent is
        ' cleared here.
        chkLotes_CheckedChanged(sender, e)
        chkSeries_CheckedChanged(sender, e)
        chkPedimentos_CheckedChanged(sender, e)
        chkColores.Focus()

    End Sub

    Private Sub frmConfiguracion_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim Dform As New deFormularios
        Dform.Formulario = Me
        Dform.MoverFormulario(e)

    End Sub

    Private Sub frmConfiguracion_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        CierraBdD()
        Dim DeForm As New deFormularios
        DeForm.GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Load reset pblVar to Nothing, so it holds "S" only if the user saved.
        pblVar = "S"
        GrabaDato("VersionExistExt", 2, "configura")
        GrabaDato("V2EEColores", chkColores.Checked, "configura")
        GrabaDato("V2EETallas", chkTallas.Checked, "configura")
        GrabaDato("V2EELotes", chkLotes.Checked, "configura")
        GrabaDato("V2EESeries", chkSeries.Checked, "configura")
        GrabaDato("V2EEPedimentos", chkPedimentos.Checked, "configura")
        GrabaDato("V2EELotesCaduca", chkCadLotes.Checked, "configura")
        GrabaDato("V2EESeriesCaduca", chkCadSeries.Checked, "configura")
        GrabaDato("V2EEPedimentosCaduca", chkCadPedimentos.Checked, "configura")
        GrabaDato("V2EEAlmacenes", chkAlmacenes.Checked, "configura")
        GrabaDato("V2EEPosiciones", chkPosiciones.Checked, "configura")
        ' Derived value: True if either box is checked. For example, Almacenes True and Posiciones
        ' False gives True, and both False gives False. Load never reads this value back.
        GrabaDato("V2EEUbicaciones", chkAlmacenes.Checked Or chkPosiciones.Checked, "configura")
        ' Reuses the cancel path to dispose the form, which triggers the Disposed handler and
        ' closes the store after all the writes above.
        btnCancelar_Click(sender, e)
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Dispose, not Close, is what triggers frmConfiguracion_Disposed.
        Me.Dispose()
    End Sub

    Private Sub chkLotes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLotes.CheckedChanged
        ' An expiry option cannot stay checked or editable while its parent option is off.
        chkCadLotes.Enabled = chkLotes.Checked
        If Not chkCadLotes.Enabled Then chkCadLotes.Checked = False
    End Sub

    Private Sub chkSeries_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSeries.CheckedChanged
        chkCadSeries.Enabled = chkSeries.Checked
        If Not chkCadSeries.Enabled Then chkCadSeries.Checked = False
    End Sub

    Private Sub chkPedimentos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPedimentos.CheckedChanged
        chkCadPedimentos.Enabled = chkPedimentos.Checked
        If Not chkCadPedimentos.Enabled Then chkCadPedimentos.Checked = False
    End Sub

End Class
