' Lets the user maintain warehouses and the positions inside each warehouse through two
' DataGridViews, and writes each change straight to the v2ee_almacenes and v2ee_ubicaciones tables
' over ODBC. Both grids share one set of keyboard helpers: the buttons focus a grid and send
' Insert, Delete or Enter, and _AyudaKeyDown turns these into adding a row, deleting the current
' record or starting an edit. Records are saved inside CellValidating, which byOntoy routes to the
' warehouse or position validator; that validator sets Editado, and CellEndEdit then reloads the
' focused grid from the database. Load opens the database and restores the form's coordinates, and
' Disposed closes the database and saves them.
Imports System.Data.Odbc
Imports pelmeDex

Public Class frmUbicaciones
    ''' <summary>
    ''' True only between CellBeginEdit and CellEndEdit, so a CellValidating raised just by moving
    ''' between cells writes nothing to the database.
    ''' </summary>
    Dim blValidar As Boolean = False
    ''' <summary>
    ''' Set when a record was really inserted, updated or deleted; SiRefrescaConsulta and the Delete
    ''' key path reload the focused grid only when it is set.
    ''' </summary>
    Dim Editado As Boolean = False
    ''' <summary>
    ''' 1 when the warehouse grid last got focus, 2 for the positions grid; it picks the validator,
    ''' the delete rules and which grid is reloaded.
    ''' </summary>
    Dim byOntoy As Byte
    ''' <summary>
    ''' Id of the warehouse whose positions are shown; new positions are stored under it and their
    ''' duplicate checks are limited to it.
    ''' </summary>
    Dim inAlmacen As Integer
    ''' <summary>
    ''' Reader filled by AbrirConsulta in both load methods; the validators declare their own local
    ''' reader instead.
    ''' </summary>
    Dim dtR As OdbcDataReader

    ''' <summary>
    ''' The sent key reaches the grid's KeyDown handler, so each button behaves exactly like
    ''' pressing that key in the grid; focusing first makes the key land in the right grid.
    ''' </summary>
    Private Sub Agregar(laReja As DataGridView)
        laReja.Focus()
        My.Computer.Keyboard.SendKeys("{INSERT}")
    End Sub

    Private Sub Borrar(laReja As DataGridView)
        laReja.Focus()
        My.Computer.Keyboard.SendKeys("{DELETE}")
    End Sub

    Private Sub Editar(laReja As DataGridView)
        laReja.Focus()
        My.Computer.Keyboard.SendKeys("{ENTER}")
    End Sub

    ''' <summary>
    ''' Hooked to the cell editor by EditingControlShowing, so names are shown in uppercase while
    ''' typed; the validators uppercase them again before saving.
    ''' </summary>
    Private Sub dText_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Disposing raises frmUbicaciones_Disposed, which closes the database and saves the form
    ''' coordinates.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Dispose()
    End Sub

    Private Sub frmUbicaciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Formulario As New deFormularios

        Me.BackColor = ColorTranslator.FromWin32(pblDG.ColorFondo)

        btnAgregar1.BackColor = Me.BackColor
        btnAgregar2.BackColor = Me.BackColor
        btnBorrar1.BackColor = Me.BackColor
        btnBorrar2.BackColor = Me.BackColor
        btnModificar1.BackColor = Me.BackColor
        btnModificar2.BackColor = Me.BackColor
        btnVerPosic.BackColor = Me.BackColor
        btnCerrar.BackColor = Me.BackColor

        ' The database must be open before the configuration reads and queries below.
        AbrirBdD(True)

        Formulario.LeerCoordenadas(Me, pblDG.cArchivoCoordenadas, Nothing, True)

        ' The warehouse grid and its buttons appear only when the V2EEAlmacenes setting is on;
        ' otherwise the form works on warehouse 1 alone.
        Label1.Visible = LeeDato("V2EEAlmacenes", "configura")
        dtgAlmacenes.Visible = Label1.Visible
        ' Seeds one warehouse into an empty table so positions always have a parent warehouse to
        ' belong to.
        If deBdD.LastRec(pblDG.cnnBdD, "v2ee_almacenes") = 0 Then
            deBdD.AddNewEdit()
            deBdD.AgregaCampo("Almacen", "ALMACÉN PRINCIPAL", "'")
            deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_almacenes", True)
        End If
        If Label1.Visible Then
            btnAgregar1.Visible = True
            btnBorrar1.Visible = True
            btnModificar1.Visible = True
            CargarAlmacenes()
        End If

        ' With both settings on, positions stay hidden until btnVerPosic picks a warehouse; with
        ' positions only, CargarPosiciones runs at once and falls back to warehouse 1.
        If LeeDato("V2EEPosiciones", "configura") Then
            Label2.Visible = True
            btnVerPosic.Visible = Label1.Visible
            Label3.Visible = True
            If Label1.Visible Then
                dtgPosiciones.Visible = False
            Else
                dtgPosiciones.Visible = True
                CargarPosiciones()
            End If
        Else
            dtgPosiciones.Visible = False
            Label2.Visible = False
            Label3.Visible = False
        End If
    End Sub

    Private Sub frmUbicaciones_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        CierraBdD()

        Dim formulario As New deFormularios
        formulario.GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)

    End Sub

    Private Sub frmUbicaciones_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim formulario As New deFormularios
        formulario.Formulario = Me

        formulario.MoverFormulario(e)

    End Sub

    ''' <summary>
    ''' Clears rows and columns as well as styling, so every load rebuilds the grid from scratch
    ''' instead of appending to it.
    ''' </summary>
    Private Sub ComunDeDTGs(elDTG As DataGridView)

        With elDTG
            .Rows.Clear()
            .Columns.Clear()
            .RowTemplate.Height = 50
            .Font = New Font("Microsoft Sans Serif", 20)
            .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
        End With

    End Sub

    Private Sub CargarAlmacenes()

        With dtgAlmacenes
            ComunDeDTGs(dtgAlmacenes)

            .Columns.Add("ColId", "Id")
            .Columns.Add("ColAlmacen", "Almacén")

            .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ColId").Visible = False
            .Columns("ColAlmacen").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' Id and Almacen arrive in that order and go to column 0 (hidden) and column 1; the
            ' hidden Id is how the validators and the delete code know which record a row is.
            If AbrirConsulta(dtR, "v2ee_almacenes ORDER BY Almacen", "Id, Almacen") Then
                While dtR.Read
                    With Me.dtgAlmacenes
                        Dim i As Short

                        .RowCount += 1
                        i = dtgAlmacenes.RowCount - 1
                        Dim z As Integer = 0
                        While z <= 1
                            dtgAlmacenes.Item(z, i).Value = dtR(z)

                            z += 1
                        End While
                    End With

                End While

                ' Almacena los tamaños de las columnas
                Dim Controles As New Controles
                ' Restores the widths that ColumnWidthChanged stored through
                ' GrabaTamañoColumnaDGV.
                Controles.LeerTamañosDGV(Me.Name, dtgAlmacenes, pblDG.cElINI)

            End If

        End With

        ' The grid now matches the database, so no pending change remains.
        Editado = False
    End Sub

    Private Sub CargarPosiciones()

        ' Needs a current row in the warehouse grid. Example: with the row of Id 4 selected, only
        ' positions with IdAlmacen = 4 load, and positions typed afterwards are saved with
        ' IdAlmacen 4.
        If dtgAlmacenes.Visible Then
            inAlmacen = dtgAlmacenes.Item(0, dtgAlmacenes.CurrentRow.Index).Value
        Else
            inAlmacen = 1
        End If

        ComunDeDTGs(dtgPosiciones)
        ' Delete and Modify start hidden and are shown only if the position query opens.
        btnAgregar2.Visible = True
        btnBorrar2.Visible = False
        btnModificar2.Visible = False

        With dtgPosiciones
            .Columns.Add("ColId", "Id")
            .Columns.Add("ColUbicacion", "Posición")

            .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ColId").Visible = False
            .Columns("ColUbicacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " + inAlmacen.ToString + " ORDER BY Ubicacion", "Id, Ubicacion") Then
                While dtR.Read
                    Dim i As Short

                    .RowCount += 1
                    i = .RowCount - 1
                    Dim z As Integer = 0
                    While z <= 1
                        .Item(z, i).Value = dtR(z)

                        z += 1
                    End While

                End While

                btnBorrar2.Visible = True
                btnModificar2.Visible = True
                ' The Close button appears only when the warehouse grid is visible, since it hides
                ' this positions grid.
                btnCerrar.Visible = Label1.Visible
            End If
            ' Almacena los tamaños de las columnas
            Dim Controles As New Controles
            Controles.LeerTamañosDGV(Me.Name, dtgPosiciones, pblDG.cElINI)
        End With
    End Sub

    Private Sub dtgAlmacenes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgAlmacenes.CellContentClick

    End Sub

    Private Sub dtgAlmacenes_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgAlmacenes.CellBeginEdit
        IniciaEdicion(e, dtgAlmacenes)
    End Sub

    Private Sub dtgAlmacenes_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dtgAlmacenes.CellEndEdit
        FinalizaEdicion(dtgAlmacenes, e)
        SiRefrescaConsulta()
    End Sub

    Private Sub dtgAlmacenes_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dtgAlmacenes.CellValidating
        ValidaEdicion(e, dtgAlmacenes)
    End Sub

    Private Sub dtgAlmacenes_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dtgAlmacenes.ColumnWidthChanged
        GrabaTamañoColumnaDGV(Me.Name, dtgAlmacenes, e)
    End Sub

    Private Sub dtgAlmacenes_DoubleClick(sender As Object, e As EventArgs) Handles dtgAlmacenes.DoubleClick
        xKeyDown(Keys.Enter, dtgAlmacenes)
    End Sub

    Private Sub dtgAlmacenes_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtgAlmacenes.EditingControlShowing
        EditingControlShowing(e)
    End Sub

    Private Sub dtgAlmacenes_GotFocus(sender As Object, e As EventArgs) Handles dtgAlmacenes.GotFocus
        byOntoy = 1
    End Sub

    Private Sub dtgAlmacenes_KeyDown(sender As Object, e As KeyEventArgs) Handles dtgAlmacenes.KeyDown
        xKeyDown(e, dtgAlmacenes)
    End Sub

    Private Sub dtgAlmacenes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtgAlmacenes.KeyPress
        xKeyPress(e, dtgAlmacenes)
    End Sub

    Private Sub IniciaEdicion(e As DataGridViewCellCancelEventArgs, elDtG As DataGridView)
        Editado = False
        blValidar = True

    End Sub

    Public Sub FinalizaEdicion(elDtG As DataGridView, e As DataGridViewCellEventArgs)
        blValidar = False

    End Sub

    ''' <summary>
    ''' The grid argument is ignored; byOntoy alone decides which validator runs and on which grid.
    ''' </summary>
    Private Sub ValidaEdicion(e As DataGridViewCellValidatingEventArgs, elDtG As DataGridView)
        If blValidar Then
            If byOntoy = 1 Then
                ValidarDeAlmacen(e, dtgAlmacenes)
            Else
                ValidarDePosiciones(e, dtgPosiciones)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter is suppressed so the grid does not jump to the next row; it opens the current cell for
    ''' editing instead.
    ''' </summary>
    Private Sub xKeyDown(e As KeyEventArgs, elDtG As DataGridView)
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
        End If
        _AyudaKeyDown(e.KeyCode, elDtG)
    End Sub

    Private Sub xKeyDown(eKeyCode As Integer, elDtG As DataGridView)
        _AyudaKeyDown(eKeyCode, elDtG)
    End Sub

    Private Sub _AyudaKeyDown(eKeyCode As Integer, elDtG As DataGridView)

        ' These are the same keys that Agregar, Borrar and Editar send.
        If eKeyCode = Keys.Insert Then
            ' Adds a row only if the last row's name cell is non-blank, so at most one blank
            ' pending row exists; otherwise it beeps and reuses that row. Either way editing
            ' starts in the name column of the last row, whose empty Id reads as 0 and marks it as
            ' new.
            If elDtG.RowCount > 0 Then
                If Trim(elDtG.Item(1, elDtG.RowCount - 1).Value) <> Nothing Then
                    elDtG.RowCount += 1
                Else
                    Beep()
                End If
            Else
                elDtG.RowCount += 1
            End If
            elDtG.CurrentCell = elDtG.Item(1, elDtG.RowCount - 1)
            IniciarLaEdicion(elDtG)
        ElseIf eKeyCode = Keys.Delete Then
            If elDtG.RowCount > 0 Then
                ' Reload happens only when SiBorraRegistro actually ran a DELETE.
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
        ElseIf eKeyCode = Keys.Enter Then
            If elDtG.RowCount >= 1 Then
                IniciarLaEdicion(elDtG)
            End If
        Else

        End If

    End Sub

    ''' <summary>
    ''' The editing control is reused between edits, so removing before adding keeps exactly one
    ''' uppercase handler. The cast holds because Columns.Add(name, header) creates text box
    ''' columns.
    ''' </summary>
    Private Sub EditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
        Dim tb As DataGridViewTextBoxEditingControl = e.Control
        RemoveHandler tb.KeyPress, New KeyPressEventHandler(AddressOf dText_KeyPress)
        AddHandler tb.KeyPress, New KeyPressEventHandler(AddressOf dText_KeyPress)

    End Sub

    ''' <summary>
    ''' A printable key pressed while the grid, not its editor, has focus starts editing and
    ''' re-sends the key uppercased so it lands in the new editor; Return is left to KeyDown.
    ''' </summary>
    Private Sub xKeyPress(e As KeyPressEventArgs, elDtG As DataGridView)
        Dim KAsc As Short = Asc(e.KeyChar)
        If KAsc <> Keys.Return Then
            If elDtG.RowCount > 0 Then
                IniciarLaEdicion(elDtG)
                SendKeys.Send(TeclaParaSendKeys(UCase(Chr(KAsc))))

            End If
        End If
    End Sub

    Private Sub IniciarLaEdicion(elDtG As DataGridView)
        elDtG.BeginEdit(True)
    End Sub

    Private Sub SiBorraRegistro(elDtG As DataGridView)
        ' An Id cell that was never filled converts to 0.
        Dim cKey As Integer = elDtG.Item(0, elDtG.CurrentRow.Index).Value
        Dim cItem As String = elDtG.Item(1, elDtG.CurrentRow.Index).Value

        ' Warehouse Id 1 can never be deleted, nor any warehouse or position referenced by rows in
        ' v2ee_existenciaexterna; Editado is set only when the DELETE runs.
        If Me.byOntoy = 1 Then
            ' Si es Almacén:
            If cKey = 1 Then
                Beep()
                jlMsgBox("Este almacén no puede ser eliminado", "Alerta", Nothing, MessageBoxIcon.Exclamation, 0, 1, 2, True)
            ElseIf deBdD.LastRec(pblDG.cnnBdD, "v2ee_existenciaexterna WHERE IdAlmacen = " + cKey.ToString) > 0 Then
                Beep()
                jlMsgBox("Hay existencias de productos relacionados a este almacén", "Alerta", Nothing, MessageBoxIcon.Exclamation, 0, 1, 2, True)
            Else
                deBdD.EjecutarSQL(deBdD, "DELETE FROM v2ee_almacenes WHERE Id = " + cKey.ToString, True)
                Editado = True
            End If
        Else
            ' Si son posiciones:
            If deBdD.LastRec(pblDG.cnnBdD, "v2ee_existenciaexterna WHERE IdUbicacion = " + cKey.ToString) > 0 Then
                Beep()
                jlMsgBox("Hay existencias de productos relacionados a esta ubicación", "Alerta", Nothing, MessageBoxIcon.Exclamation, 0, 1, 2, True)
            Else
                deBdD.EjecutarSQL(deBdD, "DELETE FROM v2ee_ubicaciones WHERE Id = " + cKey.ToString, True)
                Editado = True
            End If
        End If
    End Sub

    Private Sub dtgPosiciones_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgPosiciones.CellContentClick

    End Sub

    Private Sub dtgPosiciones_GotFocus(sender As Object, e As EventArgs) Handles dtgPosiciones.GotFocus
        byOntoy = 2
    End Sub

    ''' <summary>
    ''' The name is trimmed, uppercased and cut to 30 characters. A blank name cancels and keeps the
    ''' editor open. Id 0 means a new row, inserted unless the name exists; otherwise a name owned
    ''' by another Id cancels, the row's own name writes nothing, and an unused name updates.
    ''' </summary>
    Private Sub ValidarDeAlmacen(e As DataGridViewCellValidatingEventArgs, elDtG As DataGridView)
        Dim iKey As Integer = elDtG.Item(0, elDtG.CurrentRow.Index).Value
        Dim cItem As String = vbLeft(UCase(Trim(e.FormattedValue)), 30)

        If cItem = Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        If iKey = 0 Then
            If deBdD.LastRec(pblDG.cnnBdD, CambXXX("v2ee_almacenes WHERE Almacen = 'XXX'", cItem)) > 0 Then
                e.Cancel = True
                Beep()
                jlMsgBox("Ya existe un almacén con el nombre que intenta agregar (" + cItem + "). Favor de verificar", "Almacén existente", Nothing, MessageBoxIcon.Information, 5, 1, 2, True)
            Else
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("Almacen", cItem, "'")
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_almacenes", True)
                Editado = True
            End If
        Else
            ' Read through e.RowIndex, the row actually being validated.
            Dim iKey2 As Integer = elDtG.Item(0, e.RowIndex).Value
            Dim dtR As OdbcDataReader = Nothing
            ' Single quotes are doubled so the name can sit inside the SQL string literal.
            Dim cFiltro As String = Replace(cItem, "'", "''")
            If AbrirConsulta(dtR, "v2ee_almacenes WHERE Almacen = '" + cFiltro + "' LIMIT 1", "Id, Almacen") Then

                ' Example: renaming Id 3 to NORTE while Id 5 is NORTE returns 5, which differs
                ' from 3, so the edit is cancelled; keeping Id 3's own name returns 3, nothing is
                ' written and Editado stays False.
                If dtR(0) <> iKey2 Then
                    jlMsgBox("Ya existe un almacén como el que intenta modificar (" + cItem + "). Favor de verificar", "Almacén existente", Nothing, MessageBoxIcon.Information, 5, 1, 2, True)
                    e.Cancel = True
                    Exit Sub
                End If

            Else
                'Solo es modificar
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("Almacen", cItem, "'")
                deBdD.ActualizarRegistro(pblDG.cnnBdD, "v2ee_almacenes", "Id = " + iKey2.ToString)
                Editado = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rules as ValidarDeAlmacen, but names only need to be unique within inAlmacen; for
    ''' example, A1 may exist in warehouses 1 and 2.
    ''' </summary>
    Private Sub ValidarDePosiciones(e As DataGridViewCellValidatingEventArgs, elDtG As DataGridView)
        Dim iKey As Integer = elDtG.Item(0, elDtG.CurrentRow.Index).Value
        Dim cItem As String = vbLeft(UCase(Trim(e.FormattedValue)), 30)

        If cItem = Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        If iKey = 0 Then
            If deBdD.LastRec(pblDG.cnnBdD, CambXXX("v2ee_ubicaciones WHERE IdAlmacen = " + inAlmacen.ToString + " AND Ubicacion = 'XXX'", cItem)) > 0 Then
                e.Cancel = True
                Beep()
                jlMsgBox("Ya existe una ubicación con el nombre que intenta agregar (" + cItem + "). Favor de verificar", "Ubicación existente", Nothing, MessageBoxIcon.Information, 5, 1, 2, True)
            Else
                deBdD.AddNewEdit()
                ' The warehouse Id is numeric, so no quote character is passed for it.
                deBdD.AgregaCampo("IdAlmacen", inAlmacen.ToString, Nothing)
                deBdD.AgregaCampo("Ubicacion", cItem, "'")
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_ubicaciones", True)
                Editado = True
            End If
        Else
            Dim iKey2 As Integer = elDtG.Item(0, e.RowIndex).Value
            Dim dtR As OdbcDataReader = Nothing
            Dim cFiltro As String = Replace(cItem, "'", "''")
            If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " + inAlmacen.ToString + " AND Ubicacion = '" + cFiltro + "' LIMIT 1", "Id, Ubicacion") Then

                If dtR(0) <> iKey2 Then
                    jlMsgBox("Ya existe una ubicación como la que intenta modificar (" + cItem + "). Favor de verificar", "Ubicación existente", Nothing, MessageBoxIcon.Information, 5, 1, 2, True)
                    e.Cancel = True
                    Exit Sub
                End If

            Else
                'Solo es modificar
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("Ubicacion", cItem, "'")
                deBdD.ActualizarRegistro(pblDG.cnnBdD, "v2ee_ubicaciones", "Id = " + iKey2.ToString)
                Editado = True
            End If
        End If
    End Sub
    Private Sub btnAgregar1_Click(sender As Object, e As EventArgs) Handles btnAgregar1.Click
        Agregar(dtgAlmacenes)

    End Sub

    Private Sub btnModificar1_Click(sender As Object, e As EventArgs) Handles btnModificar1.Click
        Editar(dtgAlmacenes)

    End Sub

    Private Sub btnBorrar1_Click(sender As Object, e As EventArgs) Handles btnBorrar1.Click
        Borrar(dtgAlmacenes)

    End Sub

    ''' <summary>
    ''' Runs after every CellEndEdit; it reloads the focused grid only when a validator wrote to the
    ''' database, and clears the flag either way.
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

    ''' <summary>
    ''' Loads positions for whichever warehouse row is current, so pressing it again after choosing
    ''' another row switches warehouses.
    ''' </summary>
    Private Sub btnVerPosic_Click(sender As Object, e As EventArgs) Handles btnVerPosic.Click
        dtgPosiciones.Visible = True
        CargarPosiciones()
    End Sub

    ''' <summary>
    ''' The positions grid shares the same blValidar and Editado handling as the warehouse grid.
    ''' </summary>
    Private Sub dtgPosiciones_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgPosiciones.CellBeginEdit
        IniciaEdicion(e, dtgAlmacenes)
    End Sub

    Private Sub dtgPosiciones_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dtgPosiciones.CellEndEdit
        FinalizaEdicion(dtgAlmacenes, e)
        SiRefrescaConsulta()
    End Sub

    Private Sub dtgPosiciones_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dtgPosiciones.CellValidating
        ValidaEdicion(e, dtgPosiciones)
    End Sub

    Private Sub dtgPosiciones_DoubleClick(sender As Object, e As EventArgs) Handles dtgPosiciones.DoubleClick
        xKeyDown(Keys.Enter, dtgPosiciones)
    End Sub

    Private Sub dtgPosiciones_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtgPosiciones.EditingControlShowing
        EditingControlShowing(e)
    End Sub

    Private Sub dtgPosiciones_KeyDown(sender As Object, e As KeyEventArgs) Handles dtgPosiciones.KeyDown
        xKeyDown(e, dtgPosiciones)
    End Sub

    Private Sub dtgPosiciones_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtgPosiciones.KeyPress
        xKeyPress(e, dtgPosiciones)
    End Sub

    Private Sub btnBorrar2_Click(sender As Object, e As EventArgs) Handles btnBorrar2.Click
        Borrar(dtgPosiciones)
    End Sub

    Private Sub btnAgregar2_Click(sender As Object, e As EventArgs) Handles btnAgregar2.Click
        Agregar(dtgPosiciones)
    End Sub

    Private Sub btnModificar2_Click(sender As Object, e As EventArgs) Handles btnModificar2.Click
        Editar(dtgPosiciones)
    End Sub

    ''' <summary>
    ''' Returns to the warehouse-only view; CargarPosiciones shows these buttons again the next time
    ''' positions load.
    ''' </summary>
    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        btnCerrar.Visible = False
        btnAgregar2.Visible = False
        btnBorrar2.Visible = False
        btnModificar2.Visible = False
        dtgPosiciones.Visible = False
    End Sub

    ''' <summary>
    ''' Stores the new width so the next LeerTamañosDGV call restores it.
    ''' </summary>
    Private Sub dtgPosiciones_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dtgPosiciones.ColumnWidthChanged
        GrabaTamañoColumnaDGV(Me.Name, dtgPosiciones, e)
    End Sub

    ''' <summary>
    ''' deFormularios needs Formulario set before Redimensionar or MoverFormulario can act on this
    ''' form.
    ''' </summary>
    Private Sub frmUbicaciones_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        Dim formulario As New deFormularios
        formulario.Formulario = Me

        formulario.Redimensionar(e)

    End Sub
End Class
