' Lets the user record and relocate a product's quantities broken down by up to two of color,
' size, lot, series and customs entry (pedimento), per warehouse and position. The caller must set
' mvClase before the form loads, because Load reads the product, the temporary table and the
' partida from it. Load decides which breakdowns are enabled and fills the grid through
' MostrarLaLista. Grid edits call back into the public DarDeAlta, AjustarCaducidad and
' SumaCantidades, which write to the temporary table. btnReubicar_Click then turns the temporary
' table's nonzero quantities into paired exit and entry movements between two locations and
' empties the table.
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports pelmeDex

Public Class frmParaMovimientos
    ''' <summary>
    ''' Shared reader reused by almost every query here. In btnReubicar_Click it must stay on the
    ''' current temporary-table row, because GrabarEnRefExt reads the expiry date and reference ids
    ''' from it; inner lookups there use a separate reader for that reason.
    ''' </summary>
    Private dtR As OdbcDataReader = Nothing
    Private objDeProd As New clsComunDeProds
    Private deEdic As New EdicionDataGrid
    Private blMasCols As Boolean
    Private blPuedeEditar As Boolean
    Private elTipo, el2oTipo, elTipoBIS As Byte
    ''' <summary>
    ''' Starts at 0 and is handed to AlmacenesUbicaciones before any query uses it as the product
    ''' id.
    ''' </summary>
    Private IdProducto As Integer = 0
    ''' <summary>
    ''' Quantity columns begin at shColIni + 1 and repeat every third column; a nonzero
    ''' shColCaducidad makes MostrarLaLista add the editable expiry-date column.
    ''' </summary>
    Private shColIni, shColCaducidad As Short
    Private prCampo, pr2oCampo As String
    Private pbProducto As String
    ''' <summary>
    ''' Must be assigned before the form is shown, since Load reads its Producto, and every method
    ''' reads its table, partida and mode flags.
    ''' </summary>
    Public mvClase As V2ExistenciasExternas

    ''' <summary>
    ''' Writes one side of a relocation. It first overwrites the existence row's stock with the new
    ''' figure, then appends a "UB" movement whose external id is "UB" plus the folio. For example,
    ''' folio 15 gives "UB15". Expiry date and reference ids come from the current dtR row, so dtR
    ''' must still point at the temporary-table row being moved.
    ''' </summary>
    Private Sub GrabarEnRefExt(ByVal inFolioReubic As Integer, ByVal dbExistencia As Double, ByVal dbCantidad As Double, ByVal inIdExisExt As Integer, _
        ByVal inElAlmacen As Integer, ByVal inLaPosicion As Integer, ByVal dbExisAnterior As Double, ByVal blEntrada As Boolean)
        Dim lcFecha As String

        deBdD.EjecutarSQL(deBdD, "UPDATE v2ee_existenciaexterna SET Existencia = " + dbExistencia.ToString + " WHERE Id = " + inIdExisExt.ToString, True)
        deBdD.AddNewEdit()
        deBdD.AgregaCampo("TipoMovimiento", "UB", "'")
        deBdD.AgregaCampo("AutoIncDetalle", inFolioReubic.ToString)
        deBdD.AgregaCampo("Cantidad", dbCantidad.ToString)
        ' The expiry field is only added when the temporary row holds a valid date; otherwise the
        ' movement is saved without it.
        If IsDate(dtR("Caducidad")) Then
            lcFecha = Format$(DateValue(dtR("Caducidad")), "yyyy-MM-dd")
            deBdD.AgregaCampo("Caducidad", lcFecha, "'")
        End If
        deBdD.AgregaCampo("IdHistorico", "0")
        deBdD.AgregaCampo("IdRefColor", dtR("IdRefColor").ToString)
        deBdD.AgregaCampo("IdRefTalla", dtR("IdRefTalla").ToString)
        deBdD.AgregaCampo("IdRefLote", dtR("IdRefLote").ToString)
        deBdD.AgregaCampo("IdRefSerie", dtR("IdRefSerie").ToString)
        deBdD.AgregaCampo("IdRefPedimento", dtR("IdRefPedimento").ToString)

        deBdD.AgregaCampo("IdAlmacen", inElAlmacen.ToString)
        deBdD.AgregaCampo("IdUbicacion", inLaPosicion.ToString)
        deBdD.AgregaCampo("Motivo", "REUBICACION DE PRODUCTOS", "'")
        deBdD.AgregaCampo("IdExterna", "UB" + inFolioReubic.ToString, "'")
        deBdD.AgregaCampo("ExistenciaAnterior", dbExisAnterior.ToString)
        ' The quantity goes to the Entrada or Salida column as a positive number. For example, a
        ' source-side quantity of -5 is stored as Salida = 5.
        deBdD.AgregaCampo(IIf(blEntrada, "Entrada", "Salida"), CStr(Math.Abs(dbCantidad)))
        deBdD.AgregaCampo("ExistenciaActual", dbExistencia.ToString)
        deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_referenciaexterna", True)
    End Sub


    ''' <summary>
    ''' Closes the connection and saves the window position, then only hides the form, so the
    ''' instance can be shown again.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        CierraBdD()
        Call (New deFormularios).GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)
        Me.Hide()
    End Sub

    Private Sub frmDelProducto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objForm As New deFormularios, blUsa As Boolean, byTipo As Byte

        ' Grid edits are dispatched to public methods of this form; the column definitions in
        ' MostrarLaLista name them.
        deEdic.DataGrid = dtgReja
        deEdic.ObjetoDeMetodos = Me
        deEdic.ColumnaPrincipal = 1
        pbProducto = mvClase.Producto
        Me.BackColor = System.Drawing.ColorTranslator.FromWin32(pblDG.ColorFondo)
        objDeProd.AlmacenesUbicaciones(Label4, cmbAlmacenes, cmbPosiciones, Label5, btnReubicar, IdProducto, pbProducto, lblTitulo)
        ' lblExistencia takes the first requested column, Existencia, from the product master row.
        If AbrirConsulta(dtR, "productos WHERE Clave = '" + TextoSQL(pbProducto) + "' LIMIT 1", "Existencia, PorVender, EnArribo") Then
            lblExistencia.Text = dtR(0)
        End If
        objDeProd.Botonsucos(Me, objForm, btnReubicar, btnVerColores, btnVerTallas, btnVerLotes, btnVerSeries, btnVerPedimentos, btnReubicar)
        btnReubicar.BackColor = System.Drawing.Color.DodgerBlue
        ' Each breakdown is enabled only when its configuration flag is set. Calling the
        ' CheckedChanged handler directly syncs the combo and button state with the box; when the
        ' flag is off, the controls are hidden so ChecaChecked no longer counts them.
        blUsa = deBdD.LeeDato("V2EEColores", pblDG.cnnBdD, "configura")
        If blUsa Then
            chkColores.Enabled = blUsa
            objDeProd.CargarClaves(blUsa, cmbColores, 1)
            chkColores_CheckedChanged(sender, e)
        Else
            chkColores.Visible = False
            btnVerColores.Visible = False
            cmbColores.Visible = False
        End If
        blUsa = deBdD.LeeDato("V2EETallas", pblDG.cnnBdD, "configura")
        If blUsa Then
            chkTallas.Enabled = blUsa
            objDeProd.CargarClaves(blUsa, cmbTallas, 2)
            chkTallas_CheckedChanged(sender, e)
        Else
            chkTallas.Visible = False
            cmbTallas.Visible = False
            btnVerTallas.Visible = False
        End If
        blUsa = deBdD.LeeDato("V2EELotes", pblDG.cnnBdD, "configura")
        If blUsa Then
            chkLotes.Enabled = blUsa
            chkLotes_CheckedChanged(sender, e)
        Else
            chkLotes.Visible = False
            btnVerLotes.Visible = False
        End If
        blUsa = deBdD.LeeDato("V2EESeries", pblDG.cnnBdD, "configura")
        If blUsa Then
            chkSeries.Enabled = blUsa
            chkSeries_CheckedChanged(sender, e)
        Else
            chkSeries.Visible = False
            btnVerSeries.Visible = False
        End If
        blUsa = deBdD.LeeDato("V2EEPedimentos", pblDG.cnnBdD, "configura")
        If blUsa Then
            chkPedimentos.Enabled = blUsa
            chkPedimentos_CheckedChanged(sender, e)
        Else
            chkPedimentos.Visible = False
            btnVerPedimentos.Visible = False
        End If
        ' AnexoProds yields byTipo; a value above zero means a breakdown is already active and its
        ' list is shown straight away.
        objDeProd.AnexoProds(mvClase.Producto, byTipo, chkColores, cmbColores, chkTallas, cmbTallas, chkLotes, chkSeries, chkPedimentos)
        If byTipo > 0 Then MostrarLaLista(byTipo)

        objDeProd.InhabilitarControles(byTipo, chkColores, chkTallas, chkLotes, chkSeries, chkPedimentos, cmbColores, cmbTallas)
        objDeProd.MostrarTotales(IdProducto, lblSumaExist, lblDiferencia, lblEnLaReja, lblExistencia, dtgReja, shColIni, 3)
        MostrarUbicaciones()

        'Si es de reubicación entra por acá
        btnReubicar.Visible = mvClase.EsReubicacion

        dtgReja.Focus()
    End Sub

    Private Sub frmDelProducto_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Call (New deFormularios With {.Formulario = Me}).MoverFormulario(e)
    End Sub

    ''' <summary>
    ''' Counts the visible, checked breakdown boxes. When none remain, it clears and hides the grid.
    ''' It returns False once more than two are checked.
    ''' </summary>
    Private Function ChecarChecados(ByVal elCheck As CheckBox) As Boolean
        Dim byCheckeds As Byte = 0
        Call ChecaChecked(chkColores, byCheckeds)
        Call ChecaChecked(chkTallas, byCheckeds)
        Call ChecaChecked(chkLotes, byCheckeds)
        Call ChecaChecked(chkSeries, byCheckeds)
        Call ChecaChecked(chkPedimentos, byCheckeds)
        If byCheckeds = 0 Then
            dtgReja.Rows.Clear()
            dtgReja.Columns.Clear()
            dtgReja.Visible = False
        End If
        ' With three boxes checked the caller unchecks its own box. That raises CheckedChanged
        ' again with a count of two, which then disables the matching combo and button.
        Return byCheckeds <= 2
    End Function

    Private Sub chkColores_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkColores.CheckedChanged
        If ChecarChecados(chkColores) Then
            cmbColores.Enabled = chkColores.Checked
            btnVerColores.Enabled = cmbColores.Enabled
        Else
            chkColores.Checked = False
        End If
    End Sub

    Private Sub chkTallas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTallas.CheckedChanged
        If ChecarChecados(chkTallas) Then
            cmbTallas.Enabled = chkTallas.Checked
            btnVerTallas.Enabled = cmbTallas.Enabled
        Else
            chkTallas.Checked = False
        End If
    End Sub

    Private Sub ChecaChecked(ByVal elCheck As CheckBox, ByRef byValor As Byte)
        ' Hidden boxes are skipped, so breakdowns disabled by configuration never count toward the
        ' limit of two.
        If elCheck.Visible And elCheck.Checked Then
            byValor += 1
        End If
    End Sub

    Private Sub chkLotes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLotes.CheckedChanged
        If ChecarChecados(chkLotes) Then
            btnVerLotes.Enabled = chkLotes.Checked
        Else
            chkLotes.Checked = False
        End If
    End Sub

    Private Sub chkSeries_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeries.CheckedChanged
        If ChecarChecados(chkSeries) Then
            btnVerSeries.Enabled = chkSeries.Checked
        Else
            chkSeries.Checked = False
        End If
    End Sub

    Private Sub chkPedimentos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPedimentos.CheckedChanged
        If ChecarChecados(chkPedimentos) Then
            btnVerPedimentos.Enabled = chkPedimentos.Checked
        Else
            chkPedimentos.Checked = False
        End If
    End Sub

    Private Sub btnVerColores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerColores.Click
        ' List codes used throughout: 1 colors, 2 sizes, 3 lots, 4 series, 5 customs entries.
        MostrarLaLista(1)
    End Sub

    Private Sub btnVerTallas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerTallas.Click
        MostrarLaLista(2)
    End Sub

    Private Sub dtgReja_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgReja.CellContentClick

    End Sub

    Private Sub dtgReja_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dtgReja.ColumnWidthChanged
        ' Saves the new column width under this form's name so the layout is kept.
        Call GrabaTamañoColumnaDGV(Me.Name, dtgReja, e)
    End Sub

    Private Sub btnVerLotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerLotes.Click
        MostrarLaLista(3)
    End Sub

    Private Sub btnVerSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerSeries.Click
        MostrarLaLista(4)
    End Sub

    Private Sub btnVerPedimentos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerPedimentos.Click
        MostrarLaLista(5)
    End Sub

    ''' <summary>
    ''' Rebuilds the position list for the chosen warehouse. The first warehouse entry is treated as
    ''' no warehouse chosen.
    ''' </summary>
    Private Sub cmbAlmacenes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAlmacenes.SelectedIndexChanged
        Dim inUnAlmacen As Integer

        cmbPosiciones.Items.Clear()
        If cmbAlmacenes.SelectedIndex > 0 Then
            If AbrirConsulta(dtR, "v2ee_almacenes WHERE Almacen = '" + TextoSQL(cmbAlmacenes.Text) + "'", "Id") Then
                inUnAlmacen = dtR(0)
                If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " + inUnAlmacen.ToString, "Ubicacion") Then
                    ' "*** Indistinto" is always entry 0. Selecting it raises
                    ' cmbPosiciones_SelectedIndexChanged, which refreshes the grid, so this branch
                    ' does not call ActualizarInfo itself.
                    cmbPosiciones.Items.Add("*** Indistinto")
                    Do While dtR.Read
                        cmbPosiciones.Items.Add(dtR(0))
                    Loop
                    cmbPosiciones.SelectedIndex = 0
                Else
                    ' When no warehouse or no positions are found, the grid is refreshed here
                    ' instead, since no position change event fires.
                    ActualizarInfo()
                End If
            Else
                ActualizarInfo()
            End If
        Else
            ActualizarInfo()
        End If
    End Sub

    Private Sub cmbPosiciones_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPosiciones.SelectedIndexChanged
        ActualizarInfo()
    End Sub

    ''' <summary>
    ''' Redisplays the last list shown, held in elTipoBIS, and recomputes the totals against the
    ''' grid.
    ''' </summary>
    Private Sub ActualizarInfo()
        MostrarLaLista(elTipoBIS)
        objDeProd.MostrarTotales(IdProducto, lblSumaExist, lblDiferencia, lblEnLaReja, lblExistencia, dtgReja, shColIni, 3)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for a breakdown code, loads the partida's saved quantities from the
    ''' temporary table, and then defines which columns are editable and which method each edit
    ''' calls.
    ''' </summary>
    Private Sub MostrarLaLista(ByVal Valor As Byte)
        objDeProd.MostrarEsaLista(Valor, elTipo, elTipoBIS, shColCaducidad, blPuedeEditar, prCampo, el2oTipo, cmbColores, cmbTallas, _
            blMasCols, dtgReja, shColIni, IdProducto, chkColores, chkTallas, chkLotes, chkSeries, chkPedimentos, pr2oCampo, _
            cmbAlmacenes, cmbPosiciones, Me.Name, True, mvClase.EsReubicacion)
        Dim objVarias As New ExistenciasVariadas
        blPuedeEditar = True
        ' Editing is allowed unless the form is in consultation or cancellation mode;
        ' LeerDeLaTabla gets the opposite flag as its read-only switch.
        blPuedeEditar = Not mvClase.EsConsulta And Not mvClase.EsCancelacion
        objVarias.LeerDeLaTabla(Me, mvClase.TablaTemporal, mvClase.Partida, (shColIni + 1), mvClase.EsConsulta Or mvClase.EsCancelacion, elTipo, el2oTipo)
        deEdic.InicializarColumnas()
        ' New rows can be added only for codes above 2 (lots, series, customs entries), whose
        ' references are typed in rather than picked from the color and size combos.
        deEdic.AgregarRenglones = blPuedeEditar And Valor > 2
        Dim shColFin As Short
        Dim orgFG As New FlexGrids
        orgFG.DataGrid = dtgReja
        ' For list types 3 and up, column 1 registers new references through DarDeAlta. Column 2
        ' holds the expiry date and is handled by AjustarCaducidad.
        If elTipo >= 3 Then
            If blPuedeEditar Then
                deEdic.AgregaColumna(1, 0, "!", , 30, , , "DarDeAlta")
                If shColCaducidad Then deEdic.AgregaColumna(2, 3, "F", "dd/MMM/yyyy", 0, , , "AjustarCaducidad")
            End If
        End If
        ' Visits every third column from shColIni + 1. For example, with shColIni = 2 and 10
        ' columns it visits 3, 6 and 9. These become editable quantity cells routed to
        ' SumaCantidades, painted in alternating Linen and Bisque rows.
        For shColFin = shColIni + 1 To dtgReja.Columns.Count - 1 Step 3
            If blPuedeEditar Then
                deEdic.AgregaColumna(shColFin, 0, "9", , 0, , , "SumaCantidades")
            End If
            For R As Integer = 0 To orgFG.Rows - 1
                orgFG.PintarCelda(R, shColFin, IIf(R Mod 2 = 0, Color.Linen, Color.Bisque))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Moves the quantities typed in the grid from the current warehouse and position to the ones
    ''' picked in frmReubicar. Each row becomes an exit movement at the source and an entry at the
    ''' destination, all under one folio.
    ''' </summary>
    Private Sub btnReubicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReubicar.Click
        Dim LaNota As String = "Desde ", inUnItem As Object, elFrmReub As frmReubicar, blReubica As Boolean
        Dim slAlmacen, slUbicacion As String, inIdAlm, inIdUbi, inAlmNvo, inUbiNva As Integer


        ' Nothing happens unless the grid total is positive.
        If jlVal(lblEnLaReja.Text) <= 0 Then
            jlMsgBox("No se han definido cantidades correctas a reubicar", "Atención", Nothing, MessageBoxIcon.Exclamation, 5, 1, 2, True)
            Exit Sub
        End If
        elFrmReub = New frmReubicar
        With elFrmReub
            .lblEnLaReja.Text = lblEnLaReja.Text
            .lblTitulo.Text = lblTitulo.Text
            ' The dialog gets the source warehouse list. It gets the position list only when
            ' warehouses are hidden, and the note shows the source location.
            If cmbAlmacenes.Visible Then
                LaNota += CambXXX("almacén «XXX»", cmbAlmacenes.Text) + vbCrLf
                .Label4.Visible = True
                For Each inUnItem In cmbAlmacenes.Items
                    .cmbAlmacenes.Items.Add(inUnItem)
                Next
                .cmbAlmacenes.Visible = True
                .cmbAlmacenes.SelectedIndex = 0
            End If
            If cmbPosiciones.Visible Then
                .Label5.Visible = True
                LaNota += CambXXX("posición «XXX»", cmbPosiciones.Text)
                If Not cmbAlmacenes.Visible Then
                    For Each inUnItem In cmbPosiciones.Items
                        .cmbPosiciones.Items.Add(inUnItem)
                    Next
                End If
                .cmbPosiciones.Visible = True
                .cmbPosiciones.SelectedIndex = IIf(.cmbPosiciones.Items.Count > 0, 0, -1)
            End If
            .lblOrigen.Text = LaNota
            .pbAlmacen = cmbAlmacenes.Text
            .pbPosicion = cmbPosiciones.Text
            .ShowDialog()
            blReubica = .pbReubicatumEst
            ' Ids are reset so that a cancelled dialog leaves all four at 0. Destination ids come
            ' from the dialog's choices, source ids from this form's combos.
            inAlmNvo = 0
            inUbiNva = 0
            inIdAlm = 0
            inIdUbi = 0
            If blReubica Then
                slAlmacen = .pbAlmacen
                slUbicacion = .pbPosicion
                objDeProd.BuscarAlmacen(slAlmacen, inAlmNvo)
                objDeProd.BuscarUbicacion(slUbicacion, inAlmNvo, inUbiNva)
                objDeProd.BuscarAlmacen(cmbAlmacenes.Text, inIdAlm)
                objDeProd.BuscarUbicacion(cmbPosiciones.Text, inIdAlm, inIdUbi)
            End If
            .Dispose()
        End With

        Dim dtX As OdbcDataReader, Cons3 As Byte, Cantidad, ExisNva, ExisAnte As Double, inRefFolio As Integer
        If blReubica Then
            ' Only temporary rows with a nonzero quantity are moved. A row is skipped entirely
            ' when no source existence row matches its warehouse, position, product and all five
            ' reference ids.
            If AbrirConsulta(dtR, mvClase.TablaTemporal + " WHERE Cantidad <> 0", "*") Then
                inRefFolio = 0
                Dim objFolio As New ComoDePZ
                Do While dtR.Read
                    If AbrirConsulta(dtX, "v2ee_existenciaexterna WHERE " + _
                                        "IdAlmacen = " + inIdAlm.ToString + _
                                        " AND IdUbicacion = " + inIdUbi.ToString + _
                                        " AND IdProducto = " + IdProducto.ToString + _
                                        " AND IdRefColor = " + dtR("IdRefColor").ToString + _
                                        " AND IdRefTalla = " + dtR("IdRefTalla").ToString + _
                                        " AND IdRefLote = " + dtR("IdRefLote").ToString + _
                                        " AND IdRefSerie = " + dtR("IdRefSerie").ToString + _
                                        " AND IdRefPedimento = " + dtR("IdRefPedimento").ToString, "*") Then
                        ' The folio is requested once, on the first row that matches, and is
                        ' shared by every movement of this relocation.
                        If inRefFolio = 0 Then inRefFolio = objFolio.Foliar("Reubicacion", 0)
                        ' Example: Cantidad 5 with a source stock of 12 gives -5, a new source
                        ' stock of 7, and Salida 5.
                        Cantidad = dtR("Cantidad") * -1
                        ExisAnte = dtX("Existencia")
                        ExisNva = ExisAnte + Cantidad
                        GrabarEnRefExt(inRefFolio, ExisNva, Cantidad, dtX("Id"), inIdAlm, inIdUbi, ExisAnte, False)
                        Cons3 = 1
                        ' When the destination has no matching existence row, a bare one is
                        ' inserted and the lookup retried. Cons3 caps this at two inserts; dtX is
                        ' then expected to sit on the destination row.
                        Do While Not AbrirConsulta(dtX, "v2ee_existenciaexterna WHERE " + _
                                        "IdAlmacen = " + inAlmNvo.ToString + _
                                        " AND IdUbicacion = " + inUbiNva.ToString + _
                                        " AND IdProducto = " + IdProducto.ToString + _
                                        " AND IdRefColor = " + dtR("IdRefColor").ToString + _
                                        " AND IdRefTalla = " + dtR("IdRefTalla").ToString + _
                                        " AND IdRefLote = " + dtR("IdRefLote").ToString + _
                                        " AND IdRefSerie = " + dtR("IdRefSerie").ToString + _
                                        " AND IdRefPedimento = " + dtR("IdRefPedimento").ToString, "*")
                            deBdD.AddNewEdit()
                            deBdD.AgregaCampo("IdAlmacen", inAlmNvo.ToString)
                            deBdD.AgregaCampo("IdUbicacion", inUbiNva.ToString)
                            deBdD.AgregaCampo("IdProducto", IdProducto.ToString)
                            deBdD.AgregaCampo("IdRefColor", dtR("IdRefColor").ToString)
                            deBdD.AgregaCampo("IdRefTalla", dtR("IdRefTalla").ToString)
                            deBdD.AgregaCampo("IdRefLote", dtR("IdRefLote").ToString)
                            deBdD.AgregaCampo("IdRefSerie", dtR("IdRefSerie").ToString)
                            deBdD.AgregaCampo("IdRefPedimento", dtR("IdRefPedimento").ToString)
                            deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna", True)
                            Cons3 += 1
                            If Cons3 > 2 Then Exit Do
                        Loop
                        ' The entry uses the positive amount. For example, a destination stock of
                        ' 0 plus 5 gives 5, recorded as Entrada 5.
                        Cantidad = Math.Abs(Cantidad)
                        ExisAnte = dtX("Existencia")
                        ExisNva = ExisAnte + Cantidad
                        GrabarEnRefExt(inRefFolio, ExisNva, Cantidad, dtX("Id"), inAlmNvo, inUbiNva, ExisAnte, True)
                    End If
                Loop
            End If
            ' Once the relocation is confirmed, the temporary table is emptied even if no row was
            ' moved, and the grid is rebuilt from it.
            deBdD.EjecutarSQL(deBdD, "TRUNCATE TABLE " + mvClase.TablaTemporal, True)
            ActualizarInfo()
        End If
    End Sub

    ''' <summary>
    ''' Handles edits in the reference column and the expiry column.
    ''' </summary>
    Private Sub Auxiliar_DarDe_Alta_(ByVal R As Integer, ByVal C As Short, ByVal blEsCaduchi As Boolean)
        Dim orgFG As New FlexGrids, vrValReja As String, inElCatalogo, intCol As Integer, Cons2 As Byte, objVarias As New ExistenciasVariadas, elCampo, el2oCampo, slNada As String, intColIni As Byte, inAlmacen, inUbicacion As Integer
        orgFG.DataGrid = dtgReja
        vrValReja = Trim(orgFG.TextMatrix(R, C))
        ' For the expiry column, column 0 of the row holds the reference id. The date is
        ' normalised to yyyy-MM-dd, or Nothing when invalid. It is written to the partida's
        ' temporary row and to every existence row of this product with that reference, whatever
        ' the warehouse or position.
        If blEsCaduchi Then
            inElCatalogo = orgFG.TextMatrix(R, 0)
            Call objVarias.ElCampo(elTipo, elCampo)
            vrValReja = If(IsDate(vrValReja), Format$(DateValue(vrValReja), "yyyy-MM-dd"), Nothing)
            deBdD.AddNewEdit()
            deBdD.AgregaCampo("Caducidad", vrValReja, "'")
            deBdD.ActualizarRegistro(pblDG.cnnBdD, mvClase.TablaTemporal, "Partida = " + mvClase.Partida.ToString + " And " + elCampo + " = " + inElCatalogo.ToString)
            deBdD.AddNewEdit()
            deBdD.AgregaCampo("Caducidad", vrValReja, "'")
            deBdD.ActualizarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna", "IdProducto = " + IdProducto.ToString + " And " + elCampo + " = " + inElCatalogo.ToString)
            Exit Sub
        End If
        ' An empty reference only beeps; nothing is written.
        If vrValReja = Nothing Then
            Beep()
        Else
            objDeProd.BuscarAlmacen(cmbAlmacenes, inAlmacen, slNada)
            objDeProd.BuscarUbicacion(cmbPosiciones, inAlmacen, inUbicacion, slNada)
            Cons2 = 1
            ' Looks up the typed text in v2ee_referencias for this list type and inserts it when
            ' missing, then looks again. There are at most two inserts before giving up; the found
            ' id is written back into column 0.
            Do
                If AbrirConsulta(dtR, "v2ee_referencias WHERE Tipo = " + CStr(elTipo) + " And Referencia = '" + TextoSQL(vrValReja) + "' LIMIT 1", "Id") Then
                    inElCatalogo = dtR(0)
                    Exit Do
                End If
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("Tipo", elTipo.ToString)
                deBdD.AgregaCampo("Referencia", vrValReja, "'")
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_referencias", True)
                Cons2 += 1
            Loop While Cons2 < 3
            orgFG.TextMatrix(R, 0) = CStr(inElCatalogo)
            Call objVarias.ElCampo(elTipo, elCampo)
            ' With one breakdown, this makes sure a temporary row and an existence row exist for
            ' the reference. The existence check matches product and reference only, so a row in
            ' any location prevents the insert.
            If el2oTipo = 0 Then
                If Not AbrirConsulta(dtR, mvClase.TablaTemporal + " WHERE Partida = " + mvClase.Partida.ToString + " AND " + elCampo + " = " + inElCatalogo.ToString + " LIMIT 1", "*") Then
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("Partida", mvClase.Partida.ToString)
                    deBdD.AgregaCampo("Producto", pbProducto, "'")
                    deBdD.AgregaCampo(elCampo, inElCatalogo.ToString)
                    deBdD.AgregaCampo("IdAlmacen", inAlmacen.ToString)
                    deBdD.AgregaCampo("IdUbicacion", inUbicacion.ToString)
                    deBdD.AgregarRegistro(pblDG.cnnBdD, mvClase.TablaTemporal, True)
                End If
                If Not AbrirConsulta(dtR, "v2ee_existenciaexterna WHERE IdProducto = " + IdProducto.ToString + " AND " + elCampo + " = " + inElCatalogo.ToString + " LIMIT 1", "*") Then
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("IdProducto", IdProducto.ToString)
                    deBdD.AgregaCampo(elCampo, inElCatalogo.ToString)
                    deBdD.AgregaCampo("IdAlmacen", inAlmacen.ToString)
                    deBdD.AgregaCampo("IdUbicacion", inUbicacion.ToString)
                    deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna", True)
                End If
            Else
                Call objVarias.ElCampo(el2oTipo, el2oCampo)
                ' With two breakdowns, each column group's header text is read as the second
                ' reference id, from column shColIni - 1 onward in steps of 3. For example,
                ' shColIni = 3 reads headers 2, 5 and 8. A row pair is ensured for every
                ' combination.
                For intColIni = shColIni - 1 To orgFG.Cols - 1 Step 3
                    intCol = jlVal(dtgReja.Columns(intColIni).HeaderText)
                    If Not AbrirConsulta(dtR, mvClase.TablaTemporal + " WHERE Partida = " + mvClase.Partida.ToString + " AND " + elCampo + " = " + inElCatalogo.ToString + " AND " + el2oCampo + " = " + intCol.ToString + " LIMIT 1", "*") Then
                        deBdD.AddNewEdit()
                        deBdD.AgregaCampo("Partida", mvClase.Partida.ToString)
                        deBdD.AgregaCampo("Producto", pbProducto, "'")
                        deBdD.AgregaCampo(elCampo, inElCatalogo.ToString)
                        deBdD.AgregaCampo(el2oCampo, intCol.ToString)
                        deBdD.AgregaCampo("IdAlmacen", inAlmacen.ToString)
                        deBdD.AgregaCampo("IdUbicacion", inUbicacion.ToString)
                        deBdD.AgregarRegistro(pblDG.cnnBdD, mvClase.TablaTemporal, True)
                    End If
                    If Not AbrirConsulta(dtR, "v2ee_existenciaexterna WHERE IdProducto = " + IdProducto.ToString + " AND " + elCampo + " = " + inElCatalogo.ToString + " AND " + el2oCampo + " = " + intCol.ToString + " LIMIT 1", "*") Then
                        deBdD.AddNewEdit()
                        deBdD.AgregaCampo("IdProducto", IdProducto.ToString)
                        deBdD.AgregaCampo(elCampo, inElCatalogo.ToString)
                        deBdD.AgregaCampo(el2oCampo, intCol.ToString)
                        deBdD.AgregaCampo("IdAlmacen", inAlmacen.ToString)
                        deBdD.AgregaCampo("IdUbicacion", inUbicacion.ToString)
                        deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna", True)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the combos to the warehouse and position saved with the partida's first temporary
    ''' row. Zero ids leave the combos untouched.
    ''' </summary>
    Private Sub MostrarUbicaciones()
        Dim inAlmacen As Integer = 0, inUbicacion As Integer = 0

        If AbrirConsulta(dtR, mvClase.TablaTemporal + " WHERE Partida = " + mvClase.Partida.ToString + " LIMIT 1", "IdAlmacen, IdUbicacion") Then
            inAlmacen = dtR(0)
            inUbicacion = dtR(1)
            If cmbAlmacenes.Visible AndAlso inAlmacen <> Nothing Then
                If AbrirConsulta(dtR, "v2ee_almacenes WHERE Id = " + inAlmacen.ToString + " LIMIT 1", "Almacen") Then
                    ' The warehouse is set first, and DoEvents lets its change handler reload the
                    ' position list before the position text is looked up and set.
                    cmbAlmacenes.Text = dtR(0)
                    Application.DoEvents()
                End If
            End If
            If cmbPosiciones.Visible AndAlso inUbicacion <> Nothing Then
                If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE Id = " + inUbicacion.ToString + " LIMIT 1", "Ubicacion") Then
                    cmbPosiciones.Text = dtR(0)
                    Application.DoEvents()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling backslashes and then single quotes.
    ''' For example, a'b\c becomes a''b\\c.
    ''' </summary>
    Private Function TextoSQL(ByVal slTexto As String) As String
        Return Replace(Replace(slTexto, "\", "\\"), "'", "''")
    End Function


    ''' <summary>
    ''' Public so the grid editor can call it by the name given in MostrarLaLista; it handles an
    ''' edit in the expiry column.
    ''' </summary>
    Public Sub AjustarCaducidad(ByVal R As Integer, ByVal C As Short)
        Call Auxiliar_DarDe_Alta_(R, C, True)
    End Sub
    ''' <summary>
    ''' Called by the grid editor when the reference column of a row is edited.
    ''' </summary>
    Public Sub DarDeAlta(ByVal R As Integer, ByVal C As Short)
        Call Auxiliar_DarDe_Alta_(R, C, False)
    End Sub

    ''' <summary>
    ''' Stores the edited quantity cell in the temporary table, then re-sums the same every-third
    ''' columns starting at shColIni + 1. The result is the total that btnReubicar_Click checks.
    ''' </summary>
    Public Sub SumaCantidades(ByVal R As Integer, ByVal C As Short)
        Dim objVarias As New ExistenciasVariadas
        objVarias.GrabarCelda(Me, mvClase.TablaTemporal, mvClase.Partida, R, C, elTipo, el2oTipo)
        lblEnLaReja.Text = objDeProd.SumaLasExistencias(dtgReja, shColIni + 1, 3)
    End Sub

    ''' <summary>
    ''' Passes the mouse press to deFormularios together with this form.
    ''' </summary>
    Private Sub frmParaMovimientos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Call (New deFormularios With {.Formulario = Me}).Redimensionar(e)
    End Sub

End Class
