' A settings dialog that loads a set of true/false options from the "configura" table into
' checkboxes, lets the user change them and writes them back on save. Loading restores the window
' coordinates, opens the database, reads every option and then runs the three CheckedChanged
' handlers so each expiry checkbox follows its parent option. SiPuedePasar then decides whether
' the migration button appears and leaves a numeric code in btnPasar.Tag. Both Save and Cancel end
' in Dispose, and the Disposed handler closes the database and stores the coordinates.
Imports pelmeDex
Public Class frmConfiguracion

    ''' <summary>
    ''' Reads elDato as a boolean setting. Only when it is true does it copy the key name itself
    ''' into stTexto; otherwise stTexto keeps its previous value.
    ''' </summary>
    Private Function SiPuedePasar_(ByVal elDato As String, ByRef stTexto As String) As Boolean
        Dim dbOK As Boolean = False 'regresa si tiene TRUE o FALSE el dato
        Dim dbTabla As String = "configura"
        If deBdD.LeeDato(elDato, pblDG.cnnBdD, dbTabla, False) Then
            dbOK = True
            stTexto = elDato
        End If
        Return dbOK
    End Function
    ''' <summary>
    ''' Picks one migration case. When ColoresOtallas is on, Tallas wins over Colores (Tag 2, else
    ''' 1), and the button text uses the key name. Otherwise ExistenciaExterna classifies the custom
    ''' text, e.g. "Número de pedimento" gives Tag 5 and "Pasar PEDIMENTOS a versión 2".
    ''' </summary>
    Private Sub SiPuedePasar()
        Dim dbOK As Boolean = False 'NADA POR HACER
        Dim stWhat As String = Nothing

        ' The Tag is cleared first so a case that no longer applies leaves no code behind; the
        ' button's visibility is only ever set to True here.
        btnPasar.Tag = Nothing

        If SiPuedePasar_("ColoresOtallas", stWhat) Then 'Se sabe si Tallas y Colores son externos (tienen otro nombre la propiedad)
            If SiPuedePasar_("Tallas", stWhat) Then 'tallas
                btnPasar.Tag = 2
                dbOK = True
            Else
                If SiPuedePasar_("Colores", stWhat) Then 'colores
                    btnPasar.Tag = 1
                    dbOK = True
                End If
            End If
        Else
            If SiPuedePasar_("ExistenciaExterna", stWhat) Then 'algun control de existencia externa
                ' This call's result is taken as text, the custom name of the external stock
                ' control.
                stWhat = deBdD.LeeDato("TextoExisExt", pblDG.cnnBdD, "configura", False) 'tomo el nombre personalizado
                ' The match ignores case and tests "lote" before "pedimento", so a text containing
                ' both gives Tag 3; any other text falls through to series (Tag 4).
                If InStr(stWhat.ToLower, "lote".ToLower) > 0 Then 'lotes
                    btnPasar.Tag = 3
                    stWhat = "LOTES"
                Else
                    If InStr(stWhat.ToLower, "pedimento".ToLower) > 0 Then 'pedimentos
                        btnPasar.Tag = 5
                        stWhat = "PEDIMENTOS"
                    Else
                        btnPasar.Tag = 4
                        stWhat = "SERIES"
                    End If
                End If
                dbOK = True
            End If
        End If
        If dbOK Then
            btnPasar.Visible = True
            btnPasar.Text = "Pasar " & stWhat & " a versión 2"
        End If

    End Sub

    Private Sub frmConfiguracion_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim elForm As pelmeDex.deFormularios

        ' Resets pblVar so it holds "S" only if Save runs before the form closes.
        pblVar = Nothing
        elForm = New pelmeDex.deFormularios

        Me.BackColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
        btnGrabar.BackColor = Me.BackColor
        btnCancelar.BackColor = Me.BackColor

        elForm.LeerCoordenadas(Me, pblDG.cArchivoCoordenadas, Nothing, True)

        CrearComun(chkColores, "", True, "", Nothing)
        CrearComun(chkTallas, "", True, "", Nothing)
        CrearComun(chkLotes, "", True, "", Nothing)
        CrearComun(chkSeries, "", True, "", Nothing)
        CrearComun(chkPedimentos, "", True, "", Nothing)
        CrearComun(chkCadLotes, "", True, "", Nothing)
        CrearComun(chkCadSeries, "", True, "", Nothing)
        CrearComun(chkCadPedimentos, "", True, "", Nothing)

        ' The database must be open before the LeeDato reads below; CierraBdD in the Disposed
        ' handler closes it.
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

        ' These handlers are called explicitly because no CheckedChanged event fires when a value
        ' stays False. The calls also clear any expiry box that was loaded as True under an
        ' unchecked parent.
        chkLotes_CheckedChanged(sender, e)
        chkSeries_CheckedChanged(sender, e)
        chkPedimentos_CheckedChanged(sender, e)

        SiPuedePasar()

        chkColores.Focus()


    End Sub

    ''' <summary>
    ''' Dragging with the mouse is handed to deFormularios to move the window.
    ''' </summary>
    Private Sub frmConfiguracion_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim elForm As New pelmeDex.deFormularios
        elForm.Formulario = Me
        elForm.MoverFormulario(e)
    End Sub

    ''' <summary>
    ''' Runs on both Save and Cancel, since both end in Dispose.
    ''' </summary>
    Private Sub frmConfiguracion_Disposed(sender As Object, e As System.EventArgs) Handles MyBase.Disposed
        CierraBdD()
        Dim elForm As pelmeDex.deFormularios = New pelmeDex.deFormularios
        elForm.GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)
    End Sub

    ''' <summary>
    ''' V2EE is always written as True. V2EEUbicaciones and MultiAlmacen are derived, e.g. Almacenes
    ''' checked and Posiciones unchecked stores True for both. Closing is delegated to the Cancel
    ''' handler.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles btnGrabar.Click
        pblVar = "S"

        GrabaDato("V2EE", True, "configura")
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
        GrabaDato("V2EEUbicaciones", (chkAlmacenes.Checked Or chkPosiciones.Checked), "configura")
        GrabaDato("MultiAlmacen", (chkAlmacenes.Checked Or chkPosiciones.Checked), "configura")
        btnCancelar_Click(sender, e)
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Me.Dispose()
    End Sub

    Private Sub chkLotes_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkLotes.CheckedChanged
        ' An expiry option is usable only while its parent option is checked. Unchecking the
        ' parent also unchecks the child, so the child is saved as False.
        chkCadLotes.Enabled = chkLotes.Checked
        If Not chkCadLotes.Enabled Then chkCadLotes.Checked = False
    End Sub

    Private Sub chkSeries_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSeries.CheckedChanged
        chkCadSeries.Enabled = chkSeries.Checked
        If Not chkCadSeries.Enabled Then chkCadSeries.Checked = False
    End Sub

    Private Sub chkPedimentos_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkPedimentos.CheckedChanged
        chkCadPedimentos.Enabled = chkPedimentos.Checked
        If Not chkCadPedimentos.Enabled Then chkCadPedimentos.Checked = False
    End Sub

    ''' <summary>
    ''' A mouse press is handed to deFormularios for resizing.
    ''' </summary>
    Private Sub frmConfiguracion_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim elForm As New pelmeDex.deFormularios

        elForm.Formulario = Me
        elForm.Redimensionar(e)
    End Sub

    ''' <summary>
    ''' After confirmation it runs frmProcesandoAlgo modally with process 1 and this form as parent.
    ''' The closing message appears only after that dialog returns.
    ''' </summary>
    Private Sub btnPasar_Click(sender As System.Object, e As System.EventArgs) Handles btnPasar.Click
        If SiOno("Confirme si desea " & btnPasar.Text.ToString.ToLower, "Pasar información", True) Then
            With New frmProcesandoAlgo
                .frmPadre = Me
                .mvProceso = 1
                .ShowDialog()
            End With
            jlMsgBox(DameTexto(417, Nothing, Nothing, False, False), DameTexto(191, Nothing, Nothing, False, False), Nothing, MessageBoxIcon.None, 0, 1, 2, True)
        End If
    End Sub
End Class
