''' <summary>
''' Edits one product's stock split by up to two reference kinds, coded 1 Color, 2 Talla, 3 Lote, 4
''' Serie and 5 Pedimento as the grid headers name them, in the grid dtgReja, optionally narrowed to
''' a warehouse and position. Load reads which kinds are configured and which the product already
''' uses from anexoproductos. MostrarLaLista then builds the grid: the first kind gives the rows,
''' the second kind gives pairs of hidden-Id and value columns, or a single Existencia column when
''' only one kind is chosen, and BuscarExistencias fills the values through ExistenciasVariadas. The
''' fields elTipo, el2oTipo and shColIni are shared by the grid routines, so MostrarLaLista must run
''' before editing, summing or saving. Cell editing goes to clsEditarDelProd, gated by
''' PosibleEditar, and btnGrabar writes the grid back as stock records and stores the chosen kinds
''' in anexoproductos.
''' </summary>
Public Class frmDelProducto
    ''' <summary>
    ''' Edit helper for the grid; Load gives it IdProducto, RenglonesDesdeExistencias sets
    ''' EditandoQue, and the grid's edit, key and editing-control events are passed to it.
    ''' </summary>
    Dim objEdic As New clsEditarDelProd
    ''' <summary>
    ''' Reader shared by most queries in the form; each new AbrirConsulta on it replaces the
    ''' previous result, so nested lookups use another reader (dtA in Load, a local one in
    ''' ColumnasDesdeCatalogo).
    ''' </summary>
    Dim dtR As Odbc.OdbcDataReader = Nothing
    ''' <summary>
    ''' Set True only when ColumnasDesdeCatalogo or ColumnasDesdeExistencias adds second-kind
    ''' columns; MostrarLaLista resets it to False just before.
    ''' </summary>
    Dim blMasCols As Boolean
    ''' <summary>
    ''' False while Load runs, True once Load has finished.
    ''' </summary>
    Dim blEditar As Boolean
    ''' <summary>
    ''' Set True by MostrarLaLista, then, for each grid row, BuscarExistencias sets it to whether
    ''' shColIni is above 1.
    ''' </summary>
    Dim blPuedeEditar As Boolean
    ''' <summary>
    ''' Kind giving the grid rows: 1 Color, 2 Talla, 3 Lote, 4 Serie, any other value Pedimento;
    ''' kinds 1 and 2 come from catalogue lists, the others from existing stock.
    ''' </summary>
    Dim elTipo As Byte
    ''' <summary>
    ''' Second kind giving the value columns, or 0 when only one kind is checked; chosen by
    ''' ComparaElTipo2.
    ''' </summary>
    Dim el2oTipo As Byte
    ''' <summary>
    ''' Copy of elTipo kept by MostrarLaLista so ActualizarInfo can rebuild the same list after a
    ''' filter change.
    ''' </summary>
    Dim elTipoBIS As Byte
    ''' <summary>
    ''' Id in productos for pbProducto; stays 0 if the Clave is not found, and the stock queries and
    ''' writes use it.
    ''' </summary>
    Dim IdProducto As Integer = 0
    ''' <summary>
    ''' Index of the first value column; value columns follow at every second index, each preceded
    ''' by a hidden column whose header text is the second kind's reference Id.
    ''' </summary>
    Dim shColIni As Short
    Dim shColCaducidad As Short             'Columna donde está la caducidad, si vale cero indica que NO hay caducidad
    ''' <summary>
    ''' Set by RenglonesDesdeExistencias to IdRefLote, IdRefSerie or IdRefPedimento according to
    ''' elTipo.
    ''' </summary>
    Dim prCampo As String                   'Es el campo Id de la tabla de Existencias
    ''' <summary>
    ''' Same choice as prCampo but made from el2oTipo, used by ColumnasDesdeExistencias.
    ''' </summary>
    Dim pr2oCampo As String
    ''' <summary>
    ''' Product Clave; Load reads it to find the product, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Public pbProducto As String
#Region "De los Claves y Chks"
    ''' <summary>
    ''' Enables or disables the combo and, when enabling, fills it with the Clave values of
    ''' v2ee_colorytalla_lista rows of the given Tipo (1 for colours, 2 for tallas), sorted by
    ''' Clave.
    ''' </summary>
    Private Sub CargarClaves(Valor As Boolean, elCombo As ComboBox, elValor As Byte)
        elCombo.Enabled = Valor
        If Valor Then
            elCombo.Enabled = True
            AbrirDataCombo(elCombo, "v2ee_colorytalla_lista WHERE Tipo = " & elValor.ToString & " ORDER BY Clave", "Clave")
        End If
    End Sub
#End Region
#Region "Controles"
    ''' <summary>
    ''' Disposing the form raises Disposed, which closes the database and saves the form position.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up filters, title, the five kind checkboxes and the first grid. Order matters: the
    ''' database is opened first, checkbox handlers run before saved settings are applied, and
    ''' MostrarLaLista runs only after the saved kinds are checked so ComparaElTipo2 can see them.
    ''' </summary>
    Private Sub frmDelProducto_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim deFormularios As New pelmeDex.deFormularios
        Dim blConAlmacenes As Boolean = False
        Dim blConPosiciones As Boolean = False

        blEditar = False
        Me.BackColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
        ' Opens the database used by every query below; frmDelProducto_Disposed closes it.
        AbrirBdD(True)
        ' Warehouse and position filters exist only when V2EEUbicaciones is configured; each then
        ' also needs its own setting.
        If LeeDato("V2EEUbicaciones", "configura") Then
            If LeeDato("V2EEAlmacenes", "configura") Then
                Label4.Visible = True
                ' Index 0 means no warehouse chosen; PosibleEditar refuses edits while it is
                ' selected.
                cmbAlmacenes.Items.Add("*** Indistinto")
                If AbrirConsulta(dtR, "v2ee_almacenes ORDER BY Almacen", "Almacen") Then
                    While dtR.Read
                        cmbAlmacenes.Items.Add(dtR(0))
                    End While
                End If
                cmbAlmacenes.SelectedIndex = 0
                cmbAlmacenes.Visible = True
                blConAlmacenes = True
            End If
            If LeeDato("V2EEPosiciones", "configura") Then
                ' blConAlmacenes tells whether a warehouse filter exists. With one, positions are
                ' loaded per warehouse in cmbAlmacenes_SelectedIndexChanged. Without it, all
                ' positions are listed here.
                If Not blConAlmacenes Then
                    cmbPosiciones.Items.Add("*** Indistinto")
                    If AbrirConsulta(dtR, "v2ee_ubicaciones ORDER BY Ubicacion", "Ubicacion") Then
                        While dtR.Read
                            cmbPosiciones.Items.Add(dtR(0))
                        End While
                    End If
                    cmbPosiciones.SelectedIndex = 0
                End If
                ' The positions combo is shown even when its items are filled later from the
                ' warehouse choice.
                Label5.Visible = True
                cmbPosiciones.Visible = True
                blConPosiciones = True
            End If
        End If
        ' Filtrar is shown only when at least one filter combo exists.
        btnFiltrar.Visible = blConAlmacenes Or blConPosiciones
        ' The title becomes its existing text, then the Clave between spaces, then the
        ' description.
        If AbrirConsulta(dtR, "productos WHERE Clave = '" & SqlTexto(pbProducto) & "' LIMIT 1", "Descrip, Id") Then
            IdProducto = dtR("Id")
            lblTitulo.Text += (Space(1) & pbProducto & Space(1)) + dtR("Descrip")
        End If
        ' objEdic needs the product Id before any cell edit reaches it.
        objEdic.IdProducto = IdProducto
        btnGrabar.BackColor = Me.BackColor
        btnVerColores.BackColor = Me.BackColor
        btnVerTallas.BackColor = Me.BackColor
        btnVerLotes.BackColor = Me.BackColor
        btnVerSeries.BackColor = Me.BackColor
        btnVerPedimentos.BackColor = Me.BackColor
        btnFiltrar.BackColor = Me.BackColor
        ' Restores the position saved by GrabarCoordenadas when the form was last disposed.
        deFormularios.LeerCoordenadas(Me, pblDG.cArchivoCoordenadas)

        ' For each kind, if configured the checkbox is enabled and its CheckedChanged handler is
        ' run once so the combo and Ver button match the still-unchecked box; if not, the checkbox
        ' and its controls are hidden, which also keeps it out of ChecaChecked counts.
        Dim lgUsarColores As Boolean = deBdD.LeeDato("V2EEColores", pblDG.cnnBdD, "configura")     'Por Config colores
        If lgUsarColores Then
            chkColores.Enabled = lgUsarColores
            ' Fills cmbColores from the Tipo 1 lists before the handler runs.
            CargarClaves(lgUsarColores, cmbColores, 1)
            chkColores_CheckedChanged(sender, e)
        Else
            chkColores.Visible = False
            btnVerColores.Visible = False
            cmbColores.Visible = False
        End If
        Dim lgUsarTallas As Boolean = deBdD.LeeDato("V2EETallas", pblDG.cnnBdD, "configura")        'Por Config tallas
        If lgUsarTallas Then
            chkTallas.Enabled = lgUsarTallas
            CargarClaves(lgUsarTallas, cmbTallas, 2)
            chkTallas_CheckedChanged(sender, e)
        Else
            chkTallas.Visible = False
            cmbTallas.Visible = False
            btnVerTallas.Visible = False
        End If
        Dim lgUsarLotes As Boolean = deBdD.LeeDato("V2EELotes", pblDG.cnnBdD, "configura")        'Por Config lotes
        If lgUsarLotes Then
            chkLotes.Enabled = lgUsarLotes
            chkLotes_CheckedChanged(sender, e)
        Else
            chkLotes.Visible = False
            btnVerLotes.Visible = False
        End If
        Dim lgUsarSeries As Boolean = deBdD.LeeDato("V2EESeries", pblDG.cnnBdD, "configura")        'Por Config series
        If lgUsarSeries Then
            chkSeries.Enabled = lgUsarSeries
            chkSeries_CheckedChanged(sender, e)
        Else
            chkSeries.Visible = False
            btnVerSeries.Visible = False
        End If
        Dim lgUsarPedimentos As Boolean = deBdD.LeeDato("V2EEPedimentos", pblDG.cnnBdD, "configura")        'Por Config pedimentos
        If lgUsarPedimentos Then
            chkPedimentos.Enabled = lgUsarPedimentos
            chkPedimentos_CheckedChanged(sender, e)
        Else
            chkPedimentos.Visible = False
            btnVerPedimentos.Visible = False
        End If
        Dim bien As Byte = 0
        ' Applies the kinds saved for the product. Colours and tallas are stored as a list Id, any
        ' value above 0 counting as checked, the others as the flag 1. Setting Checked fires the
        ' handlers, which enforce the two-kind limit. bien ends as the first checked kind in the
        ' order colour, talla, lote, serie, pedimento; for example tallas and series saved gives
        ' bien = 2, so tallas become the rows and series the columns.
        If AbrirConsulta(dtR, "anexoproductos WHERE Producto = '" & SqlTexto(pbProducto) & "' LIMIT 1", "v2eeColores, v2eeTallas, v2eeLotes, v2eeSeries, v2eePedimentos") Then
            Dim dtA As Odbc.OdbcDataReader = Nothing
            If chkColores.Enabled Then
                chkColores.Checked = dtR!v2eeColores > 0
                If chkColores.Checked Then
                    bien = 1
                    ' A separate reader dtA is used so dtR still holds the anexoproductos row for
                    ' the later fields.
                    If AbrirConsulta(dtA, "v2ee_colorytalla_lista WHERE Id = " & dtR!v2eeColores.ToString & " LIMIT 1", "*") Then
                        cmbColores.Text = dtA!Clave
                    End If
                End If
            End If
            If chkTallas.Enabled Then
                chkTallas.Checked = dtR!v2eeTallas > 0
                If chkTallas.Checked Then
                    If bien = 0 Then
                        bien = 2
                    End If
                    If AbrirConsulta(dtA, "v2ee_colorytalla_lista WHERE Id = " & dtR!v2eeTallas.ToString & " LIMIT 1", "*") Then
                        cmbTallas.Text = dtA!Clave
                    End If
                End If
            End If
            If chkLotes.Enabled Then
                chkLotes.Checked = dtR!v2eeLotes = 1
                If bien = 0 And chkLotes.Checked Then
                    bien = 3
                End If
            End If
            If chkSeries.Enabled Then
                chkSeries.Checked = dtR!v2eeSeries = 1
                If bien = 0 And chkSeries.Checked Then
                    bien = 4
                End If
            End If
            If chkPedimentos.Enabled Then
                chkPedimentos.Checked = dtR!V2EEPedimentos = 1
                If bien = 0 And chkPedimentos.Checked Then
                    bien = 5
                End If
            End If
        End If
        ' Builds the grid with the leading kind as rows.
        If bien > 0 Then
            MostrarLaLista(bien)
        End If
        ' After this count bien is above zero exactly when some kind is checked, and then the kind
        ' checkboxes and combos are disabled for the rest of this form's life.
        If chkColores.Checked Then
            bien += 1
        End If
        If chkTallas.Checked Then
            bien += 1
        End If
        If chkLotes.Checked Then
            bien += 1
        End If
        If chkSeries.Checked Then
            bien += 1
        End If
        If chkPedimentos.Checked Then
            bien += 1
        End If
        If bien > 0 Then
            chkColores.Enabled = False
            chkTallas.Enabled = False
            chkLotes.Enabled = False
            chkSeries.Enabled = False
            chkPedimentos.Enabled = False
            cmbColores.Enabled = False
            cmbTallas.Enabled = False
        End If
        ' Totals come last because they read the grid MostrarLaLista built.
        MostrarTotales()
        blEditar = True
    End Sub

    ''' <summary>
    ''' Runs for Cancelar and any other disposal; saves the form position for the next Load.
    ''' </summary>
    Private Sub frmDelProducto_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        CierraBdD()
        Dim deForms As New pelmeDex.deFormularios
        deForms.GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)
    End Sub

    Private Sub frmDelProducto_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim clsF As New pelmeDex.deFormularios
        clsF.Formulario = Me
        clsF.MoverFormulario(e)
    End Sub
#End Region
#Region "De los Chks"
    ''' <summary>
    ''' Counts the visible checked kind boxes, warns through SiAvisaMasDeDos when more than two are
    ''' checked, empties and hides the grid when none are, and returns True for a count of 0, 1 or
    ''' 2.
    ''' </summary>
    Private Function ChecarChecados(elCheck As CheckBox) As Boolean
        Dim byNumChecados As Byte = 0
        ChecaChecked(chkColores, byNumChecados)
        ChecaChecked(chkTallas, byNumChecados)
        ChecaChecked(chkLotes, byNumChecados)
        ChecaChecked(chkSeries, byNumChecados)
        ChecaChecked(chkPedimentos, byNumChecados)
        SiAvisaMasDeDos(byNumChecados)
        If byNumChecados = 0 Then
            dtgReja.Rows.Clear()
            dtgReja.Columns.Clear()
            dtgReja.Visible = False
        End If
        Return byNumChecados <= 2
    End Function
    ''' <summary>
    ''' When the new state stays within two kinds, the combo and Ver button follow the box;
    ''' otherwise the box is unchecked, which raises this handler again with the count back at two.
    ''' </summary>
    Private Sub chkColores_CheckedChanged(sender As Object, e As EventArgs) Handles chkColores.CheckedChanged
        If ChecarChecados(chkColores) Then
            cmbColores.Enabled = chkColores.Checked
            btnVerColores.Enabled = cmbColores.Enabled
        Else
            chkColores.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule as chkColores_CheckedChanged, for tallas.
    ''' </summary>
    Private Sub chkTallas_CheckedChanged(sender As Object, e As EventArgs) Handles chkTallas.CheckedChanged
        If ChecarChecados(chkTallas) Then
            cmbTallas.Enabled = chkTallas.Checked
            btnVerTallas.Enabled = cmbTallas.Enabled
        Else
            chkTallas.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Adds one to byValor, passed by reference, for a box that is both visible and checked; hidden
    ''' boxes, whose kind is not configured, never count.
    ''' </summary>
    Private Sub ChecaChecked(ByVal elCheck As CheckBox, ByRef byValor As Byte)
        If elCheck.Visible And elCheck.Checked Then
            byValor += 1
        End If
    End Sub
    ''' <summary>
    ''' Returns True, after a beep and an alert, only when more than two kinds are counted; two or
    ''' fewer return False with no message.
    ''' </summary>
    Private Function SiAvisaMasDeDos(ByVal byCuantos As Byte) As Boolean
        SiAvisaMasDeDos = False
        If byCuantos > 2 Then
            SiAvisaMasDeDos = True
            Beep()
            jlMsgBox("Fueron marcadas más de dos tipos de referencias. No es posible manejar más de dos, por producto", "Alerta")
        End If
    End Function
#End Region
#Region "De la Reja"
    ''' <summary>
    ''' Saves only when PosibleEditar allows and no more than two kinds are checked: first the grid
    ''' stock, then the product's anexoproductos row, found or created, updated with the chosen
    ''' kinds, then totals and a confirmation message.
    ''' </summary>
    Private Sub btnGrabar_Click(sender As Object, e As EventArgs) Handles btnGrabar.Click
        If PosibleEditar() Then
            Dim bien As Byte
            Dim Id As Integer = 0
            Dim Ref As Integer = 0

            bien = 0
            ChecaChecked(chkColores, bien)
            ChecaChecked(chkTallas, bien)
            ChecaChecked(chkLotes, bien)
            ChecaChecked(chkSeries, bien)
            ChecaChecked(chkPedimentos, bien)

            If Not SiAvisaMasDeDos(bien) Then
                GrabaLasExistencias()
                ' The loop runs at most twice: look up the anexoproductos row and, if it is
                ' missing, insert one holding only Producto and look again.
                bien = 1
                Do
                    If AbrirConsulta(dtR, "anexoproductos WHERE Producto = '" & SqlTexto(pbProducto) & "' LIMIT 1", "*") Then
                        Id = dtR!Id
                        Exit Do
                    Else
                        deBdD.AddNewEdit()
                        deBdD.AgregaCampo("Producto", pbProducto, "'")
                        deBdD.AgregarRegistro(pblDG.cnnBdD, "anexoproductos")
                    End If
                    bien += 1
                Loop Until bien > 2
                ' Fields added from here up to ActualizarRegistro make up the update of that row.
                deBdD.AddNewEdit()
                Ref = 0
                ' Colours and tallas are saved as the Id of the list whose Clave is in the combo,
                ' or 0 when the box is unchecked or no list of that Tipo has that Clave.
                If chkColores.Checked Then
                    If AbrirConsulta(dtR, "v2ee_colorytalla_lista WHERE Tipo = 1 AND Clave = '" & SqlTexto(cmbColores.Text) & "' LIMIT 1", "Id") Then
                        Ref = dtR!Id
                    End If
                End If
                deBdD.AgregaCampo("v2eeColores", Ref, vbNullString)
                Ref = 0
                If chkTallas.Checked Then
                    If AbrirConsulta(dtR, "v2ee_colorytalla_lista WHERE Tipo = 2 AND Clave = '" & SqlTexto(cmbTallas.Text) & "' LIMIT 1", "Id") Then
                        Ref = dtR!Id
                    End If
                End If
                deBdD.AgregaCampo("v2eeTallas", Ref, vbNullString)
                ' Lotes, series and pedimentos are saved as 1 or 0 flags, matching the = 1 tests
                ' in Load.
                deBdD.AgregaCampo("v2eeLotes", IIf(chkLotes.Checked, 1, 0), vbNullString)
                deBdD.AgregaCampo("v2eeSeries", IIf(chkSeries.Checked, 1, 0), vbNullString)
                deBdD.AgregaCampo("v2eePedimentos", IIf(chkPedimentos.Checked, 1, 0), vbNullString)
                ' Targets the row by the Id found in the loop above.
                deBdD.ActualizarRegistro(pblDG.cnnBdD, "anexoproductos", "Id = " & Id.ToString)
                MostrarTotales()
                jlMsgBox(DameTexto(805), DameTexto(313))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same two-kind rule; these kinds have no combo, so only the Ver button follows the box.
    ''' </summary>
    Private Sub chkLotes_CheckedChanged(sender As Object, e As EventArgs) Handles chkLotes.CheckedChanged
        If ChecarChecados(chkLotes) Then
            btnVerLotes.Enabled = chkLotes.Checked
        Else
            chkLotes.Checked = False
        End If
    End Sub
    Private Sub chkSeries_CheckedChanged(sender As Object, e As EventArgs) Handles chkSeries.CheckedChanged
        If ChecarChecados(chkSeries) Then
            btnVerSeries.Enabled = chkSeries.Checked
        Else
            chkSeries.Checked = False
        End If
    End Sub
    Private Sub chkPedimentos_CheckedChanged(sender As Object, e As EventArgs) Handles chkPedimentos.CheckedChanged
        If ChecarChecados(chkPedimentos) Then
            btnVerPedimentos.Enabled = chkPedimentos.Checked
        Else
            chkPedimentos.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Ver buttons rebuild the grid with that kind as the rows.
    ''' </summary>
    Private Sub btnVerColores_Click(sender As Object, e As EventArgs) Handles btnVerColores.Click
        MostrarLaLista(1)
    End Sub
    Private Sub btnVerTallas_Click(sender As Object, e As EventArgs) Handles btnVerTallas.Click
        MostrarLaLista(2)
    End Sub
    ''' <summary>
    ''' Returns by reference the stock ExistenciasVariadas reports for this product and the given
    ''' reference, warehouse and position Ids.
    ''' </summary>
    Private Sub ObtenerExistenciaEx(ByRef Existencia As Double, IdRefColor As Integer, IdRefTalla As Integer, IdRefLote As Integer, IdRefSerie As Integer, IdRefPedimento As Integer, IdAlmacen As Integer, IdUbicacion As Integer)
        Dim jdEx As New ExistenciasVariadas
        Existencia = jdEx.ObtenerExistenciaEx(IdProducto, IdRefColor, IdRefTalla, IdRefLote, IdRefSerie, IdRefPedimento, IdAlmacen, IdUbicacion)
    End Sub

    Private Sub dtgReja_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgReja.CellContentClick

    End Sub

    ''' <summary>
    ''' Stores the new width under the form name so LeerTamañosDGV can restore it when the grid is
    ''' rebuilt.
    ''' </summary>
    Private Sub dtgReja_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dtgReja.ColumnWidthChanged
        GrabaTamañoColumnaDGV(Me.Name, dtgReja, e)
    End Sub
    ''' <summary>
    ''' Edits start only when PosibleEditar allows. On colour and talla grids read-only columns (Id,
    ''' Color or Talla, sample) are refused with a beep; on lote, serie and pedimento grids the edit
    ''' goes to objEdic without the read-only check.
    ''' </summary>
    Private Sub dtgReja_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgReja.CellBeginEdit
        If PosibleEditar() Then
            If elTipo <= 2 Then
                If dtgReja.Columns.Item(dtgReja.CurrentCell.ColumnIndex).ReadOnly Then
                    Beep()
                    dtgReja.EndEdit()
                Else
                    objEdic.IniciaEdicion(e, dtgReja)
                End If
            Else
                objEdic.IniciaEdicion(e, dtgReja)
            End If
        Else
            dtgReja.EndEdit()
        End If
    End Sub
    ''' <summary>
    ''' Totals refresh after each edit so lblEnLaReja shows the new grid sum.
    ''' </summary>
    Private Sub dtgReja_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dtgReja.CellEndEdit
        objEdic.FinalizaEdicion(dtgReja, e)
        MostrarTotales()
    End Sub

    Private Sub dtgReja_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dtgReja.CellValidating

    End Sub
    ''' <summary>
    ''' Double-click on a writable cell acts like pressing Enter through objEdic; with no rows, or
    ''' on a read-only column, it only beeps.
    ''' </summary>
    Private Sub dtgReja_DoubleClick(sender As Object, e As EventArgs) Handles dtgReja.DoubleClick
        If PosibleEditar() Then
            If dtgReja.Rows.Count > 0 Then
                If dtgReja.Columns.Item(dtgReja.CurrentCell.ColumnIndex).ReadOnly Then
                    Beep()
                    dtgReja.EndEdit()
                Else
                    objEdic.xKeyDown(Keys.Enter, dtgReja)
                End If
            Else
                Beep()
                dtgReja.EndEdit()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Chooses the input code passed to objEdic: "!" for columns 0 and 1, "F" for the caducidad
    ''' column and "9" for any other column. When shColCaducidad is 0 no column above 1 matches it,
    ''' so all later columns get "9".
    ''' </summary>
    Private Sub dtgReja_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtgReja.EditingControlShowing
        Dim st As String = "!"
        If dtgReja.CurrentCell.ColumnIndex > 1 Then
            If dtgReja.CurrentCell.ColumnIndex = shColCaducidad Then
                st = "F"
            Else
                st = "9"
            End If
        End If
        objEdic.EditingControlShowing(e, st)
    End Sub
    ''' <summary>
    ''' Keys PageUp through Down (PageUp, PageDown, End, Home and the arrows) skip PosibleEditar, so
    ''' moving around needs no filter or stock and shows no warning. Insert is refused on colour and
    ''' talla grids, whose rows come from the catalogue. With no rows the key goes straight to
    ''' objEdic, since there is no current cell whose column could be checked.
    ''' </summary>
    Private Sub dtgReja_KeyDown(sender As Object, e As KeyEventArgs) Handles dtgReja.KeyDown
        Dim blPos As Boolean = True
        If e.KeyCode < Keys.PageUp Or e.KeyCode > Keys.Down Then blPos = PosibleEditar()
        If blPos Then
            If e.KeyCode = Keys.Insert And elTipo <= 2 Then
                Beep()
                dtgReja.EndEdit()
            Else
                If dtgReja.Rows.Count = 0 Then
                    objEdic.xKeyDown(e, dtgReja)
                Else
                    If dtgReja.Columns.Item(dtgReja.CurrentCell.ColumnIndex).ReadOnly Then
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
    ''' <summary>
    ''' Same gating as CellBeginEdit, applied to typed characters.
    ''' </summary>
    Private Sub dtgReja_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtgReja.KeyPress
        If PosibleEditar() Then
            If elTipo <= 2 Then
                If dtgReja.Columns.Item(dtgReja.CurrentCell.ColumnIndex).ReadOnly Then
                    Beep()
                    dtgReja.EndEdit()
                Else
                    objEdic.xKeyPress(e, dtgReja)
                End If
            Else
                objEdic.xKeyPress(e, dtgReja)
            End If
        Else
            dtgReja.EndEdit()
        End If
    End Sub
    ''' <summary>
    ''' Adds jlVal of every value column, from shColIni stepping by 2, over all rows. Example: a
    ''' colour grid with two tallas as second kind has columns 0 to 6 and shColIni 4, so it sums
    ''' columns 4 and 6 and skips the hidden Id columns 3 and 5.
    ''' </summary>
    Private Function SumaLasExistencias() As Double
        Dim dbSuma As Double = 0
        Dim I As Integer
        Dim intCol As Short
        For I = 0 To dtgReja.Rows.Count - 1
            For intCol = shColIni To dtgReja.Columns.Count - 1 Step 2
                dbSuma += jlVal(dtgReja.Item(intCol, I).Value)
            Next intCol
        Next I
        Return dbSuma
    End Function
    ''' <summary>
    ''' lblSumaExist gets the product stock from ExistenciasVariadas with every reference, warehouse
    ''' and position Id at 0, lblDiferencia is lblExistencia minus that, and lblEnLaReja is the
    ''' current grid sum.
    ''' </summary>
    Private Sub MostrarTotales()
        Dim clsExisV As New ExistenciasVariadas
        lblSumaExist.Text = clsExisV.ObtenerExistenciaEx(IdProducto, 0, 0, 0, 0, 0, 0, 0)
        lblDiferencia.Text = jlVal(lblExistencia.Text) - jlVal(lblSumaExist.Text)
        lblEnLaReja.Text = SumaLasExistencias()
    End Sub
#End Region
#Region "De los Sub Menus"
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
    ''' Reloads the position list for the chosen warehouse with "*** Indistinto" first; selecting
    ''' index 0 then raises cmbPosiciones_SelectedIndexChanged, which refreshes the grid. When no
    ''' real warehouse is chosen, or the warehouse or position query returns False, the grid is
    ''' refreshed here with the position list left empty.
    ''' </summary>
    Private Sub cmbAlmacenes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAlmacenes.SelectedIndexChanged
        cmbPosiciones.Items.Clear()
        If cmbAlmacenes.SelectedIndex > 0 Then
            If AbrirConsulta(dtR, CambXXX("v2ee_almacenes WHERE Almacen = 'XXX'", SqlTexto(cmbAlmacenes.Text)), "Id") Then
                Dim inIdAlmacen As Integer = dtR(0)
                If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " & inIdAlmacen.ToString, "Ubicacion") Then
                    cmbPosiciones.Items.Add("*** Indistinto")
                    While dtR.Read
                        cmbPosiciones.Items.Add(dtR(0))
                    End While
                    cmbPosiciones.SelectedIndex = 0
                Else
                    ActualizarInfo()
                End If
            Else
                ActualizarInfo()
            End If
        Else
            ActualizarInfo()
        End If
    End Sub
    Private Sub cmbPosiciones_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPosiciones.SelectedIndexChanged
        ActualizarInfo()
    End Sub
#End Region
#Region "Renglones"
    ''' <summary>
    ''' Builds rows for kinds 3 to 5 from existing stock: one row per reference name of that Tipo
    ''' the product has stock for. Column 0 holds the reference Id (the prCampo value, not the stock
    ''' row Id), column 1 the name, and column 2 the caducidad when its setting is on.
    ''' </summary>
    Private Sub RenglonesDesdeExistencias()
        ' Stock field for the kind: 3 IdRefLote, 4 IdRefSerie, any other IdRefPedimento.
        prCampo = IIf(elTipo = 3, "IdRefLote", IIf(elTipo = 4, "IdRefSerie", "IdRefPedimento"))
        objEdic.EditandoQue = elTipo
        Dim blCad As Boolean
        Dim stConfig As String
        If elTipo = 3 Then
            stConfig = "V2EELotesCaduca"
        ElseIf elTipo = 4 Then
            stConfig = "V2EESeriesCaduca"
        Else
            stConfig = "V2EEPedimentosCaduca"
        End If
        ' Each kind has its own caducidad setting; when on, the Caducidad column becomes column 2.
        blCad = deBdD.LeeDato(stConfig, pblDG.cnnBdD, "configura")
        dtgReja.Columns.Clear()
        dtgReja.Rows.Clear()
        With dtgReja
            .RowTemplate.Height = 50
            .Font = New Font("Microsoft Sans Serif", 20)
            .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
            .Columns.Add("ColId", "Id")
            .Columns("ColId").Visible = False
            .Columns("ColId").ReadOnly = True
            .Columns.Add("ColReferencia", IIf(elTipo = 3, "Lote", IIf(elTipo = 4, "Serie", "Pedimento")))
            ' shColIni is 1 or 2 here; MostrarLaLista then adds the value columns after it.
            shColIni = 1
            ' With caducidad shColIni and shColCaducidad become 2, so a single-kind grid ends with
            ' Existencia at column 3; without it Existencia is column 2.
            If blCad Then
                shColIni = 2
                shColCaducidad = shColIni
                .Columns.Add("ColCaducidad", "Caducidad")
                .Columns("ColCaducidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("ColCaducidad").DefaultCellStyle.Format = "dd/MMM/yyyy"
            End If
            If AbrirConsulta(dtR, "v2ee_existenciaexterna AS Exis LEFT JOIN v2ee_referencias AS Ref ON Exis." & prCampo & " = Ref.Id" _
                             & " WHERE Exis.IdProducto = " & IdProducto.ToString & " AND Exis." & prCampo & " > 0 AND Ref.Tipo = " & elTipo.ToString _
                             & " GROUP BY Ref.Referencia", "Exis.Id, Ref.Referencia, Exis.Existencia, Exis.Caducidad, Exis." & prCampo) Then
                While dtR.Read
                    With dtgReja
                        Dim intRC As Short
                        .RowCount += 1
                        intRC = .RowCount - 1
                        .Item(0, intRC).Value = dtR(prCampo)

                        .Item(1, intRC).Value = dtR("Referencia")
                        If blCad Then
                            ' Valid dates are shown as dd/MMM/yyyy; anything else is copied as
                            ' read.
                            If IsDate(dtR("Caducidad")) Then
                                .Item(2, intRC).Value = Format(DateValue(dtR("Caducidad")), "dd/MMM/yyyy")
                            Else
                                .Item(2, intRC).Value = dtR("Caducidad")
                            End If
                        End If
                    End With
                End While
            End If
        End With
    End Sub
    ''' <summary>
    ''' Builds rows for kinds 1 and 2 from the catalogue list whose Clave is in cmbColores or
    ''' cmbTallas. Rows hold the reference Id and name, both read-only, plus a sample column for
    ''' colours. If the list is not found the grid stays empty and shColIni stays 0.
    ''' </summary>
    Private Sub RenglonesDesdeCatalogo()
        Dim inIdLista As Integer = 0
        'Cargar los colores
        Dim stClave As String
        If elTipo = 1 Then
            stClave = cmbColores.Text
        ElseIf elTipo = 2 Then
            stClave = cmbTallas.Text
        End If
        dtgReja.Columns.Clear()
        dtgReja.Rows.Clear()
        shColIni = 0
        ' Finds the list Id for the Clave; its references are then read through v2ee_colorytalla,
        ' sorted by name.
        If AbrirConsulta(dtR, "v2ee_colorytalla_lista WHERE Tipo = " & elTipo.ToString & " AND Clave = '" & SqlTexto(stClave) & "' LIMIT 1", "Id") Then
            inIdLista = dtR("Id")

            Dim stFrom As String = "v2ee_colorytalla AS CoT LEFT JOIN v2ee_referencias AS Ref ON CoT.IdReferencia = Ref.Id" _
                                & " WHERE CoT.IdLista = " & inIdLista.ToString & " ORDER BY Ref.Referencia"
            Dim stColsSelect As String = "Ref.Id, Ref.Referencia"
            blMasCols = False
            If elTipo = 1 Then
                stColsSelect += ", MuestraColor"
            End If
            dtgReja.Columns.Clear
            dtgReja.Rows.Clear
            If AbrirConsulta(dtR, stFrom, stColsSelect) Then
                Dim intCol As Short
                With dtgReja
                    .RowTemplate.Height = 50
                    .Font = New Font("Microsoft Sans Serif", 20)
                    .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
                    .RowsDefaultCellStyle.BackColor = Color.White
                    .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
                    .Columns.Add("ColId", "Id")
                    .Columns("ColId").Visible = False
                    .Columns("ColId").ReadOnly = True
                    .Columns.Add("ColTalla", IIf(elTipo = 1, "Color", "Talla"))
                    .Columns("ColTalla").ReadOnly = True
                    ' Colours get a read-only sample column, so shColIni is 2 for colours and 1
                    ' for tallas.
                    If elTipo = 1 Then
                        intCol = 2
                        .Columns.Add("ColMuestra", Space(1))
                        .Columns("ColMuestra").ReadOnly = True
                    Else
                        intCol = 1
                    End If
                    shColIni = intCol
                    While dtR.Read
                        Dim intRC As Short
                        .RowCount += 1
                        intRC = .RowCount - 1
                        .Item(0, intRC).Value = dtR("Id")
                        .Item(1, intRC).Value = dtR("Referencia")
                        If elTipo = 1 Then
                            ' MuestraColor is turned from a Win32 colour value into the cell back
                            ' colour; the value -9 leaves the cell uncoloured.
                            If dtR(2) <> -9 Then
                                .Item(2, intRC).Style.BackColor = ColorTranslator.FromWin32(dtR(2))
                            End If
                        End If
                    End While
                End With
            End If

        End If
    End Sub
#End Region
#Region "Columnas"
    'Tipo de Datos para las columnas de NO Catalogo
    Private Sub ComparaElTipo2(ByVal elCheck As CheckBox, ByVal CualEs As Byte)
        ' Sets el2oTipo to CualEs when the box is checked, its kind is not elTipo and no second
        ' kind is set yet; calls run in kind order, so the lowest checked kind other than elTipo
        ' wins. Example: elTipo 3 with lotes and colours checked gives el2oTipo 1.
        If el2oTipo = 0 Then
            If elCheck.Checked Then
                If elTipo <> CualEs Then
                    el2oTipo = CualEs
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the grid for the last shown kind and refreshes totals; used after warehouse,
    ''' position or Filtrar changes.
    ''' </summary>
    Private Sub ActualizarInfo()
        MostrarLaLista(elTipoBIS)
        MostrarTotales()
    End Sub
    ''' <summary>
    ''' Refreshes only when a grid is already filled; otherwise just beeps.
    ''' </summary>
    Private Sub btnFiltrar_Click(sender As Object, e As EventArgs) Handles btnFiltrar.Click
        If dtgReja.Rows.Count > 0 Then
            ActualizarInfo()
        Else
            Beep()
        End If
    End Sub
#Region "De Existencias"
    ''' <summary>
    ''' Adds one hidden-Id and value column pair per reference of the second-kind catalogue list,
    ''' the Clave taken from cmbTallas for kind 2 and from cmbColores otherwise. The hidden column's
    ''' header text is the reference Id, which GrabaLasExistencias and BuscarExistencias read back.
    ''' </summary>
    Private Sub ColumnasDesdeCatalogo()
        Dim colFinal As Short
        ' Local reader, so the form-level dtR is left alone.
        Dim dtR As Odbc.OdbcDataReader = Nothing
        colFinal = shColIni
        If AbrirConsulta(dtR, "v2ee_colorytalla_lista WHERE Tipo = " & el2oTipo.ToString _
                         & " AND Clave = '" & SqlTexto(IIf(el2oTipo = 2, cmbTallas.Text, cmbColores.Text)) & "' LIMIT 1", "Id") Then
            Dim stFrom As String = "v2ee_colorytalla AS CoT LEFT JOIN v2ee_referencias AS Ref ON CoT.IdReferencia = Ref.Id" _
                                & " WHERE CoT.IdLista = " & dtR!Id.ToString & " ORDER BY Ref.Referencia"
            Dim stColsSelect As String = "Ref.Id, Ref.Referencia"
            If AbrirConsulta(dtR, stFrom, stColsSelect) Then
                blMasCols = True
                ' shColIni moves onto the first value column: from 2 the pairs fill columns 3 and
                ' 4, 5 and 6 and so on, so shColIni becomes 4.
                shColIni += 2
                While dtR.Read
                    colFinal += 1
                    dtgReja.Columns.Add("ColId" & colFinal.ToString, dtR.Item("Id"))
                    dtgReja.Columns("ColId" & colFinal.ToString).Visible = False
                    dtgReja.Columns("ColId" & colFinal.ToString).ReadOnly = True
                    colFinal += 1
                    dtgReja.Columns.Add("Col" & colFinal.ToString, dtR.Item("Referencia"))
                    Try
                        ' Alignment is set by index; an exception here is ignored and the column
                        ' keeps the default alignment.
                        dtgReja.Columns(colFinal).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Catch ex As Exception

                    End Try
                    ' Adding stops once the column index passes 650, whatever references remain.
                    If colFinal > 650 Then
                        Exit While
                    End If
                End While
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same column pairs as ColumnasDesdeCatalogo, but for kinds 3 to 5 from the references the
    ''' product already has stock for; the reference field is aliased as Id so it becomes the hidden
    ''' header text.
    ''' </summary>
    Private Sub ColumnasDesdeExistencias()
        pr2oCampo = IIf(el2oTipo = 3, "IdRefLote", IIf(el2oTipo = 4, "IdRefSerie", "IdRefPedimento"))
        With dtgReja
            If AbrirConsulta(dtR, "v2ee_existenciaexterna AS Exis LEFT JOIN v2ee_referencias AS Ref ON Exis." & pr2oCampo & " = Ref.Id" _
                             & " WHERE Exis.IdProducto = " & IdProducto.ToString & " AND Exis." & pr2oCampo & " > 0 AND Ref.Tipo = " & el2oTipo.ToString _
                             & " GROUP BY Ref.Referencia", "Exis." & pr2oCampo & " AS Id, Ref.Referencia, Exis.Existencia") Then
                blMasCols = True
                Dim intCol As Short
                intCol = shColIni
                shColIni += 2
                While dtR.Read
                    intCol += 1
                    .Columns.Add("ColId" & intCol.ToString, dtR.Item("Id"))
                    .Columns("ColId" & intCol.ToString).Visible = False
                    .Columns("ColId" & intCol.ToString).ReadOnly = True
                    intCol += 1
                    .Columns.Add("Col" & intCol.ToString, dtR.Item("Referencia"))
                    .Columns(intCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    If intCol > 650 Then
                        Exit While
                    End If
                End While
            End If
        End With
    End Sub
#End Region
    ''' <summary>
    ''' Central grid builder: sets elTipo, builds rows for it, chooses the second kind from the
    ''' other checked boxes, adds its column pairs or a single Existencia column, fills stock, shows
    ''' the grid and restores saved widths. elTipo must be set before ComparaElTipo2, and rows and
    ''' columns must exist before BuscarExistencias.
    ''' </summary>
    Private Sub MostrarLaLista(Valor As Byte)
        elTipo = Valor
        elTipoBIS = elTipo
        shColCaducidad = 0      'Que no hay caducidad
        blPuedeEditar = True
        If Valor <= 2 Then
            RenglonesDesdeCatalogo()
        Else
            RenglonesDesdeExistencias()
        End If
        el2oTipo = 0
        ComparaElTipo2(chkColores, 1)
        ComparaElTipo2(chkTallas, 2)
        ComparaElTipo2(chkLotes, 3)
        ComparaElTipo2(chkSeries, 4)
        ComparaElTipo2(chkPedimentos, 5)
        blMasCols = False
        If el2oTipo > 0 Then
            If el2oTipo <= 2 Then
                ColumnasDesdeCatalogo()
            Else
                ColumnasDesdeExistencias()
            End If
        Else                    'Solo un Especif, Lotes,Series,Pedimentos o Colores o Tallas
            ' Single-kind grids get one value column right after the fixed columns, so shColIni
            ' moves onto it; for example tallas go from 1 to 2.
            shColIni += 1
            dtgReja.Columns.Add("ColExist", "Existencia")
            Try
                dtgReja.Columns(shColIni).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Catch ex As Exception

            End Try

        End If
        ' Fills every value cell from stored stock for the current filters.
        BuscarExistencias()
        dtgReja.Visible = True
        '*** Establecemos los Anchos de las Columnas
        Dim clsCtls As New pelmeDex.Controles
        clsCtls.LeerTamañosDGV(Me.Name, dtgReja, pblDG.cElINI)
    End Sub
    ''' <summary>
    ''' Returns False when the warehouse or position combo is shown but left on "*** Indistinto", or
    ''' when lblExistencia reads 0. btnGrabar is enabled to match, and filter messages are shown
    ''' when blAvisar is True; the zero-stock case alone gives no message.
    ''' </summary>
    Private Function PosibleEditar(Optional blAvisar As Boolean = True) As Boolean
        PosibleEditar = True
        Dim stMsg As String
        If cmbAlmacenes.Visible Then
            If cmbAlmacenes.SelectedIndex = 0 Then
                stMsg = "No se ha elegido un almacén correcto" & vbCrLf
                PosibleEditar = False
            End If
        End If
        ' The position is checked only when the warehouse passed, so at most one filter message
        ' line is built.
        If PosibleEditar Then
            If cmbPosiciones.Visible Then
                If cmbPosiciones.SelectedIndex = 0 Then
                    stMsg += "No ha indicado una ubicación correcta" & vbCrLf
                    PosibleEditar = False
                End If
            End If
        End If
        If PosibleEditar Then
            If jlVal(lblExistencia.Text) = 0 Then
                PosibleEditar = False
            End If
        End If
        btnGrabar.Enabled = PosibleEditar
        If blAvisar And stMsg <> Nothing Then
            jlMsgBox(stMsg, DameTexto(69), Nothing, MessageBoxIcon.Hand, 0, 1, 2, True)
        End If
    End Function
    ''' <summary>
    ''' Doubles backslashes and then single quotes for text placed between quotes in SQL; for
    ''' example a'b\ becomes a''b\\.
    ''' </summary>
    Private Function SqlTexto(ByVal stValor As String) As String
        Return Replace(Replace(stValor, "\", "\\"), "'", "''")
    End Function
    ''' <summary>
    ''' Writes the chosen warehouse Id into inIdAlmacen only when the warehouse combo is shown and
    ''' the name is found; otherwise the caller's starting value stays. stTexto is passed by value,
    ''' so the caller's copy is unchanged.
    ''' </summary>
    Private Sub BuscarAlmacen(ByRef inIdAlmacen As Integer, stTexto As String)
        If cmbAlmacenes.Visible Then
            stTexto = cmbAlmacenes.Text
            If AbrirConsulta(dtR, "v2ee_almacenes WHERE Almacen = '" & SqlTexto(stTexto) & "' LIMIT 1", "Id") Then
                inIdAlmacen = dtR(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same lookup for the position, matched by name within the given warehouse Id.
    ''' </summary>
    Private Sub BuscarUbicacion(inIdAlmacen As Integer, ByRef inIdUbicacion As Integer, stTexto As String)
        If cmbPosiciones.Visible Then
            stTexto = cmbPosiciones.Text
            If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " & inIdAlmacen.ToString _
                             & " AND Ubicacion = '" & SqlTexto(stTexto) & "' LIMIT 1", "Id") Then
                inIdUbicacion = dtR(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes every value cell as a stock record through GrabarExistenciaExterna for the chosen
    ''' warehouse and position. For each row the row kind's Id comes from column 0 and the caducidad
    ''' from shColCaducidad when present; for each value column the second kind's Id is the header
    ''' text of the hidden column before it. After each row's writes, the product's stock records
    ''' with CombinacionEE = 1 are deleted.
    ''' </summary>
    Private Sub GrabaLasExistencias()
        Dim dbExis As Double
        Dim clsE As New ExistenciasVariadas
        ' Starts at 1 and stays 1 when the warehouse combo is hidden.
        Dim inIdAlmacen As Integer = 1
        Dim unIdUbicacion As Integer = 0
        Dim intColores As Integer
        Dim intTallas As Integer
        Dim intLotes As Integer
        Dim intSeries As Integer
        Dim intPedimentos As Integer
        Dim stCad As String
        Dim stTexto As String
        BuscarAlmacen(inIdAlmacen, stTexto)
        BuscarUbicacion(inIdAlmacen, unIdUbicacion, stTexto)
        For I As Integer = 0 To dtgReja.Rows.Count - 1
            Dim inReferencia As Integer
            Dim intColIni As Short
            inReferencia = dtgReja.Item(0, I).Value
            stTexto = dtgReja.Item(1, I).Value
            stCad = Nothing
            ' Caducidad is written as yyyy-MM-dd; a non-date or no caducidad column leaves stCad
            ' Nothing.
            If shColCaducidad <> 0 Then
                If IsDate(dtgReja.Item(shColCaducidad, I).Value) Then
                    stCad = Format(DateValue(dtgReja.Item(shColCaducidad, I).Value), "yyyy-MM-dd")
                End If
            End If
            ' When column 0 is 0, the Id returned by GrabarReferencia for the kind and the column
            ' 1 name is used.
            If inReferencia = 0 Then
                inReferencia = clsE.GrabarReferencia(elTipo, stTexto)
            End If
            ' Only the variable for elTipo changes per row; the others keep their values from
            ' earlier rows or 0.
            Select Case elTipo
                Case 1
                    intColores = inReferencia
                Case 2
                    intTallas = inReferencia
                Case 3
                    intLotes = inReferencia
                Case 4
                    intSeries = inReferencia
                Case Else
                    intPedimentos = inReferencia
            End Select
            ' Walks value columns from shColIni at every second index; dbExis takes the cell
            ' value.
            For intColIni = shColIni To dtgReja.Columns.Count - 1 Step 2
                dbExis = dtgReja.Item(intColIni, I).Value
                Dim inRel As Integer = 0
                If el2oTipo > 0 Then
                    ' The hidden column's header text holds the second kind's reference Id.
                    inRel = dtgReja.Columns(intColIni - 1).HeaderText
                    Select Case el2oTipo
                        Case 1
                            intColores = inRel
                        Case 2
                            intTallas = inRel
                        Case 3
                            intLotes = inRel
                        Case 4
                            intSeries = inRel
                        Case Else
                            intPedimentos = inRel
                    End Select
                End If
                clsE.GrabarExistenciaExterna(IdProducto, dbExis, stCad, intColores, intTallas, intLotes, intSeries, intPedimentos, inIdAlmacen, unIdUbicacion)
            Next
            '*** Borrar las existencias de la 
            deBdD.EjecutarSQL(deBdD, "DELETE FROM v2ee_existenciaexterna WHERE IdPRODUCTO = " & IdProducto.ToString & " AND CombinacionEE = 1", True)
        Next

    End Sub
    ''' <summary>
    ''' Mirror of GrabaLasExistencias: for each row and value column it builds the same Id
    ''' combination and puts the stock from ObtenerExistenciaEx in the cell.
    ''' </summary>
    Private Sub BuscarExistencias()
        Dim dbExis As Double
        Dim clsE As New ExistenciasVariadas
        ' Starts at 0 and stays 0 when the warehouse combo is hidden.
        Dim inIdAlmacen As Integer = 0
        Dim unIdUbicacion As Integer = 0
        Dim intColores As Integer
        Dim intTallas As Integer
        Dim intLotes As Integer
        Dim intSeries As Integer
        Dim intPedimentos As Integer
        BuscarAlmacen(inIdAlmacen, Nothing)
        BuscarUbicacion(inIdAlmacen, unIdUbicacion, Nothing)
        For I As Integer = 0 To dtgReja.Rows.Count - 1
            Dim inReferencia As Integer
            Dim intColIni As Short
            inReferencia = dtgReja.Item(0, I).Value
            Select Case elTipo
                Case 1
                    intColores = inReferencia
                Case 2
                    intTallas = inReferencia
                Case 3
                    intLotes = inReferencia
                Case 4
                    intSeries = inReferencia
                Case Else
                    intPedimentos = inReferencia
            End Select
            ' shColIni of 1 or less means no value columns were laid out; each such row only beeps
            ' and blPuedeEditar ends False.
            blPuedeEditar = shColIni > 1
            If shColIni > 1 Then
                For intColIni = shColIni To dtgReja.Columns.Count - 1 Step 2
                    Dim inRel As Integer = 0
                    If el2oTipo > 0 Then
                        ' jlVal then CInt turn the hidden header text back into the second kind's
                        ' Id.
                        inRel = CInt(jlVal(dtgReja.Columns(intColIni - 1).HeaderText))
                        Select Case el2oTipo
                            Case 1
                                intColores = inRel
                            Case 2
                                intTallas = inRel
                            Case 3
                                intLotes = inRel
                            Case 4
                                intSeries = inRel
                            Case Else
                                intPedimentos = inRel
                        End Select
                    End If
                    dbExis = clsE.ObtenerExistenciaEx(IdProducto, intColores, intTallas, intLotes, intSeries, intPedimentos, inIdAlmacen, unIdUbicacion)
                    dtgReja.Item(intColIni, I).Value = dbExis
                Next
            Else
                Beep()

            End If
        Next
    End Sub
#End Region

End Class
