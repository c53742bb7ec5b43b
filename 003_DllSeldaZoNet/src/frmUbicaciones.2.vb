''' <summary>
''' Maintains two database lists, warehouses and the positions inside the selected warehouse,
''' through two DataGridViews edited in place. Both grids share one set of key, edit and validation
''' routines. byOntoy records which grid last took focus, and so decides which table a validation,
''' delete or reload touches. An edit runs in a fixed order: CellBeginEdit arms blValidar,
''' CellValidating writes the insert or update and sets Editado, and CellEndEdit disarms blValidar
''' and reloads the grid when Editado is set. The add, modify and delete buttons only focus a grid
''' and send Insert, Enter or Delete, so they follow the same keyboard path as the user.
''' </summary>
Public Class frmUbicaciones

    ''' <summary>
    ''' Focuses the grid first so the simulated Insert key reaches that grid's KeyDown handler and
    ''' is handled by _AyudaKeyDown like a real key press.
    ''' </summary>
    Private Sub Agregar(laReja As DataGridView)
        laReja.Focus()
        My.Computer.Keyboard.SendKeys("{INSERT}")
    End Sub
    ''' <summary>
    ''' Uses the same focus-then-key pattern; Delete ends in SiBorraRegistro through _AyudaKeyDown.
    ''' </summary>
    Private Sub Borrar(laReja As DataGridView)
        laReja.Focus()
        My.Computer.Keyboard.SendKeys("{DELETE}")
    End Sub
    ''' <summary>
    ''' xKeyDown turns Enter into BeginEdit, so this opens the current cell for editing.
    ''' </summary>
    Private Sub Editar(laReja As DataGridView)
        laReja.Focus()
        My.Computer.Keyboard.SendKeys("{ENTER}")
    End Sub

    ''' <summary>
    ''' EditingControlShowing attaches this to the grid's text editing control, so characters typed
    ''' into a cell are shown upper case; the validators apply UCase again before saving.
    ''' </summary>
    Private Sub dText_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Disposing the form raises Disposed, where the database is closed and the window coordinates
    ''' are saved.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Dispose()
    End Sub

    Private Sub frmUbicaciones_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim deFrm As New pelmeDex.deFormularios

        ' Every button takes the form's configured background colour.
        Me.BackColor = System.Drawing.ColorTranslator.FromWin32(pblDG.ColorFondo)
        btnAgregar1.BackColor = Me.BackColor
        btnAgregar2.BackColor = Me.BackColor
        btnBorrar1.BackColor = Me.BackColor
        btnBorrar2.BackColor = Me.BackColor
        btnModificar1.BackColor = Me.BackColor
        btnModificar2.BackColor = Me.BackColor
        btnVerPosic.BackColor = Me.BackColor
        btnCerrar.BackColor = Me.BackColor

        ' Opened before the configuration reads and table queries that follow.
        AbrirBdD()
        deFrm.LeerCoordenadas(Me, pblDG.cArchivoCoordenadas)

        ' The warehouse grid and its buttons appear only when the V2EEAlmacenes setting is on;
        ' Label1.Visible then serves across the form as the flag for that mode.
        Label1.Visible = LeeDato("V2EEAlmacenes", "configura")
        dtgAlmacenes.Visible = Label1.Visible

        ' An empty warehouse table gets one default warehouse row, so positions have a warehouse
        ' to belong to even when the warehouse grid is hidden.
        If deBdD.LastRec(pblDG.cnnBdD, "v2ee_almacenes") = 0 Then
            deBdD.AddNewEdit()
            deBdD.AgregaCampo("Almacen", "ALMACÉN PRINCIPAL", "'")
            deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_almacenes")
        End If

        If Label1.Visible Then
            btnAgregar1.Visible = True
            btnBorrar1.Visible = True
            btnModificar1.Visible = True
            CargarAlmacenes()
        End If

        ' Positions are managed only when V2EEPosiciones is on. With the warehouse grid shown,
        ' they stay hidden until btnVerPosic picks the current warehouse; without it, they load at
        ' once (see CargarPosiciones).
        If LeeDato("V2EEPosiciones", "configura") Then
            btnVerPosic.Visible = Label1.Visible
            If Label1.Visible Then
                Label2.Visible = False
                dtgPosiciones.Visible = False
            Else
                dtgPosiciones.Visible = True
                CargarPosiciones()
            End If
        End If
    End Sub
    Private Sub frmUbicaciones_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        CierraBdD()
        Dim deFrm As New pelmeDex.deFormularios

        ' Stores the form's coordinates so the next Load can restore them with LeerCoordenadas.
        deFrm.GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)
    End Sub
    Private Sub ComunDeDTGs(elDTG As DataGridView)
        With elDTG
            ' Rows and columns are both cleared, so each load rebuilds the grid from scratch and
            ' callers must add their columns after this call.
            .Rows.Clear()
            .Columns.Clear()

            .RowTemplate.Height = 50
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 20)
            .BackgroundColor = System.Drawing.ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
        End With
    End Sub
    ''' <summary>
    ''' Id of the warehouse whose positions are shown. CargarPosiciones sets it, and
    ''' ValidarDePosiciones reuses it so new and renamed positions stay scoped to that warehouse.
    ''' </summary>
    Dim inAlmacen As Integer
    Private Sub CargarAlmacenes()
        With dtgAlmacenes
            ComunDeDTGs(dtgAlmacenes)

            ' Column 0 holds the hidden database Id and column 1 the name. The rest of the form
            ' reads cells by these indexes, and an empty Id, read as 0, marks a row not yet saved.
            .Columns.Add("ColId", "Id")
            .Columns.Add("ColAlmacen", "Almacén")

            .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ColId").Visible = False
            .Columns("ColAlmacen").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Dim i As Short
            ' Rows are filled only when AbrirConsulta reports success. Each reader row adds one
            ' grid row and copies the Id and Almacen fields into columns 0 and 1, in select-list
            ' order.
            If AbrirConsulta(dtR, "v2ee_almacenes ORDER BY Almacen", "Id, Almacen") Then
                While dtR.Read
                    .RowCount += 1

                    i = dtgAlmacenes.RowCount - 1
                    For ind = 0 To 1
                        dtgAlmacenes.Item(ind, i).Value = dtR.Item(ind)
                    Next

                End While

                Dim deForm As New pelmeDex.Controles

                ' Saved column widths are restored after the rows are in place.
                deForm.LeerTamañosDGV(Me.Name, dtgAlmacenes, pblDG.cElINI)
            End If
            ' Clears the pending-change flag now that the grid has been reloaded from the table.
            Editado = False
        End With
    End Sub
    Private Sub CargarPosiciones()
        ' Takes the warehouse from the Id column of the current warehouse row. With the warehouse
        ' grid hidden, warehouse Id 1 is used, the same Id that SiBorraRegistro refuses to delete.
        If dtgAlmacenes.Visible Then
            inAlmacen = dtgAlmacenes.Item(0, dtgAlmacenes.CurrentRow.Index).Value
        Else
            inAlmacen = 1
        End If

        ComunDeDTGs(dtgPosiciones)

        ' At first only adding is offered; delete and modify appear below once the positions query
        ' opens.
        btnAgregar2.Visible = True
        btnBorrar2.Visible = False
        btnModificar2.Visible = False

        With dtgPosiciones
            .Columns.Add("ColId", "Id")
            .Columns.Add("ColUbicacion", "Posición")

            .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ColId").Visible = False
            .Columns("ColUbicacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Dim i As Short
            ' Positions are filtered to the selected warehouse and sorted by name; the fill loop
            ' mirrors CargarAlmacenes.
            If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " & inAlmacen.ToString & " ORDER BY Ubicacion", "Id, Ubicacion") Then
                While dtR.Read
                    .RowCount += 1

                    i = dtgPosiciones.RowCount - 1
                    For ind = 0 To 1
                        dtgPosiciones.Item(ind, i).Value = dtR.Item(ind)
                    Next

                End While

                btnBorrar2.Visible = True
                btnModificar2.Visible = True

                ' The close button is offered only when the warehouse grid is shown, because
                ' btnVerPosic, which reopens the panel, is tied to the same flag.
                btnCerrar.Visible = Label1.Visible
            End If

            Dim deForm As New pelmeDex.Controles

            deForm.LeerTamañosDGV(Me.Name, dtgPosiciones, pblDG.cElINI)
        End With
    End Sub

    Private Sub dtgAlmacenes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) _
    Handles dtgAlmacenes.CellContentClick

    End Sub

    ''' <summary>
    ''' Set after a validator or delete has written to the database. SiRefrescaConsulta and the
    ''' Delete key read it to reload the focused grid, and it is cleared at the start of each edit.
    ''' </summary>
    Dim Editado As Boolean = False
    Private Sub dtgAlmacenes_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) _
    Handles dtgAlmacenes.CellBeginEdit
        IniciaEdicion(e, dtgAlmacenes)
    End Sub
    Private Sub dtgAlmacenes_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) _
    Handles dtgAlmacenes.CellEndEdit
        ' CellEndEdit follows CellValidating, so any insert or update has already run and Editado
        ' tells whether the grid needs reloading.
        FinalizaEdicion(dtgAlmacenes, e)
        SiRefrescaConsulta()
    End Sub
    Private Sub dtgAlmacenes_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) _
    Handles dtgAlmacenes.CellValidating
        ValidaEdicion(e, dtgAlmacenes)
    End Sub
    Private Sub dtgAlmacenes_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) _
    Handles dtgAlmacenes.ColumnWidthChanged
        GrabaTamañoColumnaDGV(Me.Name, dtgAlmacenes, e)
    End Sub
    Private Sub dtgAlmacenes_DoubleClick(sender As Object, e As EventArgs) _
    Handles dtgAlmacenes.DoubleClick
        ' 13 is the Enter key code, so a double-click starts editing exactly as pressing Enter
        ' does.
        xKeyDown(13, dtgAlmacenes)
    End Sub
    Private Sub dtgAlmacenes_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) _
    Handles dtgAlmacenes.EditingControlShowing
        EditingControlShowing(e)
    End Sub
    Private Sub dtgAlmacenes_GotFocus(sender As Object, e As EventArgs) _
    Handles dtgAlmacenes.GotFocus
        ' Marks the warehouse grid as active; ValidaEdicion, the Delete key and SiRefrescaConsulta
        ' route by this value.
        byOntoy = 1
    End Sub
    Private Sub dtgAlmacenes_KeyDown(sender As Object, e As KeyEventArgs) _
    Handles dtgAlmacenes.KeyDown
        xKeyDown(e, dtgAlmacenes)
    End Sub
    Private Sub dtgAlmacenes_KeyPress(sender As Object, e As KeyPressEventArgs) _
    Handles dtgAlmacenes.KeyPress
        xKeyPress(e, dtgAlmacenes)
    End Sub
    Private Sub IniciaEdicion(e As DataGridViewCellCancelEventArgs,
                              elDtG As DataGridView)
        Editado = False
        ' Arms validation only for a real edit, because CellValidating also fires when the user
        ' merely moves between cells.
        blValidar = True
    End Sub
    Public Sub FinalizaEdicion(elDtG As DataGridView,
                               e As DataGridViewCellEventArgs)
        ' Disarms validation so that later cell changes do not write to the database again.
        blValidar = False
    End Sub
    Private Sub ValidaEdicion(e As DataGridViewCellValidatingEventArgs,
                              elDtG As DataGridView)
        ' Routing follows byOntoy, the grid that last got focus, not the elDtG argument.
        If ((blValidar)) Then
            If byOntoy = 1 Then
                ValidarDeAlmacen(e, dtgAlmacenes)
            Else
                ValidarDePosiciones(e, dtgPosiciones)
            End If
        End If
    End Sub
    Private Sub xKeyDown(e As System.Windows.Forms.KeyEventArgs,
                         elDtG As DataGridView)
        ' Suppressing Enter stops the grid from moving to the next row, so the current row is the
        ' one put into edit mode.
        If e.KeyCode = 13 Then
            e.SuppressKeyPress = True
        End If
        _AyudaKeyDown(e.KeyCode, elDtG)
    End Sub
    Private Sub xKeyDown(eKeyCode As Integer,
                         elDtG As DataGridView)
        _AyudaKeyDown(eKeyCode, elDtG)
    End Sub
    ''' <summary>
    ''' True only between CellBeginEdit and CellEndEdit; it gates the database writes made through
    ''' ValidaEdicion.
    ''' </summary>
    Private blValidar As Boolean = False
    Private Sub _AyudaKeyDown(eKeyCode As Integer,
                              elDtG As DataGridView)
        ' Insert example: with 3 rows and a blank name in row 3, it beeps, adds nothing and puts
        ' row 3's name cell in edit. With a filled last row, a 4th row is added and edited. An
        ' empty grid always gets its first row.
        Select Case eKeyCode
            Case Keys.Insert
                If elDtG.RowCount > 0 Then
                    If Trim(elDtG(1, elDtG.RowCount - 1).Value) = Nothing Then
                        Beep()
                    Else
                        elDtG.RowCount += 1
                    End If
                Else
                    elDtG.RowCount += 1
                End If
                elDtG.CurrentCell = elDtG.Item(1, elDtG.RowCount - 1)
                IniciarLaEdicion(elDtG)
            Case Keys.Delete
                If elDtG.RowCount > 0 Then
                    ' Whether the grid reloads depends on Editado, which SiBorraRegistro sets
                    ' after running a delete statement.
                    SiBorraRegistro(elDtG)
                    If Editado Then
                        If byOntoy = 1 Then
                            CargarAlmacenes()
                        Else
                            CargarPosiciones()
                        End If
                    End If
                Else
                    Beep()
                End If
            Case Keys.Enter
                ' Enter on an empty grid does nothing.
                If elDtG.RowCount >= 1 Then
                    IniciarLaEdicion(elDtG)
                End If
            Case Else

        End Select
    End Sub
    Private Sub EditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
        ' Both grids are built with text columns only, so the editing control is a text box. That
        ' control is reused between cells, so the handler is removed before being added, which
        ' keeps dText_KeyPress attached once.
        Dim tb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)

        ' Add handler
        RemoveHandler tb.KeyPress, AddressOf dText_KeyPress
        AddHandler tb.KeyPress, AddressOf dText_KeyPress
    End Sub
    Private Sub xKeyPress(e As KeyPressEventArgs,
                          elDtG As DataGridView)
        ' Any character other than Enter typed on the grid opens the current cell for editing. It
        ' then re-sends the upper-cased character, after TeclaParaSendKeys, so it reaches the
        ' editor. Enter is left to xKeyDown.
        Dim iAsc As Short = Asc(e.KeyChar)

        Select Case iAsc
            Case 13

            Case Else
                If elDtG.RowCount > 0 Then
                    IniciarLaEdicion(elDtG)
                    SendKeys.Send(TeclaParaSendKeys(UCase(Chr(iAsc))))
                End If
        End Select
    End Sub
    Private Sub IniciarLaEdicion(elDtG As DataGridView)
        elDtG.BeginEdit(True)
    End Sub
    Private Sub SiBorraRegistro(elDtG As DataGridView)
        ' Column 0 is the row's Id, so the delete targets the selected record in the database, not
        ' just the grid row.
        Dim laOntoy As Integer = elDtG.Item(0, elDtG.CurrentRow.Index).Value
        Dim SuNom As String = elDtG.Item(1, elDtG.CurrentRow.Index).Value

        If byOntoy = 1 Then
            ' Warehouse Id 1 is protected; it matches the warehouse CargarPosiciones uses when the
            ' warehouse grid is hidden.
            If laOntoy = 1 Then
                Beep()
                jlMsgBox("Este almacén no puede ser eliminado",,, MessageBoxIcon.Exclamation, 5)
            Else
                ' A warehouse with rows in v2ee_existenciaexterna is kept; the delete runs only
                ' when that count is 0.
                If deBdD.LastRec(pblDG.cnnBdD, "v2ee_existenciaexterna WHERE IdAlmacen = " & laOntoy.ToString) > 0 Then
                    Beep()
                    jlMsgBox("Hay existencias de productos relacionados a este almacén",,, MessageBoxIcon.Exclamation, 5)
                Else
                    deBdD.EjecutarSQL(deBdD, "DELETE FROM v2ee_almacenes WHERE Id = " & laOntoy.ToString)
                    Editado = True
                End If
            End If
        Else
            ' Positions follow the same rule, checked against IdUbicacion.
            If deBdD.LastRec(pblDG.cnnBdD, "v2ee_existenciaexterna WHERE IdUbicacion = " & laOntoy.ToString) > 0 Then
                Beep()
                jlMsgBox("Hay existencias de productos relacionados a esta ubicación",,, MessageBoxIcon.Exclamation, 5)
            Else
                deBdD.EjecutarSQL(deBdD, "DELETE FROM v2ee_ubicaciones WHERE Id = " & laOntoy.ToString)
                Editado = True
            End If
        End If
    End Sub

    Private Sub dtgPosiciones_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) _
    Handles dtgPosiciones.CellContentClick

    End Sub
    Private Sub dtgPosiciones_GotFocus(sender As Object, e As EventArgs) _
    Handles dtgPosiciones.GotFocus
        ' Marks the positions grid as active for the shared routing.
        byOntoy = 2
    End Sub

    ''' <summary>
    ''' 1 while the warehouse grid was last focused, 2 for positions. Before either gets focus it is
    ''' 0, which routes like positions.
    ''' </summary>
    Dim byOntoy As Byte
    Private Sub ValidarDeAlmacen(e As DataGridViewCellValidatingEventArgs,
                                 elDtG As DataGridView)
        Dim laOntoy As Integer = elDtG.Item(0, elDtG.CurrentRow.Index).Value
        ' The typed text is trimmed and upper-cased before vbLeft with 30, e.g. '  bodega norte '
        ' enters vbLeft as 'BODEGA NORTE'.
        Dim SuNom As String = vbLeft(UCase(Trim(e.FormattedValue)), 30)

        ' Cancelling keeps the user in the cell until a non-blank name is typed.
        If SuNom = Nothing Then
            e.Cancel = True
        Else
            ' Id 0 means the row has no Id yet, so the name is inserted as a new warehouse after a
            ' duplicate check.
            If laOntoy = 0 Then
                If deBdD.LastRec(pblDG.cnnBdD, CambXXX("v2ee_almacenes WHERE Almacen = 'XXX'", SuNom)) > 0 Then
                    e.Cancel = True
                    Beep()
                    jlMsgBox("Ya existe un almacén con el nombre que intenta agregar (" & SuNom & "). Favor de verificar", "Almacén existente")
                Else
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("Almacen", SuNom, "'")
                    deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_almacenes")
                    Editado = True
                End If
            Else
                ' For a rename, the lookup finds any warehouse already holding the new name. A
                ' different Id refuses the edit, e.g. renaming Id 5 to a name held by Id 3. The
                ' same Id means the name is unchanged and nothing is written. When no warehouse
                ' holds it, the row is updated.
                Dim laID As Integer = elDtG.Item(0, e.RowIndex).Value
                ' This local reader is separate from the form's dtR and is closed on each path
                ' below.
                Dim dtR As Odbc.OdbcDataReader = Nothing

                If AbrirConsulta(dtR, "v2ee_almacenes WHERE Almacen = '" & SuNom.Replace("'", "''") & "' LIMIT 1", "Id, Almacen") Then
                    Dim esOtro As Boolean = Not (dtR.Item(0) = laID)
                    dtR.Close()
                    If esOtro Then
                        jlMsgBox("Ya existe un almacén como el que intenta modificar (" & SuNom & "). Favor de verificar", "Almacén existente")
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    If dtR IsNot Nothing Then dtR.Close()
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("Almacen", SuNom, "'")
                    deBdD.ActualizarRegistro(pblDG.cnnBdD, "v2ee_almacenes", "Id = " & laID.ToString)
                    Editado = True
                End If
            End If
        End If
    End Sub
    Private Sub ValidarDePosiciones(e As DataGridViewCellValidatingEventArgs,
                                    elDtG As DataGridView)
        Dim laOntoy As Integer = elDtG.Item(0, elDtG.CurrentRow.Index).Value
        Dim SuNom As String = vbLeft(UCase(Trim(e.FormattedValue)), 30)

        If SuNom = Nothing Then
            e.Cancel = True
        Else
            If laOntoy = 0 Then
                ' Duplicates are checked only within inAlmacen, so different warehouses may hold
                ' positions with the same name.
                If deBdD.LastRec(pblDG.cnnBdD, CambXXX("v2ee_ubicaciones WHERE IdAlmacen = " & inAlmacen.ToString & " AND Ubicacion = 'XXX'", SuNom)) > 0 Then
                    e.Cancel = True
                    Beep()
                    jlMsgBox("Ya existe una ubicación con el nombre que intenta agregar (" & SuNom & "). Favor de verificar", "Ubicación existente")
                Else
                    deBdD.AddNewEdit()
                    ' New positions are tied to the warehouse currently shown, taken from
                    ' inAlmacen.
                    deBdD.AgregaCampo("IdAlmacen", inAlmacen.ToString)
                    deBdD.AgregaCampo("Ubicacion", SuNom, "'")
                    deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_ubicaciones")
                    Editado = True
                End If
            Else
                ' Follows the same rename rule as warehouses, scoped to inAlmacen; only the name
                ' is updated, and the position keeps its warehouse.
                Dim laID As Integer = elDtG.Item(0, e.RowIndex).Value
                Dim dtR As Odbc.OdbcDataReader = Nothing

                If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " & inAlmacen.ToString & " AND Ubicacion = '" & SuNom.Replace("'", "''") & "' LIMIT 1", "Id, Ubicacion") Then
                    Dim esOtro As Boolean = Not (dtR.Item(0) = laID)
                    dtR.Close()
                    If esOtro Then
                        jlMsgBox("Ya existe una ubicación como la que intenta modificar (" & SuNom & "). Favor de verificar", "Ubicación existente")
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    If dtR IsNot Nothing Then dtR.Close()
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("Ubicacion", SuNom, "'")
                    deBdD.ActualizarRegistro(pblDG.cnnBdD, "v2ee_ubicaciones", "Id = " & laID.ToString)
                    Editado = True
                End If
            End If
        End If
    End Sub

    Private Sub btnAgregar1_Click(sender As Object, e As EventArgs) _
    Handles btnAgregar1.Click
        Agregar(dtgAlmacenes)
    End Sub
    Private Sub btnModificar1_Click(sender As Object, e As EventArgs) _
    Handles btnModificar1.Click
        Editar(dtgAlmacenes)
    End Sub
    Private Sub btnBorrar1_Click(sender As Object, e As EventArgs) _
    Handles btnBorrar1.Click
        Borrar(dtgAlmacenes)
    End Sub
    ''' <summary>
    ''' Runs after each cell edit ends. It reloads whichever grid byOntoy marks, then clears Editado
    ''' so the next edit starts clean.
    ''' </summary>
    Private Sub SiRefrescaConsulta()
        If Editado Then
            If byOntoy = 1 Then
                CargarAlmacenes()
            Else
                CargarPosiciones()
            End If
        End If
        Editado = False
    End Sub
    Private Sub btnVerPosic_Click(sender As Object, e As EventArgs) _
    Handles btnVerPosic.Click
        ' Shows the positions panel and loads it for the warehouse row currently selected in
        ' dtgAlmacenes.
        Label2.Visible = True
        dtgPosiciones.Visible = True
        CargarPosiciones()
    End Sub
    Private Sub dtgPosiciones_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) _
    Handles dtgPosiciones.CellBeginEdit
        IniciaEdicion(e, dtgAlmacenes)
    End Sub
    Private Sub dtgPosiciones_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) _
    Handles dtgPosiciones.CellEndEdit
        FinalizaEdicion(dtgAlmacenes, e)
        SiRefrescaConsulta()
    End Sub
    Private Sub dtgPosiciones_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) _
    Handles dtgPosiciones.CellValidating
        ValidaEdicion(e, dtgPosiciones)
    End Sub
    Private Sub dtgPosiciones_DoubleClick(sender As Object, e As EventArgs) _
    Handles dtgPosiciones.DoubleClick
        xKeyDown(13, dtgPosiciones)
    End Sub
    Private Sub dtgPosiciones_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) _
    Handles dtgPosiciones.EditingControlShowing
        EditingControlShowing(e)
    End Sub
    Private Sub dtgPosiciones_KeyDown(sender As Object, e As KeyEventArgs) _
    Handles dtgPosiciones.KeyDown
        xKeyDown(e, dtgPosiciones)
    End Sub
    Private Sub dtgPosiciones_KeyPress(sender As Object, e As KeyPressEventArgs) _
    Handles dtgPosiciones.KeyPress
        xKeyPress(e, dtgPosiciones)
    End Sub

    Private Sub btnBorrar2_Click(sender As Object, e As EventArgs) _
    Handles btnBorrar2.Click
        Borrar(dtgPosiciones)
    End Sub
    Private Sub btnAgregar2_Click(sender As Object, e As EventArgs) _
    Handles btnAgregar2.Click
        Agregar(dtgPosiciones)
    End Sub
    Private Sub btnModificar2_Click(sender As Object, e As EventArgs) _
    Handles btnModificar2.Click
        Editar(dtgPosiciones)
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) _
    Handles btnCerrar.Click
        ' Hides the positions panel with its buttons; btnVerPosic brings it back, and
        ' CargarPosiciones shows the buttons again.
        btnCerrar.Visible = False
        btnAgregar2.Visible = False
        btnBorrar2.Visible = False
        btnModificar2.Visible = False
        Label2.Visible = False
        dtgPosiciones.Visible = False
    End Sub

    Private Sub dtgPosiciones_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) _
    Handles dtgPosiciones.ColumnWidthChanged
        ' Each width change is saved so LeerTamañosDGV restores it on the next load.
        GrabaTamañoColumnaDGV(Me.Name, dtgPosiciones, e)
    End Sub

    Private Sub frmUbicaciones_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        ' Each mouse move over the form goes to MoverFormulario, with this form set as Formulario.
        Dim deFrm As New pelmeDex.deFormularios With {
            .Formulario = Me
        }
        deFrm.MoverFormulario(e)
    End Sub

    ''' <summary>
    ''' Reader shared by CargarAlmacenes and CargarPosiciones; the validators declare their own
    ''' local reader instead.
    ''' </summary>
    Private dtR As Odbc.OdbcDataReader
End Class
