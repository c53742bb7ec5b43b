''' <summary>
''' A form for viewing and editing one product's stock, broken down by at most two reference types
''' (colors, sizes, lots, series and customs entries), per warehouse and location. On load it reads
''' one configuration flag per type to show or hide that type's controls, marks the types already
''' recorded for the product, and fills the grid through objDeProd. Every checkbox handler goes
''' through ChecarChecados, which unchecks any box that would push the count past two. Grid events
''' are gated by PosibleEditar and handed to objEdic, and MostrarTotales recalculates the total
''' labels after edits, saves and filter changes.
''' </summary>
Public Class frmDelProducto
    ''' <summary>
    ''' Handles cell editing and key input on dtgReja; its IdProducto is copied from the form during
    ''' Load.
    ''' </summary>
    Dim objEdic As New clsEditarDelProd
    'objDeProd lo usaremos para varias cosas generales
    Private dtR As Odbc.OdbcDataReader = Nothing
    Private objDeProd As New clsComunDeProds
    Private blMasCols As Boolean
    Private blPuedeEditar As Boolean
    ''' <summary>
    ''' Grid handlers treat values up to 2 differently: Insert is refused and read-only columns are
    ''' respected, while higher values skip the read-only check.
    ''' </summary>
    Private elTipo As Byte
    Private el2oTipo As Byte
    Private elTipoBIS As Byte 'Sirve para saber la elección anterior, cuando hay indistinto
    ''' <summary>
    ''' Starts at 0 and is passed to AlmacenesUbicaciones during Load before being copied into
    ''' objEdic and used by every MostrarTotales call.
    ''' </summary>
    Private IdProducto As Integer = 0
    Private shColIni As Short
    ''' <summary>
    ''' dtgReja_EditingControlShowing gives this column the "F" mask.
    ''' </summary>
    Private shColCaducidad As Short 'si es cero, no hay caducidad. Si no es cero, es la columna en que se indica la fecha de caducidad
    Private prCampo As String 'Campo clave en la tabla "lista"
    Private pr2oCampo As String 'campo clave para la 2a referencia
    ''' <summary>
    ''' PosibleEditar returns False at once when this is set, without showing a message.
    ''' </summary>
    Public pbConsulta As Boolean 'Si es una consulta, no dejará hacer modificaciones
    Public pbProducto As String
    ''' <summary>
    ''' Only with this default table does Cancel dispose the form; with any other table Cancel just
    ''' hides it, so the Disposed handler does not run.
    ''' </summary>
    Public pbTablaExistencias As String = "v2ee_existenciaexterna"

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        If pbTablaExistencias = "v2ee_existenciaexterna" Then Me.Dispose() Else Me.Visible = False
    End Sub

    ''' <summary>
    ''' The order matters: the stock table is set on objDeProd first, then warehouses and buttons
    ''' are prepared, then each type is configured, and only then are the product's recorded types
    ''' marked and the list and totals drawn.
    ''' </summary>
    Private Sub frmDelProducto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim deForms As New pelmeDex.deFormularios
        Dim blResp As Boolean

        objDeProd.TablaExistencias = pbTablaExistencias

        Me.BackColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
        'Veremos lo de despliegues y productos
        objDeProd.AlmacenesUbicaciones(Label4, cmbAlmacenes, cmbPosiciones, Label5, btnFiltrar, IdProducto, pbProducto, lblTitulo)

        ' Copied after AlmacenesUbicaciones, which receives IdProducto during Load.
        objEdic.IdProducto = IdProducto
        'Botonsucos
        objDeProd.Botonsucos(Me, deForms, btnGrabar, btnVerColores, btnVerTallas, btnVerLotes, btnVerSeries, btnVerPedimentos, btnFiltrar)

        ' When the flag is on, the handler is called directly so the combo and view button match
        ' the checkbox. When it is off, the controls are hidden, and ChecaChecked then ignores
        ' that checkbox even if it is checked.
        blResp = deBdD.LeeDato("V2EEColores", pblDG.cnnBdD, "configura", False)
        If blResp Then
            chkColores.Enabled = blResp
            ' Type 1 here matches Tipo = 1 in the v2ee_colorytalla_lista lookup made by
            ' btnGrabar_Click; sizes use 2 in both places.
            objDeProd.CargarClaves(blResp, cmbColores, 1)
            chkColores_CheckedChanged(sender, e)
        Else
            chkColores.Visible = False
            btnVerColores.Visible = False
            cmbColores.Visible = False
        End If

        blResp = deBdD.LeeDato("V2EETallas", pblDG.cnnBdD, "configura", False)
        If blResp Then
            chkTallas.Enabled = blResp
            objDeProd.CargarClaves(blResp, cmbTallas, 2)
            chkTallas_CheckedChanged(sender, e)
        Else
            chkTallas.Visible = False
            cmbTallas.Visible = False
            btnVerTallas.Visible = False
        End If

        ' Lots, series and customs entries have no combo, only a checkbox and a view button.
        blResp = deBdD.LeeDato("V2EELotes", pblDG.cnnBdD, "configura", False)
        If blResp Then
            chkLotes.Enabled = blResp
            chkLotes_CheckedChanged(sender, e)
        Else
            chkLotes.Visible = False
            btnVerLotes.Visible = False
        End If

        blResp = deBdD.LeeDato("V2EESeries", pblDG.cnnBdD, "configura", False)
        If blResp Then
            chkSeries.Enabled = blResp
            chkSeries_CheckedChanged(sender, e)
        Else
            chkSeries.Visible = False
            btnVerSeries.Visible = False
        End If

        blResp = deBdD.LeeDato("V2EEPedimentos", pblDG.cnnBdD, "configura", False)
        If blResp Then
            chkPedimentos.Enabled = blResp
            chkPedimentos_CheckedChanged(sender, e)
        Else
            chkPedimentos.Visible = False
            btnVerPedimentos.Visible = False
        End If

        Dim NumTipos As Byte 'Para saber si abrimos o no la tabla anexoproductos
        'Marcaremos aquelllos checks para tipos ya usados en este producto
        objDeProd.AnexoProds(pbProducto, NumTipos, chkColores, cmbColores, chkTallas, cmbTallas, chkLotes, chkSeries, chkPedimentos)

        ' With no types recorded for the product, no list is drawn at load.
        If NumTipos > 0 Then MostrarLaLista(NumTipos)

        objDeProd.InhabilitarControles(NumTipos, chkColores, chkTallas, chkLotes, chkSeries, chkPedimentos, cmbColores, cmbTallas)
        objDeProd.MostrarTotales(IdProducto, lblSumaExist, lblDiferencia, lblEnLaReja, lblExistencia, dtgReja, shColIni, 2)

    End Sub

    ''' <summary>
    ''' Closes the database connection and saves the window position whenever the form is disposed.
    ''' </summary>
    Private Sub frmDelProducto_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        CierraBdD()
        Dim deForms As New pelmeDex.deFormularios
        deForms.GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)
    End Sub

    ''' <summary>
    ''' A new deFormularios is built for every mouse move and given the event so the form can be
    ''' dragged.
    ''' </summary>
    Private Sub frmDelProducto_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim deForms As New pelmeDex.deFormularios
        deForms.Formulario = Me
        deForms.MoverFormulario(e)
    End Sub

    ''' <summary>
    ''' Counts the visible checked boxes among all five and alerts when there are more than two. It
    ''' returns True for a count of 0 to 2. Example: colors and sizes are checked and the user
    ''' checks lots, giving 3, so the alert shows and False is returned. The lots handler then
    ''' unchecks the box, which raises its event again; the recount is 2, so the call passes and the
    ''' lots button is disabled.
    ''' </summary>
    Private Function ChecarChecados(elCheck As CheckBox) As Boolean
        Dim byCuantos As Byte = 0

        ChecaChecked(chkColores, byCuantos)
        ChecaChecked(chkTallas, byCuantos)
        ChecaChecked(chkLotes, byCuantos)
        ChecaChecked(chkSeries, byCuantos)
        ChecaChecked(chkPedimentos, byCuantos)

        SiAvisaMasDeDos(byCuantos)

        ' With no type checked, the grid's rows and columns are removed and the grid is hidden.
        If byCuantos = 0 Then
            dtgReja.Rows.Clear()
            dtgReja.Columns.Clear()
            dtgReja.Visible = False
        End If

        Return byCuantos <= 2
    End Function

    Private Sub chkColores_CheckedChanged(sender As Object, e As EventArgs) Handles chkColores.CheckedChanged
        If ChecarChecados(chkColores) Then
            cmbColores.Enabled = chkColores.Checked
            btnVerColores.Enabled = cmbColores.Enabled
        Else
            ' Unchecking raises this handler again. The second pass counts at most two, so the
            ' combo and button end up disabled.
            chkColores.Checked = False
        End If
    End Sub

    Private Sub chkTallas_CheckedChanged(sender As Object, e As EventArgs) Handles chkTallas.CheckedChanged
        If ChecarChecados(chkTallas) Then
            cmbTallas.Enabled = chkTallas.Checked
            btnVerTallas.Enabled = cmbTallas.Enabled
        Else
            chkTallas.Checked = False
        End If
    End Sub

    Private Sub ChecaChecked(elCheck As CheckBox, ByRef byValor As Byte)
        ' Only visible boxes count, so types turned off in configuration never add to the limit.
        If elCheck.Visible And elCheck.Checked Then byValor += 1
    End Sub

    ''' <summary>
    ''' Returns True when more than two types are checked. btnGrabar_Click aborts on that result,
    ''' while ChecarChecados ignores it and uses its own count.
    ''' </summary>
    Private Function SiAvisaMasDeDos(byCuantos As Byte) As Boolean
        Dim blResp As Boolean = False
        If byCuantos > 2 Then
            blResp = True
            Beep()
            jlMsgBox("Fueron marcadas más de dos tipos de referencias. No es posible manejar más de dos, por producto", "Alerta", Nothing, MessageBoxIcon.None, 0, 1, 2, True)
        End If

        Return blResp
    End Function

    ''' <summary>
    ''' Doubles backslashes and single quotes so the text can sit inside a quoted SQL literal.
    ''' Example: a'b\c becomes a''b\\c.
    ''' </summary>
    Private Function EscapaTexto(ByVal strTexto As String) As String
        Return Replace(Replace(strTexto, "\", "\\"), "'", "''")
    End Function

    Private Sub btnGrabar_Click(sender As Object, e As EventArgs) Handles btnGrabar.Click
        ' PosibleEditar shows its own warning when editing isn't possible.
        If Not PosibleEditar() Then Exit Sub

        Dim byCuantos As Byte
        Dim inIdAnexo As Integer = 0
        Dim inIdLista As Integer = 0

        byCuantos = 0

        ChecaChecked(chkColores, byCuantos)
        ChecaChecked(chkTallas, byCuantos)
        ChecaChecked(chkLotes, byCuantos)
        ChecaChecked(chkSeries, byCuantos)
        ChecaChecked(chkPedimentos, byCuantos)
        If SiAvisaMasDeDos(byCuantos) Then Exit Sub

        ' Stock rows are written before the product's types are recorded in anexoproductos.
        objDeProd.GrabaLasExistencias(cmbAlmacenes, cmbPosiciones, dtgReja, shColCaducidad, elTipo, shColIni, el2oTipo, IdProducto, pbTablaExistencias)

        ' byCuantos is reused as an attempt counter. Up to two lookups are made, with an insert
        ' after each miss. If both lookups miss, inIdAnexo stays 0 and the update below targets Id =
        ' 0.
        byCuantos = 1
        Do
            If AbrirConsulta(dtR, "anexoproductos WHERE Producto = '" & EscapaTexto(pbProducto) & "' LIMIT 1", "*") Then
                inIdAnexo = dtR("Id")
                Exit Do
            Else
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("Producto", pbProducto, "'")
                deBdD.AgregarRegistro(pblDG.cnnBdD, "anexoproductos", True)
            End If
            byCuantos += 1
        Loop While byCuantos <= 2

        ' Starts a new field list; the five AgregaCampo calls below make up the update of the
        ' anexoproductos row.
        deBdD.AddNewEdit()

        ' A color is stored as the Id of its row in v2ee_colorytalla_lista (Tipo 1) whose key
        ' matches the combo text. It is 0 when the box is unchecked or no key matches.
        inIdLista = 0
        If chkColores.Checked Then
            If AbrirConsulta(dtR, "v2ee_colorytalla_lista WHERE Tipo = 1 AND Clave = '" & EscapaTexto(cmbColores.Text) & "' LIMIT 1", "Id") Then
                inIdLista = dtR("Id")
            End If
        End If
        deBdD.AgregaCampo("v2eeColores", inIdLista, Nothing)

        inIdLista = 0
        If chkTallas.Checked Then
            If AbrirConsulta(dtR, "v2ee_colorytalla_lista WHERE Tipo = 2 AND Clave = '" & EscapaTexto(cmbTallas.Text) & "' LIMIT 1", "Id") Then
                inIdLista = dtR("Id")
            End If
        End If
        deBdD.AgregaCampo("v2eeTallas", inIdLista, Nothing)

        ' Lots, series and customs entries are stored as 1/0 flags.
        deBdD.AgregaCampo("v2eeLotes", IIf(chkLotes.Checked, 1, 0), Nothing)
        deBdD.AgregaCampo("v2eeSeries", IIf(chkSeries.Checked, 1, 0), Nothing)
        deBdD.AgregaCampo("v2eePedimentos", IIf(chkPedimentos.Checked, 1, 0), Nothing)

        deBdD.ActualizarRegistro(pblDG.cnnBdD, "anexoproductos", "Id = " & inIdAnexo.ToString)

        objDeProd.MostrarTotales(IdProducto, lblSumaExist, lblDiferencia, lblEnLaReja, lblExistencia, dtgReja, shColIni, 2)

        ' Both message texts come from DameTexto by code.
        jlMsgBox(DameTexto(805, Nothing, Nothing, False, False), DameTexto(313, Nothing, Nothing, False, False), Nothing, MessageBoxIcon.None, 0, 1, 2, True)
    End Sub

    Private Sub chkLotes_CheckedChanged(sender As Object, e As EventArgs) Handles chkLotes.CheckedChanged
        If Not ChecarChecados(chkLotes) Then
            chkLotes.Checked = False
            Exit Sub
        End If

        btnVerLotes.Enabled = chkLotes.Checked
    End Sub

    Private Sub chkSeries_CheckedChanged(sender As Object, e As EventArgs) Handles chkSeries.CheckedChanged
        If Not ChecarChecados(chkSeries) Then
            chkSeries.Checked = False
            Exit Sub
        End If

        btnVerSeries.Enabled = chkSeries.Checked
    End Sub

    Private Sub chkPedimentos_CheckedChanged(sender As Object, e As EventArgs) Handles chkPedimentos.CheckedChanged
        If Not ChecarChecados(chkPedimentos) Then
            chkPedimentos.Checked = False
            Exit Sub
        End If

        btnVerPedimentos.Enabled = chkPedimentos.Checked
    End Sub

    ''' <summary>
    ''' The view buttons pass fixed codes to MostrarLaLista: colors 1, sizes 2, lots 3, series 4,
    ''' customs entries 5.
    ''' </summary>
    Private Sub btnVerColores_Click(sender As Object, e As EventArgs) Handles btnVerColores.Click
        MostrarLaLista(1)
    End Sub

    Private Sub btnVerTallas_Click(sender As Object, e As EventArgs) Handles btnVerTallas.Click
        MostrarLaLista(2)
    End Sub

    Private Sub dtgReja_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgReja.CellContentClick
    End Sub

    Private Sub dtgReja_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dtgReja.ColumnWidthChanged
        ' Saves each new column width under this form's name.
        GrabaTamañoColumnaDGV(Me.Name, dtgReja, e)
    End Sub

    ''' <summary>
    ''' If editing isn't allowed, the edit is ended instead of started. For types up to 2, a
    ''' read-only column beeps and also ends the edit; other types always go to objEdic.
    ''' </summary>
    Private Sub dtgReja_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgReja.CellBeginEdit
        If PosibleEditar() Then
            If elTipo <= 2 Then 'Colores, series, lotes, tallas
                If dtgReja.Columns(dtgReja.CurrentCell.ColumnIndex).ReadOnly Then
                    Beep()
                    dtgReja.EndEdit()
                Else
                    objEdic.IniciaEdicion(e, dtgReja)
                End If
            Else 'Sería pedimentos
                objEdic.IniciaEdicion(e, dtgReja)
            End If
        Else
            dtgReja.EndEdit()
        End If
    End Sub

    Private Sub dtgReja_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dtgReja.CellEndEdit
        ' Totals are recomputed after every finished cell edit so the labels follow the grid.
        objEdic.FinalizaEdicion(dtgReja, e)
        objDeProd.MostrarTotales(IdProducto, lblSumaExist, lblDiferencia, lblEnLaReja, lblExistencia, dtgReja, shColIni, 2)
    End Sub

    Private Sub dtgReja_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dtgReja.CellValidating
    End Sub

    Private Sub dtgReja_DoubleClick(sender As Object, e As EventArgs) Handles dtgReja.DoubleClick
        If Not PosibleEditar() Then
            Exit Sub
        End If

        ' With an empty grid there is no current cell to check, so the handler only beeps.
        If dtgReja.Rows.Count = 0 Then
            Beep()
            dtgReja.EndEdit()
        Else
            If dtgReja.Columns(dtgReja.CurrentCell.ColumnIndex).ReadOnly Then
                Beep()
                dtgReja.EndEdit()
            Else
                ' Enter starts editing the current cell.
                objEdic.xKeyDown(Keys.Enter, dtgReja)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Columns 0 and 1 get the "!" mask, the expiry column gets "F", and every other column gets
    ''' "9". Example: with shColCaducidad = 0 (no expiry), column 0 still gets "!" because the index
    ''' must exceed 1 before the expiry column is compared.
    ''' </summary>
    Private Sub dtgReja_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtgReja.EditingControlShowing
        Dim strMascara As String = "!"
        If dtgReja.CurrentCell.ColumnIndex > 1 Then
            If dtgReja.CurrentCell.ColumnIndex = shColCaducidad Then
                strMascara = "F"
            Else
                strMascara = "9"
            End If
        End If
        objEdic.EditingControlShowing(e, strMascara)
    End Sub

    Private Sub dtgReja_KeyDown(sender As Object, e As KeyEventArgs) Handles dtgReja.KeyDown
        Dim doEdicion As Boolean = True
        ' PageUp to Down are PageUp, PageDown, End, Home and the arrows. Navigating skips
        ' PosibleEditar, so moving around a read-only grid shows no warning.
        If e.KeyCode < Keys.PageUp Or e.KeyCode > Keys.Down Then doEdicion = PosibleEditar()

        If doEdicion Then
            ' Insert is refused for types up to 2.
            If e.KeyCode = Keys.Insert And elTipo <= 2 Then
                Beep()
                dtgReja.EndEdit()
            Else
                ' An empty grid has no current cell, so the key goes to objEdic without the
                ' read-only check.
                If dtgReja.Rows.Count = 0 Then
                    objEdic.xKeyDown(e, dtgReja)
                Else
                    If dtgReja.Columns(dtgReja.CurrentCell.ColumnIndex).ReadOnly Then
                        Beep()
                        dtgReja.EndEdit()
                    Else
                        objEdic.xKeyDown(e, dtgReja)
                    End If
                End If
            End If
        Else
            dtgReja.EndEdit()
        End If
    End Sub

    Private Sub dtgReja_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtgReja.KeyPress
        If PosibleEditar() Then
            If elTipo <= 2 Then 'Colores, series, lotes, tallas
                ' CurrentCell is checked for Nothing here because key presses can arrive when the
                ' grid has no current cell.
                If dtgReja.CurrentCell IsNot Nothing AndAlso dtgReja.Columns(dtgReja.CurrentCell.ColumnIndex).ReadOnly Then
                    Beep()
                    dtgReja.EndEdit()
                Else
                    objEdic.xKeyPress(e, dtgReja)
                End If
            Else 'Sería pedimentos
                objEdic.xKeyPress(e, dtgReja)
            End If
        Else
            dtgReja.EndEdit()
        End If
    End Sub

    Private Sub btnVerLotes_Click(sender As Object, e As EventArgs) Handles btnVerLotes.Click
        MostrarLaLista(3)
    End Sub

    Private Sub btnVerSeries_Click(sender As Object, e As EventArgs) Handles btnVerSeries.Click
        MostrarLaLista(4)
    End Sub

    Private Sub btnVerPedimentos_Click(sender As Object, e As EventArgs) Handles btnVerPedimentos.Click
        MostrarLaLista(5)
    End Sub

    ''' <summary>
    ''' The location list is rebuilt for each warehouse change. Index 0 of the warehouse combo
    ''' counts as no warehouse, so only the grid and totals are refreshed.
    ''' </summary>
    Private Sub cmbAlmacenes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAlmacenes.SelectedIndexChanged
        Dim lgNumAlmacen As Integer

        'Formulamos el almacén
        cmbPosiciones.Items.Clear()

        If Not cmbAlmacenes.SelectedIndex > 0 Then
            ActualizarInfo()
            Exit Sub
        End If

        ' Looks up the selected warehouse's Id by its name in v2ee_almacenes; the Id is then used
        ' to fetch its locations.
        If AbrirConsulta(dtR, CambXXX("v2ee_almacenes WHERE Almacen = 'XXX'", cmbAlmacenes.Text), "Id") Then
            lgNumAlmacen = dtR.Item(0)
        Else
            ActualizarInfo()
            Exit Sub
        End If

        If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " & lgNumAlmacen.ToString, "Ubicacion") Then
            ' "*** Indistinto" takes index 0. Selecting it raises
            ' cmbPosiciones_SelectedIndexChanged, which refreshes the list, and PosibleEditar
            ' treats index 0 as no valid location.
            cmbPosiciones.Items.Add("*** Indistinto")
            Do While dtR.Read
                cmbPosiciones.Items.Add(dtR.Item(0))
            Loop
            cmbPosiciones.SelectedIndex = 0
        Else
            ActualizarInfo()
            Exit Sub
        End If
    End Sub

    Private Sub cmbPosiciones_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPosiciones.SelectedIndexChanged
        ActualizarInfo()
    End Sub

    ''' <summary>
    ''' Redraws the grid for the type held in elTipoBIS, then recomputes the totals.
    ''' </summary>
    Private Sub ActualizarInfo()
        MostrarLaLista(elTipoBIS)
        objDeProd.MostrarTotales(IdProducto, lblSumaExist, lblDiferencia, lblEnLaReja, lblExistencia, dtgReja, shColIni, 2)
    End Sub

    Private Sub btnFiltrar_Click(sender As Object, e As EventArgs) Handles btnFiltrar.Click
        ' Filtering only redraws when the grid already has rows; otherwise it just beeps.
        If dtgReja.Rows.Count > 0 Then
            ActualizarInfo()
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' No line of this form assigns elTipo, el2oTipo, shColCaducidad, shColIni, prCampo or
    ''' pr2oCampo directly. They are only passed to objDeProd calls like this one.
    ''' </summary>
    Private Sub MostrarLaLista(Valor As Byte)
        objDeProd.MostrarEsaLista(Valor, elTipo, elTipoBIS, shColCaducidad, blPuedeEditar, prCampo, el2oTipo, cmbColores, cmbTallas, blMasCols,
                                  dtgReja, shColIni, IdProducto, chkColores, chkTallas, chkLotes, chkSeries, chkPedimentos, pr2oCampo,
                                  cmbAlmacenes, cmbPosiciones, Me.Name, False, False)
    End Sub

    ''' <summary>
    ''' A consulting form is refused silently. Otherwise index 0 of either combo blocks editing, and
    ''' the location is checked only when the warehouse passed, so at most one message appears.
    ''' Passing blAvisar = False suppresses the message. Example: a valid warehouse with "***
    ''' Indistinto" selected returns False with the location message.
    ''' </summary>
    Private Function PosibleEditar(Optional blAvisar As Boolean = True) As Boolean
        If pbConsulta Then Return False

        Dim blResp As Boolean = True
        Dim Mensaje As String

        If cmbAlmacenes.Visible Then
            If cmbAlmacenes.SelectedIndex = 0 Then
                Mensaje = "No se ha elegido un almacén correcto" & vbCrLf
                blResp = False
            End If
        End If

        If blResp Then
            If cmbPosiciones.Visible Then
                If cmbPosiciones.SelectedIndex = 0 Then
                    Mensaje &= "No ha indicado una ubicación correcta" & vbCrLf
                    blResp = False
                End If
            End If
        End If

        If blAvisar And Mensaje <> Nothing Then jlMsgBox(Mensaje, DameTexto(69, Nothing, Nothing, False, False), Nothing, MessageBoxIcon.Error, 0, 1, 2, True)

        Return blResp
    End Function

    Private Sub frmDelProducto_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' A new deFormularios is built for every mouse-down and given the event so the form can be
        ' resized.
        Dim deForms As New pelmeDex.deFormularios
        deForms.Formulario = Me
        deForms.Redimensionar(e)
    End Sub
End Class
