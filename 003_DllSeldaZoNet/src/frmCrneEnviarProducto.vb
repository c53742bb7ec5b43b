''' <summary>
''' Moves stock of one product into a production process and later posts what came out of it into a
''' destination warehouse. On load the destination combo is filled and Inicia waits for a product
''' code. Aceptar resolves the code, keeps the product Id in txtProducto.Tag and its cost in
''' dbCostoProdPadre, and then has Preparaprocesos fill the source warehouses and the process grid.
''' The "A proceso" button leads through btnEnviar to GuardarEnProceso, which writes kardex rows and
''' a pending crne_procesos_prods row. The "Finalizar" button leads through CargarDelProd to
''' btnGrabar, which costs the result with CostearXproceso, adds the stock and deletes the pending
''' rows. Nearly every method reuses the one dtR reader, so a nested query needs its own reader.
''' </summary>
Public Class frmCrneEnviarProducto
    ''' <summary>
    ''' Sentinel item placed at the top of both warehouse combos. When it is selected the code uses
    ''' warehouse id 0, and MostrarExistencia takes the stock from productos.Existencia instead of
    ''' ma_existencias.
    ''' </summary>
    Const ALMACENPRINCIPAL = "*** PRINCIPAL"
    Private prIdProceso As Integer
    ''' <summary>
    ''' Shared reader that AbrirConsulta reopens on every call. Fields are read straight after a
    ''' True result without calling Read. A loop over dtR must not call AbrirConsulta with dtR
    ''' inside it, which is why dtDesc and dtTrabajo exist.
    ''' </summary>
    Dim dtR As Odbc.OdbcDataReader
    ''' <summary>
    ''' Set from productos.Costo in Aceptar and reset to 0 in Inicia. CostearXproceso adds it to the
    ''' resulting product's stored cost before comparing that sum with the newly computed cost.
    ''' </summary>
    Dim dbCostoProdPadre As Double
    'COSTO DEL PRODUCTO DE ORIGEN CON SUS MODIFICADORES (SUMA DE PROCESOS Y EXTRAS)

    Private Sub dText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If InStr("0123456789.-", e.KeyChar) = 0 Then
            Beep()
            e.Handled = True
        End If
    End Sub
    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Disposing raises the Disposed event, whose handler closes the database opened in Load.
        Me.Dispose()
    End Sub
    Private Sub frmEnviarProducto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnProcesos.BackColor = Me.BackColor
        btnContinuar.BackColor = Me.BackColor
        btnAceptar.BackColor = Me.BackColor
        lblTitulo.Text = Me.Text
        ' Has to run before any AbrirConsulta call in this form. It is paired with CierraBdD in
        ' frmEnviarProducto_Disposed.
        AbrirBdD(True)
        CrearComun(Me.txtProducto, "!", True, "", Nothing)
        CrearComun(Me.txtCantidad, "9", True, "", Nothing)

        ' Clearing first keeps the list free of duplicates. The sentinel always sits at index 0,
        ' ahead of the warehouses in alphabetical order.
        cmbAlmacenesDestino.Items.Clear()
        cmbAlmacenesDestino.Items.Add(ALMACENPRINCIPAL)
        If AbrirConsulta(dtR, "ma_almacenes ORDER BY Almacen", "Almacen") Then
            Do While dtR.Read
                cmbAlmacenesDestino.Items.Add(dtR(0))
            Loop
            ' Runs only when the warehouse query succeeds. Otherwise the combo holds just the
            ' sentinel with nothing selected.
            cmbAlmacenesDestino.SelectedIndex = 0
        End If

        Inicia()
    End Sub
    Private Sub frmEnviarProducto_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        CierraBdD()
    End Sub
    ''' <summary>
    ''' Returns the form to the product-entry state. It runs at load, on Continuar and after
    ''' btnGrabar posts results. It also clears txtProducto.Tag, so no later query can run with the
    ''' Id of a product that was dropped.
    ''' </summary>
    Private Sub Inicia()
        dbCostoProdPadre = 0

        dtgProcesos.Enabled = True
        cmbAlmacenes.Enabled = True
        Panel1.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        lblExistencia.Visible = False
        cmbAlmacenes.Visible = False
        dtgProcesos.Visible = False
        btnContinuar.Visible = False
        btnAceptar.Enabled = True
        btnProcesos.Visible = False
        btnBuscar.Visible = True
        lblDescripcion.Text = Nothing
        txtProducto.Enabled = True
        txtProducto.Tag = Nothing
        txtProducto.Focus()
    End Sub
    Private Sub txtProducto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProducto.KeyDown
        ' Enter behaves like the Aceptar button, and Shift+F1 opens the product search.
        If e.KeyCode = Keys.Enter Then
            btnAceptar_Click(sender, e)
        ElseIf e.KeyCode = Keys.F1 And e.Shift Then
            BuscarProducto()
        End If
    End Sub

    Private Sub btnProcesos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcesos.Click

    End Sub
    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Aceptar()
    End Sub
    ''' <summary>
    ''' Resolves the typed code into a product. A code that is blank after trimming only beeps,
    ''' because VB compares an empty string as equal to Nothing. On a match, the selected fields are
    ''' Descrip, Id and Costo at positions 0, 1 and 2. The code box is then locked and the stock
    ''' controls shown before Preparaprocesos runs. An unknown code leaves the form in the entry
    ''' state with a message.
    ''' </summary>
    Private Sub Aceptar()
        Dim wProducto As String
        wProducto = Trim(txtProducto.Text)
        If wProducto = Nothing Then
            Beep()
            txtProducto.Focus()
            Exit Sub
        End If
        ' Backslashes are doubled and single quotes are doubled before the code goes inside the
        ' quoted literal. For example, O'B\1 is sent as O''B\\1.
        If AbrirConsulta(dtR, "productos WHERE Clave = '" & Replace(Replace(wProducto, "\", "\\"), "'", "''") & "' LIMIT 1", "Descrip, Id, Costo") Then
            dbCostoProdPadre = dtR(2)
            txtProducto.Tag = dtR(1)
            lblDescripcion.Text = dtR(0)
            btnProcesos.Visible = True
            btnAceptar.Enabled = False
            btnContinuar.Visible = True
            txtProducto.Enabled = False
            btnBuscar.Visible = False
            Label2.Visible = True
            Label3.Visible = True
            lblExistencia.Visible = True
            cmbAlmacenes.Visible = True
            Preparaprocesos()
        Else
            btnProcesos.Visible = False
            lblDescripcion.Text = Nothing
            jlMsgBox("El producto indicado no existe", "Alerta", Nothing, MessageBoxIcon.None, 0, 1, 2, True)
            txtProducto.Focus()
        End If
    End Sub

    Private Sub btnContinuar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinuar.Click
        Inicia()
    End Sub
    ''' <summary>
    ''' Fills the source-warehouse combo and the process grid for the product whose Id is in
    ''' txtProducto.Tag. The sentinel is added when the product row exists, followed by each
    ''' warehouse that has an ma_existencias row for the product.
    ''' </summary>
    Private Sub Preparaprocesos()
        cmbAlmacenes.Items.Clear()
        If AbrirConsulta(dtR, "productos WHERE Id = " & txtProducto.Tag.ToString & " LIMIT 1", "Existencia") Then
            cmbAlmacenes.Items.Add(ALMACENPRINCIPAL)
        End If

        If AbrirConsulta(dtR, "ma_existencias AS E LEFT JOIN ma_almacenes AS A ON E.IdAlmacen = A.Id WHERE E.IdProducto = " & txtProducto.Tag.ToString & " ORDER BY A.Almacen", "A.Almacen") Then
            Do While dtR.Read
                cmbAlmacenes.Items.Add(dtR(0))
            Loop
        End If
        ' Items.Clear resets the selection to -1, so setting it to 0 always raises
        ' SelectedIndexChanged. That runs MostrarExistencia and fills lblExistencia, which
        ' btnEnviar checks against.
        cmbAlmacenes.SelectedIndex = 0

        Dim nCols As Short

        ' Column order is 0 ColId (hidden, pdp.Id), 1 ColProceso, 2 colBoton, 3 ColIdProceso
        ' (hidden), 4 ColExistencia, 5 colBoton2. The copy loop below writes columns 0 and 1 by
        ' position, and dtgProcesos_CellContentClick reads column 1 as the process name, so these
        ' two columns must stay first.
        With dtgProcesos
            .Visible = True
            .Rows.Clear()
            .Columns.Clear()
            .RowTemplate.Height = 50
            .Font = New Font("Microsoft Sans Serif", 20)
            .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

            .Columns.Add("ColId", "Id")
            .Columns.Add("ColProceso", "Proceso")
            .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ColId").Visible = False
            .Columns("ColProceso").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dim Boton As New DataGridViewButtonColumn
            Boton.Name = "colBoton"
            Boton.Text = "A proceso"
            Boton.UseColumnTextForButtonValue = True
            .Columns.Add(Boton)
            .Columns(2).HeaderText = Nothing
            .Columns.Add("ColIdProceso", "IdProceso")
            .Columns("ColIdProceso").Visible = False
            .Columns.Add("ColExistencia", "Existencia")
            .Columns("ColExistencia").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Dim BotonFinalizar As New DataGridViewButtonColumn
            BotonFinalizar.Name = "colBoton2"
            BotonFinalizar.Text = "Finalizar"
            BotonFinalizar.UseColumnTextForButtonValue = True
            .Columns.Add(BotonFinalizar)
            .Columns("colBoton2").HeaderText = Nothing

            ' The literal 0 in the field list only fills ColExistencia until it is replaced by the
            ' pending total a few lines below.
            If AbrirConsulta(dtR, "crne_procesosxproducto AS pdp LEFT JOIN crne_procesos AS prc ON pdp.IdProceso = prc.Id  WHERE pdp.IdProducto = " & txtProducto.Tag.ToString & " ORDER BY prc.Proceso", "pdp.Id, prc.Proceso, pdp.IdProceso, 0") Then
                Do While dtR.Read
                    .RowCount += 1
                    Dim nRen As Short
                    nRen = .RowCount - 1
                    For nCols = 0 To 1
                        .Item(nCols, nRen).Value = dtR(nCols)
                    Next
                    .Item("ColIdProceso", nRen).Value = dtR(2)
                    .Item("ColExistencia", nRen).Value = dtR(3)
                    Dim dbTotAcomp As Double
                    ' Adds up every pending crne_procesos_prods quantity for this process and
                    ' product, which is the amount sent and not yet finalised. For example,
                    ' pending sends of 5 and 3 show 8. Finalizar refuses when this total is 0 or
                    ' less.
                    dbTotAcomp = deBdD.Sum(pblDG.cnnBdD, "crne_procesos_prods WHERE IdProceso = " & dtR(2).ToString & " AND IdComponente = " & txtProducto.Tag.ToString, "Cantidad")
                    .Item("ColExistencia", nRen).Value = dbTotAcomp
                Loop
            End If
        End With

        ' Restores the column widths saved by GrabaTamañoColumnaDGV in the ColumnWidthChanged
        ' handler.
        Call New pelmeDex.Controles().LeerTamañosDGV(Me.Name, dtgProcesos, pblDG.cElINI)
    End Sub

    Private Sub cmbAlmacenes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAlmacenes.SelectedIndexChanged
        MostrarExistencia()
    End Sub
    ''' <summary>
    ''' Shows the stock of the product in the selected source warehouse. If the warehouse name or
    ''' its ma_existencias row is not found, the label stays empty.
    ''' </summary>
    Private Sub MostrarExistencia()
        lblExistencia.Text = Nothing
        If cmbAlmacenes.Text = ALMACENPRINCIPAL Then
            If AbrirConsulta(dtR, "productos WHERE Id = " & txtProducto.Tag.ToString & " LIMIT 1", "Existencia") Then
                lblExistencia.Text = dtR(0)
            End If
        Else
            If AbrirConsulta(dtR, "ma_almacenes WHERE Almacen = '" & Replace(Replace(cmbAlmacenes.Text, "\", "\\"), "'", "''") & "' LIMIT 1", "Id") Then
                ' dtR(0) is turned into the query text before AbrirConsulta reopens dtR, so
                ' reusing the same reader here does not lose the warehouse Id.
                If AbrirConsulta(dtR, "ma_existencias WHERE IdAlmacen = " & dtR(0).ToString & " AND IdProducto = " & txtProducto.Tag.ToString, "Existencia") Then
                    lblExistencia.Text = dtR(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' colBoton switches to quantity entry for the clicked row and shows the process name from
    ''' column 1 in Label5. colBoton2 opens the finalising panel, but only when that row's pending
    ''' total is positive.
    ''' </summary>
    Private Sub dtgProcesos_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgProcesos.CellContentClick
        If dtgProcesos.Columns(e.ColumnIndex).Name = "colBoton" Then
            DeProcesar(True)
            Label5.Text = "(" + dtgProcesos.Item(1, e.RowIndex).Value + ")"
            txtCantidad.Focus()
        ElseIf dtgProcesos.Columns(e.ColumnIndex).Name = "colBoton2" Then
            If dtgProcesos.Item("ColExistencia", e.RowIndex).Value <= 0 Then
                jlMsgBox("No hay existencia de este producto en el proceso actual", "Atención", Nothing, MessageBoxIcon.Stop, 0, 1, 2, True)
            Else
                CargarDelProd()
            End If
        End If
    End Sub

    Private Sub dtgProcesos_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dtgProcesos.ColumnWidthChanged
        GrabaTamañoColumnaDGV(Me.Name, dtgProcesos, e)
    End Sub
    ''' <summary>
    ''' True shows the quantity-entry controls and disables the process grid and Continuar. That
    ''' keeps the current row fixed while a quantity is typed, because GuardarEnProceso takes the
    ''' process from dtgProcesos.CurrentCell. False reverses all of it.
    ''' </summary>
    Private Sub DeProcesar(ByVal Valor As Boolean)
        btnRegresar.Visible = Valor
        Label4.Visible = Valor
        Label5.Visible = Valor
        txtCantidad.Visible = Valor
        btnEnviar.Visible = Valor
        dtgProcesos.Enabled = Not Valor
        btnContinuar.Enabled = Not Valor
    End Sub
    Private Sub btnRegresar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegresar.Click
        DeProcesar(False)
    End Sub

    ''' <summary>
    ''' Checks the typed quantity against the stock shown for the selected source warehouse. With
    ''' stock 10, entering 12 is rejected, while entering 4 calls GuardarEnProceso(4, 10) and leaves
    ''' the label at 6.
    ''' </summary>
    Private Sub btnEnviar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        Dim dbLaExistencia As Double
        Dim dbCantidad As Double
        dbLaExistencia = jlVal(lblExistencia.Text)
        dbCantidad = jlVal(txtCantidad.Text)
        If dbCantidad > dbLaExistencia Then
            jlMsgBox("Está intentando enviar al proceso una cantidad mayor a la existencia", "ERROR", Nothing, MessageBoxIcon.Stop, 0, 1, 2, True)
            txtCantidad.Focus()
        Else
            GuardarEnProceso(dbCantidad, dbLaExistencia)
            ' The label is updated by arithmetic instead of being queried again.
            lblExistencia.Text = dbLaExistencia - dbCantidad
            DeProcesar(False)
        End If
    End Sub

    ''' <summary>
    ''' Records a send of Cantidad units into the process on the current grid row. It writes an
    ''' ma_kardex exit, a crne_kardex exit and a pending crne_procesos_prods row, then lowers the
    ''' source stock. Next it links the crne_kardex row to the pending row, raises the grid's
    ''' pending total and records exits for the process components. If the warehouse name is not
    ''' found, bBien stays False and nothing is written.
    ''' </summary>
    Private Sub GuardarEnProceso(ByVal Cantidad As Double,
                                 ByVal Existencia As Double)
        Dim bBien As Boolean = False
        Dim inAlmacen As Integer
        If cmbAlmacenes.Text = ALMACENPRINCIPAL Then
            inAlmacen = 0
            bBien = True
        Else
            If AbrirConsulta(dtR, "ma_almacenes WHERE Almacen = '" & Replace(Replace(cmbAlmacenes.Text, "\", "\\"), "'", "''") & "' LIMIT 1", "Id") Then
                inAlmacen = dtR(0)
                bBien = True
            End If
        End If
        If bBien Then
            Dim inProceso As Integer
            Dim wProceso As String
            ' CurrentCell is still the row whose "A proceso" button was pressed, because
            ' DeProcesar(True) disabled the grid.
            inProceso = dtgProcesos.Item("ColIdProceso", dtgProcesos.CurrentCell.RowIndex).Value
            wProceso = dtgProcesos.Item("ColProceso", dtgProcesos.CurrentCell.RowIndex).Value

            Dim inProductoResultante As Integer
            inProductoResultante = txtProducto.Tag
            Dim inExistencia As Integer
            inExistencia = 0
            ' A positive IdProductoResultante means the process turns the product into another
            ' one. When it is 0, the product stays itself.
            If AbrirConsulta(dtR, "crne_procesosxproducto WHERE IdProducto = " & inProductoResultante.ToString & " AND IdProceso = " & inProceso.ToString & " LIMIT 1", "IdProductoResultante") Then
                If dtR(0) > 0 Then
                    inProductoResultante = dtR(0)
                End If
            End If
            ' inExistencia receives the Id of the ma_existencias row, not a quantity. It stays 0
            ' when no row exists for this warehouse and product, including warehouse id 0.
            If AbrirConsulta(dtR, "ma_existencias WHERE IdAlmacen = " & inAlmacen.ToString & " AND IdProducto = " & txtProducto.Tag.ToString, "Id") Then
                inExistencia = dtR(0)
            End If
            With deBdD
                .AddNewEdit()
                .AgregaCampo("IdAlmacenOrigen", inAlmacen.ToString, Nothing)
                .AgregaCampo("IdProducto", txtProducto.Tag, Nothing)
                .AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
                .AgregaCampo("Hora", Format(Now, "HH:mm:ss"), "'")
                .AgregaCampo("Motivo", "ENVIO A " & lblTitulo.Text, "'")
                .AgregaCampo("ExistenciaAnterior", Existencia.ToString, Nothing)
                .AgregaCampo("Salida", Cantidad.ToString, Nothing)
                ' After and before stock come from the caller's values. For example, Existencia 10
                ' with Cantidad 4 stores 6.
                .AgregaCampo("ExistenciaActual", (Existencia - Cantidad).ToString, Nothing)
                .AgregaCampo("Usuario", pblDG.Usuario, "'")
                .AgregarRegistro(pblDG.cnnBdD, "ma_kardex", True)

                .AddNewEdit()
                .AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
                .AgregaCampo("IdProducto", txtProducto.Tag, Nothing)
                .AgregaCampo("IdAlmacen", inAlmacen.ToString, Nothing)
                .AgregaCampo("IdProceso", inProceso.ToString, Nothing)
                .AgregaCampo("ExistenciaAnt", Existencia.ToString, Nothing)
                .AgregaCampo("Salida", Cantidad.ToString, Nothing)
                .AgregaCampo("ExistenciaAct", (Existencia - Cantidad).ToString, Nothing)
                .AgregaCampo("IdProductoResultante", inProductoResultante.ToString, Nothing)
                .AgregarRegistro(pblDG.cnnBdD, "crne_kardex", True)
                Dim inConBrinco As Integer
                ' Read right after the insert so that this crne_kardex row can be linked to the
                ' pending row once that row exists.
                inConBrinco = .LastId(pblDG.cnnBdD, "crne_kardex", "Id")

                .AddNewEdit()
                .AgregaCampo("IdProceso", inProceso.ToString, Nothing)
                .AgregaCampo("IdComponente", txtProducto.Tag, Nothing)
                .AgregaCampo("Cantidad", Cantidad.ToString, Nothing)
                .AgregarRegistro(pblDG.cnnBdD, "crne_procesos_prods", True)
                Dim inBrinco As Integer
                ' The Id of the pending row becomes the hidden ColId in CargarDelProd. btnGrabar
                ' later uses it to find this send through IdRelacionado and then deletes the row.
                inBrinco = .LastId(pblDG.cnnBdD, "crne_procesos_prods", "Id")

                ' With a warehouse stock row, the quantity is subtracted in SQL. Without one, the
                ' exit is handed to GrabaHistAlmacen with the product code and Id instead.
                If inExistencia > 0 Then
                    deBdD.EjecutarSQL(deBdD, "UPDATE ma_existencias SET Existencia = Existencia - " & Cantidad & " WHERE Id = " & inExistencia, True)
                Else
                    Dim objPZ As New ComoDePZ
                    objPZ.GrabaHistAlmacen(pblDG.Usuario, txtProducto.Text, 0, Cantidad, "SALIDA PARA PROCESO " & wProceso, txtProducto.Tag)
                    objPZ = Nothing
                End If

                ' Written only after both inserts have produced their Ids. btnGrabar finds this
                ' send by IdRelacionado = pending row Id.
                deBdD.EjecutarSQL(deBdD, "UPDATE crne_kardex SET IdRelacionado = " & inBrinco.ToString & " WHERE Id = " & inConBrinco.ToString, True)

                Dim dbEnProceso As Double
                dbEnProceso = dtgProcesos.Item("ColExistencia", dtgProcesos.CurrentCell.RowIndex).Value
                ' Keeps the grid in step without reloading it. A pending total of 8 plus a send of
                ' 4 shows 12, so Finalizar becomes available at once.
                dbEnProceso = dbEnProceso + Cantidad
                dtgProcesos.Item("ColExistencia", dtgProcesos.CurrentCell.RowIndex).Value = dbEnProceso
                ' Each component listed for the process is consumed in proportion to the amount
                ' sent. With Cantidad 0.5 per unit and 4 units sent, an exit of 2 is recorded.
                ' dtDesc is a separate reader because dtR is being looped here.
                If AbrirConsulta(dtR, "crne_procesos_det WHERE IdProceso = " & inProceso.ToString, "*") Then
                    Dim dtDesc As Odbc.OdbcDataReader = Nothing
                    Dim objPZ As New ComoDePZ
                    Dim dbCant As Double = 0
                    Do While dtR.Read
                        If AbrirConsulta(dtDesc, "productos WHERE Id = " & dtR("IdComponente").ToString, "Clave") Then
                            dbCant = dtR("Cantidad") * Cantidad

                            objPZ.GrabaHistAlmacen(pblDG.Usuario, dtDesc(0), 0, dbCant, "SALIDA PARA PROCESO " & wProceso, -9)
                        End If
                    Loop
                    objPZ = Nothing
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Opens the search helper. A non-empty result is placed in the code box and run through
    ''' Aceptar as if it had been typed.
    ''' </summary>
    Private Sub BuscarProducto()
        Dim objAyuda As New AyudaBuscar
        Dim wCual As String

        wCual = objAyuda.BuscarProducto
        objAyuda = Nothing

        If wCual <> Nothing Then
            txtProducto.Text = wCual
            Aceptar()
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        BuscarProducto()
    End Sub
    ''' <summary>
    ''' Opens the finalising panel for the current process row and locks the source combo and the
    ''' process grid. Each pending crne_procesos_prods row for this product and process becomes one
    ''' line: a hidden pending Id, a read-only quantity in process, and an editable "Resultaron"
    ''' that starts at 0. Column positions 0, 1 and 2 are what btnGrabar reads.
    ''' </summary>
    Private Sub CargarDelProd()

        Label6.Text = dtgProcesos.Item("ColProceso", dtgProcesos.CurrentRow.Index).Value
        cmbAlmacenes.Enabled = False
        dtgProcesos.Enabled = False
        Panel1.Visible = True
        With dtgDelProd
            Dim inProc As Integer
            inProc = dtgProcesos.Item("ColIdProceso", dtgProcesos.CurrentRow.Index).Value
            .Columns.Clear()
            .Rows.Clear()
            .RowTemplate.Height = 50
            .Font = New Font("Microsoft Sans Serif", 20)
            .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

            .Columns.Add("ColId", "Id")
            .Columns("ColId").Visible = False
            .Columns.Add("ColEnProceso", "En proceso")
            .Columns("ColEnProceso").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ColEnProceso").ReadOnly = True
            .Columns.Add("ColResultante", "Resultaron")
            .Columns("ColResultante").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            If AbrirConsulta(dtR, "crne_procesos_prods AS CNE LEFT JOIN crne_procesos AS PSO ON PSO.Id = CNE.IdProceso WHERE CNE.IdComponente = " & txtProducto.Tag.ToString & " AND IdProceso = " & inProc.ToString & " ORDER BY PSO.Proceso", "CNE.Id, CNE.Cantidad") Then
                Do While dtR.Read
                    .RowCount += 1
                    Dim nRen As Short
                    nRen = .RowCount - 1
                    .Item(0, nRen).Value = dtR(0)
                    .Item(1, nRen).Value = dtR(1)
                    .Item(2, nRen).Value = 0
                Loop
                ' Puts the cursor on the first editable result cell. This is reached only after
                ' Finalizar saw a positive total, which is the sum of these same rows.
                .CurrentCell = dtgDelProd.Item(2, 0)
            End If
            Call New pelmeDex.Controles().LeerTamañosDGV(Me.Name, dtgDelProd, pblDG.cElINI)
        End With
    End Sub

    Private Sub dtgDelProd_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDelProd.CellContentClick

    End Sub

    Private Sub dtgDelProd_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dtgDelProd.ColumnWidthChanged
        GrabaTamañoColumnaDGV(Me.Name, dtgDelProd, e)
    End Sub

    ''' <summary>
    ''' Leaves the finalising panel and gives control back to the process grid. btnGrabar also calls
    ''' it after posting.
    ''' </summary>
    Private Sub btnCancelar2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar2.Click
        cmbAlmacenes.Enabled = True
        dtgProcesos.Enabled = True
        Panel1.Visible = False
        dtgProcesos.Focus()
    End Sub

    ''' <summary>
    ''' After confirmation, posts every result line with a positive amount into the warehouse chosen
    ''' in cmbAlmacenesDestino, not the source combo. The resulting product and destination Id are
    ''' resolved once before the loop. An unknown destination name only beeps.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        If SiOno("Confirme si se graban los datos:", "Grabar de procesos", True) Then
            Dim inProceso As Integer
            Dim wProceso As String
            inProceso = dtgProcesos.Item("ColIdProceso", dtgProcesos.CurrentRow.Index).Value
            wProceso = dtgProcesos.Item("ColProceso", dtgProcesos.CurrentRow.Index).Value
            Dim inProductoResultante As Integer
            inProductoResultante = txtProducto.Tag
            Dim inProductoBusq As Integer
            Dim inAlmacen As Integer
            Dim bBien As Boolean = False
            Dim iRow As Short
            Dim dbRecibidos As Double
            Dim dbEnviar As Double
            Dim inKardex As Integer
            Dim dbSalidaOriginal As Double
            If AbrirConsulta(dtR, "crne_procesosxproducto WHERE IdProducto = " & inProductoResultante.ToString & " AND IdProceso = " & inProceso.ToString & " LIMIT 1", "IdProductoResultante") Then
                If dtR(0) <> 0 Then
                    inProductoResultante = dtR(0)
                End If
            End If
            ' inProductoBusq starts as the resolved resulting product. Inside the loop it is
            ' replaced from each linked crne_kardex row.
            inProductoBusq = inProductoResultante

            If cmbAlmacenesDestino.Text = ALMACENPRINCIPAL Then
                inAlmacen = 0
                bBien = True
            Else
                If AbrirConsulta(dtR, "ma_almacenes WHERE Almacen = '" & Replace(Replace(cmbAlmacenesDestino.Text, "\", "\\"), "'", "''") & "' LIMIT 1", "Id") Then
                    inAlmacen = dtR(0)
                    bBien = True
                End If
            End If
            With dtgDelProd
                ' iRow is still 0 here, so this takes the first line's quantity in process. In the
                ' non-principal branch it is set to 0 after the stock update, so later lines pass
                ' 0 to CostearXproceso.
                dbRecibidos = .Item(1, iRow).Value
                If bBien Then
                    For iRow = 0 To dtgDelProd.Rows.Count - 1
                        dbEnviar = dtgDelProd.Item(2, iRow).Value
                        ' Lines left at 0 are skipped, and their pending rows remain for a later
                        ' finalisation.
                        If dbEnviar > 0 Then
                            inKardex = dtgDelProd.Item(0, iRow).Value
                            Dim lnExistenciaAnt As Double
                            lnExistenciaAnt = 0
                            Dim dtTrabajo As Odbc.OdbcDataReader
                            With deBdD
                                ' Costing runs before this line's stock is added, using the
                                ' product currently in inProductoBusq.
                                CostearXproceso(dbRecibidos, inProceso, inProductoBusq, dbEnviar)
                                ' For the main warehouse the entry goes through GrabaHistAlmacen
                                ' with the product code, and no ma_kardex row is written here.
                                ' lnExistenciaAnt keeps the stock that productos showed
                                ' beforehand.
                                If inAlmacen = 0 Then
                                    If AbrirConsulta(dtTrabajo, "productos WHERE Id = " & inProductoBusq.ToString, "Existencia, Clave") Then
                                        Dim objPZ As New ComoDePZ
                                        Dim cProducto As String = dtTrabajo(1)
                                        lnExistenciaAnt = dtTrabajo(0)
                                        objPZ.GrabaHistAlmacen(pblDG.Usuario, cProducto, dbEnviar, 0, "ENTRADA POR " & wProceso, -9)
                                    End If
                                Else
                                    ' An existing stock row is increased in SQL. Otherwise a new
                                    ' row is created holding just the entered amount, and the
                                    ' previous stock stays 0.
                                    If AbrirConsulta(dtTrabajo, "ma_existencias WHERE IdAlmacen = " & inAlmacen.ToString & " AND IdProducto = " & inProductoBusq.ToString, "Id, Existencia") Then
                                        lnExistenciaAnt = dtTrabajo(1)
                                        .EjecutarSQL(deBdD, "UPDATE ma_existencias SET Existencia = Existencia + " & dbEnviar & " WHERE Id = " & dtTrabajo(0), True)
                                    Else
                                        .AddNewEdit()
                                        .AgregaCampo("IdAlmacen", inAlmacen.ToString, Nothing)
                                        .AgregaCampo("IdProducto", inProductoBusq.ToString, Nothing)
                                        .AgregaCampo("Existencia", dbEnviar.ToString, Nothing)
                                        .AgregarRegistro(pblDG.cnnBdD, "ma_existencias", True)
                                    End If
                                    dbRecibidos = 0
                                    .AddNewEdit()
                                    .AgregaCampo("IdAlmacenDestino", inAlmacen.ToString, Nothing)
                                    .AgregaCampo("IdProducto", inProductoBusq.ToString, Nothing)
                                    .AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
                                    .AgregaCampo("Hora", Format(Now, "HH:mm:ss"), "'")
                                    .AgregaCampo("Motivo", "ENVIO A " & cmbAlmacenesDestino.Text, "'")
                                    .AgregaCampo("ExistenciaAnterior", lnExistenciaAnt.ToString, Nothing)
                                    .AgregaCampo("Entrada", dbEnviar.ToString, Nothing)
                                    ' For example, a previous stock of 3 with 5 received stores 8.
                                    .AgregaCampo("ExistenciaActual", (lnExistenciaAnt + dbEnviar).ToString, Nothing)
                                    .AgregaCampo("Usuario", pblDG.Usuario, "'")
                                    .AgregarRegistro(pblDG.cnnBdD, "ma_kardex", True)
                                End If
                                ' Finds the originating send through the link written by
                                ' GuardarEnProceso, with the product it results in.
                                If AbrirConsulta(dtTrabajo, "crne_kardex WHERE IdRelacionado = " & inKardex.ToString & " LIMIT 1", "Salida, IdProductoResultante") Then
                                    ' This value carries into the following lines' stock updates
                                    ' and CostearXproceso calls.
                                    inProductoBusq = dtTrabajo(1)
                                    dbSalidaOriginal = dtTrabajo(0)
                                End If
                                .AddNewEdit()
                                .AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
                                .AgregaCampo("IdProducto", inProductoBusq.ToString, Nothing)
                                .AgregaCampo("IdAlmacen", inAlmacen.ToString, Nothing)
                                .AgregaCampo("IdProceso", inProceso.ToString, Nothing)
                                .AgregaCampo("ExistenciaAnt", lnExistenciaAnt.ToString, Nothing)
                                .AgregaCampo("Entrada", dbEnviar.ToString, Nothing)
                                .AgregaCampo("ExistenciaAct", (lnExistenciaAnt + dbEnviar).ToString, Nothing)
                                .AgregaCampo("IdRelacionado", inKardex.ToString, Nothing)
                                ' Holds the resulting product resolved before the loop, not the
                                ' one just read from the linked send.
                                .AgregaCampo("IdProductoResultante", inProductoResultante.ToString, Nothing)
                                .AgregaCampo("SalidaOriginal", dbSalidaOriginal.ToString, Nothing)
                                .AgregarRegistro(pblDG.cnnBdD, "crne_kardex", True)

                                ' Removing the pending row takes its quantity out of the total
                                ' that Preparaprocesos adds up, so each send can be finalised only
                                ' once.
                                .EjecutarSQL(deBdD, "DELETE FROM crne_procesos_prods WHERE Id = " & inKardex.ToString, True)
                            End With
                        End If
                    Next
                    ' Restores the panel state first, then Inicia returns to product entry, and
                    ' the grids are rebuilt on the next product.
                    btnCancelar2_Click(sender, e)
                    Inicia()
                Else
                    Beep()
                End If
            End With
        End If
    End Sub

    Private Sub dtgDelProd_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgDelProd.CellBeginEdit

    End Sub

    Private Sub dtgDelProd_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDelProd.CellEndEdit

    End Sub

    Private Sub dtgDelProd_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDelProd.CellEnter

    End Sub

    Private Sub dtgDelProd_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dtgDelProd.CellValidating

    End Sub

    Private Sub dtgDelProd_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtgDelProd.DoubleClick
        ' Double-clicking the results grid acts as an Enter key press on the focused control.
        My.Computer.Keyboard.SendKeys("{ENTER}")
    End Sub

    Private Sub dtgDelProd_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dtgDelProd.EditingControlShowing
        ' The cast assumes a textbox editor, which holds because every column of dtgDelProd is a
        ' plain text column.
        Dim dText As DataGridViewTextBoxEditingControl = e.Control
        ' The editing control is reused between edits, so the handler is removed before being
        ' added to keep it attached only once.
        RemoveHandler dText.KeyPress, AddressOf dText_KeyPress
        AddHandler dText.KeyPress, AddressOf dText_KeyPress
    End Sub

    Private Sub dtgDelProd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDelProd.GotFocus

    End Sub

    ''' <summary>
    ''' Return is suppressed so the grid does not move to the next row. Insert, Delete and Escape
    ''' are swallowed without entering edit mode, and any other key puts the current cell into edit
    ''' mode.
    ''' </summary>
    Private Sub dtgDelProd_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtgDelProd.KeyDown
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Insert Or
            e.KeyCode = Keys.Delete Or
            e.KeyCode = Keys.Escape Then
            e.Handled = True
            Exit Sub
        End If

        ' //Activa el modo Edicion
        dtgDelProd.BeginEdit(True)
    End Sub

    ''' <summary>
    ''' For any character except Return, starts editing and resends the upper-cased character
    ''' through TeclaParaSendKeys, so the first key typed lands in the editor.
    ''' </summary>
    Private Sub dtgDelProd_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtgDelProd.KeyPress
        Dim vTecla As Short
        vTecla = Asc(e.KeyChar)
        If vTecla <> Keys.Return Then
            dtgDelProd.BeginEdit(True)
            SendKeys.Send(TeclaParaSendKeys(UCase(Chr(vTecla))))
        End If
    End Sub
    ''' <summary>
    ''' Derives the unit cost of the resulting product from its process recipe by adding Cantidad ×
    ''' Costo for each crne_procesos_det component. For each component that also has a pending
    ''' crne_procesos_prods row in this process, that pending quantity is recorded as an exit. The
    ''' product's Costo is then rewritten and passed to CosteaProm with dbCantidad, but only when
    ''' the new cost is non-zero and differs from stored cost plus dbCostoProdPadre.
    ''' </summary>
    Private Sub CostearXproceso(ByVal dbLaSalida As Double,
                                ByVal inProceso As Integer,
                                ByVal inProducto As Integer,
                                ByVal dbCantidad As Double)
        Dim dtDetalle As Odbc.OdbcDataReader
        Dim dtProductos As Odbc.OdbcDataReader
        Dim dtAcomp As Odbc.OdbcDataReader
        Dim cProducto As String
        Dim dbCantP As Double
        Dim dbCantA As Double
        Dim dbCosto As Double = 0
        Dim cProceso As String
        Dim objPZ As New ComoDePZ

        ' The process name is only used in the movement descriptions.
        If AbrirConsulta(dtDetalle, "crne_procesos WHERE Id = " & inProceso.ToString, "Proceso") Then
            cProceso = dtDetalle(0)
        End If

        If AbrirConsulta(dtDetalle, "crne_procesos_det WHERE IdProceso = " & inProceso.ToString, "IdComponente, Cantidad") Then
            Do While dtDetalle.Read
                dbCantP = dtDetalle(1)
                If AbrirConsulta(dtProductos, "productos WHERE Id = " & dtDetalle(0).ToString & " LIMIT 1", "Costo, Clave") Then
                    dbCosto += (dbCantP * dtProductos(0))
                    cProducto = dtProductos(1)
                    If AbrirConsulta(dtAcomp, "crne_procesos_prods WHERE IdProceso = " & inProceso.ToString & " AND IdComponente = " & dtDetalle(0).ToString & " LIMIT 1", "Cantidad") Then
                        dbCantA = dtAcomp(0)
                        objPZ.GrabaHistAlmacen(pblDG.Usuario, cProducto, 0, dbCantA, "SALIDA DE COMPONENTE PARA PROCESO " & cProceso, -9)
                    End If
                End If
            Loop
            ' Rounds to two decimals by formatting and parsing back. For example, 2 × 1.50 + 0.5 ×
            ' 4.236 = 5.118, which becomes 5.12.
            dbCosto = jlVal(Format(dbCosto, "0.00"))
        End If

        'Actualizamos el costo del producto que se termina
        If AbrirConsulta(dtProductos, "productos WHERE Id = " & inProducto.ToString & " LIMIT 1", "*") Then
            ' Stored cost 3 plus parent cost 2 against a computed 5.12 triggers the update, while
            ' a computed 5 would not. A computed 0, such as a process with no priced components,
            ' never overwrites the cost.
            If (dtProductos("Costo") + dbCostoProdPadre <> dbCosto) And dbCosto <> 0 Then
                deBdD.EjecutarSQL(deBdD, "UPDATE productos SET Costo = " & dbCosto.ToString & " WHERE Id = " & inProducto.ToString, True)
                Dim objPZ1 As New ComoDePZ
                ' Receives the open dtProductos row reader together with the quantity received and
                ' the new cost.
                objPZ1.CosteaProm(dtProductos, dbCantidad, dbCosto)
            End If
        End If
    End Sub
End Class
