''' <summary>
''' Catalogue screen of colours, sizes, lots, serials and customs entries; mvQueEs picks which.
''' clsDeCatalogos fills it and clsEditarDeClavesRefs edits its grids.
''' </summary>
Public Class frmCatalogo
    ''' <summary>
    ''' Chooses which catalogue the form shows. It must be set before the form loads, because Load
    ''' copies it into the class and both editors. 1 means colours and 2 means sizes; both are lists
    ''' with references. Above 2, the key grid is edited alone.
    ''' </summary>
    Public mvQueEs As Byte
    ''' <summary>
    ''' Builds and queries the grids. The two editors only handle key and cell events.
    ''' </summary>
    Private laClase As New clsDeCatalogos
    Private edLista As New clsEditarDeClavesRefs
    ''' <summary>
    ''' A separate editor for whichever reference grid is active, so its Editado flag and IdLista
    ''' stay apart from the key list's.
    ''' </summary>
    Private edRefs As New clsEditarDeClavesRefs

    Private Sub frmCatalogo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' QueEs and elForm must be set before _Load, which fills the form according to them.
        laClase.QueEs = mvQueEs
        laClase.elForm = Me
        laClase._Load()
        edLista.QueEs = mvQueEs
        ' Example: mvQueEs = 2 gives the key editor mode 1 and the reference editor mode 3, and
        ' GridDeRefs is the sizes grid. With mvQueEs = 5 the key editor takes mode 4.
        edLista.EditandoQue = IIf(mvQueEs <= 2, 1, 4)
        edRefs.QueEs = mvQueEs
        edRefs.EditandoQue = IIf(mvQueEs = 1, 2, 3)
    End Sub
    Private Sub frmCatalogo_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ' Saves the form's position to the coordinates file on disposal.
        Call (New deFormularios).GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)
    End Sub
    Private Sub frmCatalogo_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        Call (New deFormularios With {.Formulario = Me}).MoverFormulario(e)
    End Sub
    Private Sub frmCatalogo_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        ' Resizing by mouse is handled by clsDeCatalogos rather than by deFormularios.
        laClase._Resize(e)
    End Sub
    Private Function GridDeRefs() As DataGridView
        ' Only mvQueEs = 1 uses the colours grid. Every other value gets the sizes grid, even when
        ' no reference grid is in use.
        Return IIf(mvQueEs = 1, dtgSusReferenciasColors, dtgSusReferenciasTallas)
    End Function

    ''' <summary>
    ''' The "1" buttons act on the key list. The "2" buttons act on the reference grid of the
    ''' current catalogue.
    ''' </summary>
    Private Sub btnAgregar1_Click(sender As Object, e As EventArgs) Handles btnAgregar1.Click
        laClase.Agregar(dtgListaClaves)
    End Sub
    Private Sub btnBorrar1_Click(sender As Object, e As EventArgs) Handles btnBorrar1.Click
        laClase.Borrar(dtgListaClaves)
    End Sub
    Private Sub btnModificar1_Click(sender As Object, e As EventArgs) Handles btnModificar1.Click
        laClase.Editar(dtgListaClaves)
    End Sub
    Private Sub btnAgregar2_Click(sender As Object, e As EventArgs) Handles btnAgregar2.Click
        laClase.Agregar(GridDeRefs)
    End Sub
    Private Sub btnBorrar2_Click(sender As Object, e As EventArgs) Handles btnBorrar2.Click
        laClase.Borrar(GridDeRefs)
    End Sub
    Private Sub btnModificar2_Click(sender As Object, e As EventArgs) Handles btnModificar2.Click
        laClase.Editar(GridDeRefs)
    End Sub
    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        laClase.CerrarPanels()
    End Sub
    Private Sub btnSecuencia_Click(sender As Object, e As EventArgs) Handles btnSecuencia.Click
        laClase.IniciaCrearSecuencia()
    End Sub
    Private Sub btnCrear_Click(sender As Object, e As EventArgs) Handles btnCrear.Click
        laClase.CrearSecuencia()
    End Sub

    Private Sub dtgListaClaves_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgListaClaves.CellContentClick
        ' Reacts only on list catalogues, on data rows (the header row has index -1) and in the
        ' button column.
        If mvQueEs <= 2 AndAlso e.RowIndex >= 0 AndAlso dtgListaClaves.Columns(e.ColumnIndex).Name = "colBoton" Then
            ' Column 0 holds the list's key. It is given to edRefs before the references load, so
            ' later reference edits belong to that list.
            edRefs.IdLista = dtgListaClaves(0, e.RowIndex).Value
            laClase.ControlLista(e, GridDeRefs)
        End If
    End Sub
    Private Sub dtgSusReferenciasColors_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgSusReferenciasColors.CellDoubleClick
        ' Only a double click on the third column of a data row passes the colours grid to
        ' TomarColor.
        If e.ColumnIndex = 2 AndAlso e.RowIndex >= 0 Then edRefs.TomarColor(dtgSusReferenciasColors)
    End Sub

    ' Editing of the list keys (dtgListaClaves) and of the references of one list (the other two)
    Private Function Editor(elDtG As Object) As clsEditarDeClavesRefs
        ' Chosen by reference: the key grid gets edLista, and either reference grid gets edRefs.
        Return IIf(elDtG Is dtgListaClaves, edLista, edRefs)
    End Function
    Private Sub Grids_KeyDown(sender As Object, e As KeyEventArgs) Handles dtgListaClaves.KeyDown, dtgSusReferenciasColors.KeyDown, dtgSusReferenciasTallas.KeyDown
        Editor(sender).xKeyDown(e, sender)
        ' The grid is requeried only when the key handling marked the editor as Editado.
        Refrescar(sender)
    End Sub
    Private Sub Grids_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtgListaClaves.KeyPress, dtgSusReferenciasColors.KeyPress, dtgSusReferenciasTallas.KeyPress
        Editor(sender).xKeyPress(e, sender)
    End Sub
    Private Sub Grids_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgListaClaves.CellBeginEdit, dtgSusReferenciasColors.CellBeginEdit, dtgSusReferenciasTallas.CellBeginEdit
        Editor(sender).IniciaEdicion(e, sender)
    End Sub
    Private Sub Grids_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dtgListaClaves.CellValidating, dtgSusReferenciasColors.CellValidating, dtgSusReferenciasTallas.CellValidating
        Editor(sender).ValidaEdicion(e, sender)
    End Sub
    Private Sub Grids_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dtgListaClaves.CellEndEdit, dtgSusReferenciasColors.CellEndEdit, dtgSusReferenciasTallas.CellEndEdit
        Editor(sender).FinalizaEdicion(sender, e)
        Refrescar(sender)
    End Sub
    Private Sub Grids_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtgListaClaves.EditingControlShowing, dtgSusReferenciasColors.EditingControlShowing, dtgSusReferenciasTallas.EditingControlShowing
        Editor(sender).EditingControlShowing(e)
    End Sub
    Private Sub Refrescar(elDtG As DataGridView)
        ' Nothing is reloaded unless the editor recorded a change. The flag is cleared first, so a
        ' later key or end-edit event does not reload again.
        If Not Editor(elDtG).Editado Then Exit Sub
        Editor(elDtG).Editado = False
        If elDtG IsNot dtgListaClaves Then
            ' A reference grid reloads the references of the list that is selected.
            laClase.ConsultaSusReferencias(elDtG)
        ElseIf mvQueEs <= 2 Then
            laClase.AbrirConsultaDeLista()
        Else
            ' Non-list catalogues reopen their query with the field that edLista gives.
            laClase.AbrirConsultaDeExE(edLista.CampoDeExE())
        End If
    End Sub
End Class
