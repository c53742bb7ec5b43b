' Sends quantities of a product from a warehouse into one of its production processes, and later
' returns the processed output to a chosen warehouse, recording each movement in kardex tables.
' The user enters or searches for a product key, and Aceptar stores the product Id in
' txtProducto.Tag. Preparaprocesos then lists the source warehouses and the product's processes,
' with the amount currently in each. The "A proceso" button opens a quantity entry that
' GuardarEnProceso saves, and "Finalizar" opens a panel of pending sends that btnGrabar closes
' out. All queries share the single reader field dtR, and every step after Aceptar depends on the
' Tag holding a valid Id.
Imports System.Data.Odbc
Public Class frmCrneEnviarProducto
    ''' <summary>
    ''' Pseudo-warehouse name that stands for the stock kept in productos.Existencia rather than in
    ''' ma_existencias; choosing it maps to IdAlmacen 0 when saving.
    ''' </summary>
    Const ALMACENPRINCIPAL As String = "*** PRINCIPAL"
    
    Private prIdProceso As Integer
    ''' <summary>
    ''' Shared by nearly every query in the form, so each AbrirConsulta call replaces its contents.
    ''' Any value needed later must be copied out before the next query, as MostrarExistencia does
    ''' by building its second SQL string from dtR(0) first.
    ''' </summary>
    Dim dtR As OdbcDataReader

    Private Sub dText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'SOLO ME PERMITE CAPTURAR LOS CARACTERES PERMITIDOS EN UN CONTROL DATAGRIDVIEW DE TEXTO!
        If InStr("0123456789.-", e.KeyChar) = 0 Then
            Beep() : e.Handled = True
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Disposing the form raises Disposed, which closes the database connection opened on load.
        Me.Dispose()
    End Sub

    Private Sub frmEnviarProducto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnProcesos.BackColor = BackColor

        btnContinuar.BackColor = BackColor
        btnAceptar.BackColor = BackColor
        lblTitulo.Text = Text

        ' The connection opened here stays open for the form's lifetime and is closed in the
        ' Disposed handler.
        AbrirBdD()
        CrearComun(txtProducto, "!")
        CrearComun(txtCantidad, "9")

        ' Destination list for returned output: the main pseudo-warehouse always comes first,
        ' followed by every row of ma_almacenes in name order.
        cmbAlmacenesDestino.Items.Clear()
        cmbAlmacenesDestino.Items.Add(ALMACENPRINCIPAL)
        If AbrirConsulta(dtR, "ma_almacenes ORDER BY Almacen", "Almacen") Then
            While dtR.Read
                cmbAlmacenesDestino.Items.Add(dtR(0))
            End While
            ' Selected only when the query returns warehouses; otherwise the list keeps its single
            ' entry with nothing selected.
            cmbAlmacenesDestino.SelectedIndex = 0
        End If

        Inicia()
    End Sub

    Private Sub frmEnviarProducto_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        CierraBdD()
    End Sub

    ''' <summary>
    ''' Returns the form to product-entry mode. It hides the warehouse, stock and process controls,
    ''' re-enables the key box and clears the stored product Id, so a new Aceptar is needed before
    ''' any process work.
    ''' </summary>
    Private Sub Inicia()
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

    Private Sub Aceptar()
        Dim tmp As String = Trim(txtProducto.Text)
        ' Comparing a String with Nothing is true for an empty string, so a blank or all-space key
        ' just beeps and keeps focus.
        If tmp = Nothing Then Beep() : txtProducto.Focus() : Exit Sub

        ' Single quotes are doubled so the key can sit inside the SQL literal. The field list
        ' fixes the reader order: dtR(0) is the description and dtR(1) the Id.
        If AbrirConsulta(dtR, "productos WHERE Clave = '" & tmp.Replace("'", "''") & "' LIMIT 1", "Descrip, Id") Then
            ' The Id is stored in the Tag before Preparaprocesos runs, because every query there
            ' builds its WHERE clause from it.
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

            '=== traer los procesos que tiene definido este producto
            Preparaprocesos()
        Else
            ' A failed lookup leaves the entry controls enabled so another key can be tried.
            btnProcesos.Visible = False
            lblDescripcion.Text = Nothing
            jlMsgBox("El producto indicado no existe", "Alerta")
            txtProducto.Focus()
        End If
    End Sub

    Private Sub btnContinuar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuar.Click
        Inicia()
    End Sub

    ''' <summary>
    ''' Fills the source-warehouse list and the process grid for the product in the Tag. Selecting
    ''' the first warehouse at the end raises SelectedIndexChanged, which shows that warehouse's
    ''' stock through MostrarExistencia.
    ''' </summary>
    Private Sub Preparaprocesos()
        cmbAlmacenes.Items.Clear()
        ' The main pseudo-warehouse is offered only when productos.Existencia is above zero. The
        ' next query lists every warehouse that has an ma_existencias row for the product,
        ' whatever its quantity.
        If AbrirConsulta(dtR, "productos WHERE Existencia > 0 AND Id = " & txtProducto.Tag.ToString & " LIMIT 1", "Existencia") Then
            cmbAlmacenes.Items.Add(ALMACENPRINCIPAL)
        End If
        If AbrirConsulta(dtR, "ma_existencias AS E LEFT JOIN ma_almacenes AS A ON E.IdAlmacen = A.Id WHERE E.IdProducto = " & txtProducto.Tag.ToString & " ORDER BY A.Almacen", "A.Almacen") Then
            While dtR.Read
                cmbAlmacenes.Items.Add(dtR(0))
            End While
        End If
        If cmbAlmacenes.Items.Count > 0 Then cmbAlmacenes.SelectedIndex = 0

        With dtgProcesos
            .Visible = True

            ' Rows and columns are rebuilt for each product, so positions are fixed here: 0 ColId,
            ' 1 ColProceso, 2 the "A proceso" button, 3 ColIdProceso, 4 ColExistencia, 5 the
            ' "Finalizar" button. The handlers below rely on these names and on index 1.
            .Rows.Clear()
            .Columns.Clear()

            .RowTemplate.Height = 50
            .Font = New Font("Microsoft Sans Serif", 20)

            .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

            .Columns.Add("ColId", "Id")
            .Columns.Add("ColProceso", "Proceso")
            .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .Columns("ColId").Visible = False
            .Columns("ColProceso").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dim btnBtn As New DataGridViewButtonColumn()
            With btnBtn
                .Name = "colBoton"
                .Text = "A proceso"
                .UseColumnTextForButtonValue = True
            End With
            .Columns.Add(btnBtn) : .Columns(2).HeaderText = Nothing
            .Columns.Add("ColIdProceso", "IdProceso") : .Columns("ColIdProceso").Visible = False
            .Columns.Add("ColExistencia", "Existencia") : .Columns("ColExistencia").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            btnBtn = New DataGridViewButtonColumn()
            With btnBtn
                .Name = "colBoton2"
                .Text = "Finalizar"
                .UseColumnTextForButtonValue = True
            End With
            .Columns.Add(btnBtn) : .Columns("colBoton2").HeaderText = Nothing

            ' The literal 0 as the fourth field only gives ColExistencia a starting value, which
            ' the loop then replaces with the summed amount.
            If AbrirConsulta(dtR, "crne_procesosxproducto AS pdp LEFT JOIN crne_procesos AS prc ON pdp.IdProceso = prc.Id " & _
                             " WHERE pdp.IdProducto = " & txtProducto.Tag.ToString & " ORDER BY prc.Proceso", _
                             "pdp.Id, prc.Proceso, pdp.IdProceso, 0") Then
                Dim dRow As Short
                Dim dCell As Short
                Dim canti As Double
                While dtR.Read
                    ' Increasing RowCount appends one empty row, and dRow is its index; as a Short
                    ' it caps the grid at 32767 rows.
                    .RowCount += 1 : dRow = .RowCount - 1
                    ' Copies pdp.Id and prc.Proceso into the first two columns, ColId and
                    ' ColProceso.
                    For dCell = 0 To 1
                        .Item(dCell, dRow).Value = dtR(dCell)
                    Next
                    .Item("ColIdProceso", dRow).Value = dtR(2)
                    .Item("ColExistencia", dRow).Value = dtR(3)
                    ' Amount currently in the process: the sum of Cantidad over this process's
                    ' crne_procesos_prods rows for the product. Each send adds such a row and
                    ' finalizing deletes it, so two pending sends of 4 and 6 give 10.
                    canti = deBdD.Sum(pblDG.cnnBdD, "crne_procesos_prods WHERE IdProceso = " & dtR(2).ToString & " AND IdComponente = " & txtProducto.Tag.ToString, "Cantidad")
                    .Item("ColExistencia", dRow).Value = canti
                End While
            End If
        End With

        ' Restores stored column widths only after all columns exist; the ColumnWidthChanged
        ' handler saves them back.
        Dim CtrlTmn As New pelmeDex.Controles
        CtrlTmn.LeerTamañosDGV(Me.Name, dtgProcesos, pblDG.cElINI)
    End Sub

    Private Sub cmbAlmacenes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAlmacenes.SelectedIndexChanged
        MostrarExistencia()
    End Sub

    ''' <summary>
    ''' Shows the stock of the selected source warehouse. For the main pseudo-warehouse it reads
    ''' productos.Existencia; otherwise it finds the warehouse's Id and reads its ma_existencias
    ''' row. With no matching row the label stays empty.
    ''' </summary>
    Private Sub MostrarExistencia()
        lblExistencia.Text = Nothing
        If cmbAlmacenes.Text = ALMACENPRINCIPAL Then
            If AbrirConsulta(dtR, "productos WHERE Id = " & txtProducto.Tag.ToString & " LIMIT 1", "Existencia") Then
                lblExistencia.Text = dtR(0)
            End If
        Else

            If AbrirConsulta(dtR, "ma_almacenes WHERE Almacen = '" & cmbAlmacenes.Text.Replace("'", "''") & "' LIMIT 1", "Id") Then
                ' The SQL string is built from dtR(0) before AbrirConsulta reuses dtR, so the
                ' warehouse Id survives the second query.
                If AbrirConsulta(dtR, "ma_existencias WHERE IdAlmacen = " & dtR(0).ToString & " AND IdProducto = " & txtProducto.Tag.ToString, "Existencia") Then
                    lblExistencia.Text = dtR(0)
                End If
            End If
        End If
    End Sub

    Private Sub dtgProcesos_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgProcesos.CellContentClick
        ' "A proceso" switches to quantity entry. Label5 gets the process name in parentheses,
        ' which GuardarEnProceso later writes into the kardex Motivo.
        If dtgProcesos.Columns(e.ColumnIndex).Name = "colBoton" Then
            DeProcesar(True)

            Label5.Text = "(" + dtgProcesos(1, e.RowIndex).Value + ")"
            txtCantidad.Focus()
        ElseIf dtgProcesos.Columns(e.ColumnIndex).Name = "colBoton2" Then
            ' ColExistencia holds the amount in process, so "Finalizar" opens the return panel
            ' only when something was sent and not yet finalized.
            If dtgProcesos("ColExistencia", e.RowIndex).Value <= 0 Then
                jlMsgBox("No hay existencia de este producto en el proceso actual", "Atención", , MessageBoxIcon.Error)
            Else
                CargarDelProd()
            End If
        End If
    End Sub

    Private Sub dtgProcesos_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dtgProcesos.ColumnWidthChanged
        GrabaTamañoColumnaDGV(Me.Name, dtgProcesos, e)
    End Sub

    ''' <summary>
    ''' True shows the quantity-entry controls and locks the process grid and the Continue button;
    ''' False reverses both. Locking the grid keeps its current cell on the clicked row, which
    ''' GuardarEnProceso reads.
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

    Private Sub btnRegresar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegresar.Click
        DeProcesar(False)
    End Sub

    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        ' The label holds the stock of the selected source warehouse as last shown, and a quantity
        ' equal to it is accepted. With stock 10, sending 12 is refused, while sending 4 is saved
        ' and the label becomes 6.
        Dim existe As Double = jlVal(lblExistencia.Text)
        Dim tinta As Double = jlVal(txtCantidad.Text)
        If tinta > existe Then
            jlMsgBox("Está intentando enviar al proceso una cantidad mayor a la existencia", "ERROR", , MessageBoxIcon.Error)
            txtCantidad.Focus()
            Exit Sub
        End If
        GuardarEnProceso(tinta, existe)

        lblExistencia.Text = existe - tinta
        DeProcesar(False)
    End Sub

    ''' <summary>
    ''' Records a send of Cantidad from the selected source warehouse into the process on the grid's
    ''' current row; Existencia is the stock before the send. Nothing is written when a named
    ''' warehouse cannot be found.
    ''' </summary>
    Private Sub GuardarEnProceso(ByVal Cantidad As Double, ByVal Existencia As Double)
        Dim tmpSigue As Boolean = False
        Dim IdAlmacen As Integer
        If cmbAlmacenes.Text = ALMACENPRINCIPAL Then
            IdAlmacen = 0 : tmpSigue = True
        Else
            If AbrirConsulta(dtR, "ma_almacenes WHERE Almacen = '" & cmbAlmacenes.Text.Replace("'", "''") & "' LIMIT 1", "Id") Then
                IdAlmacen = dtR(0) : tmpSigue = True
            End If
        End If

        If tmpSigue Then
            Dim IdProceso As Integer = dtgProcesos("ColIdProceso", dtgProcesos.CurrentCell.RowIndex).Value
            Dim Proceso As String = dtgProcesos("ColProceso", dtgProcesos.CurrentCell.RowIndex).Value
            Dim IdProducto As Integer = txtProducto.Tag
            '=== posiblemente hay que cambiar el producto que genera
            If AbrirConsulta(dtR, "crne_procesosxproducto WHERE IdProducto = " & IdProducto.ToString & " AND IdProceso = " & IdProceso.ToString & " LIMIT 1", "IdProductoResultante") AndAlso dtR(0) > 0 Then
                IdProducto = dtR(0)
            End If
            Dim idExistencia As Integer = 0
            ' A stock row found here is decremented further down. With none, idExistencia stays 0
            ' and the exit goes through GrabaHistAlmacen instead.
            If AbrirConsulta(dtR, "ma_existencias WHERE IdAlmacen = " & IdAlmacen.ToString & " AND IdProducto = " & txtProducto.Tag.ToString, "Id") Then
                idExistencia = dtR(0)
            End If

            With deBdD
                ' Three inserts follow: an outgoing ma_kardex entry, a crne_kardex entry, and a
                ' crne_procesos_prods row holding the pending quantity. With stock 10 and a send
                ' of 4, the entries get ExistenciaAnterior 10, Salida 4 and ExistenciaActual 6.
                .AddNewEdit()
                .AgregaCampo("IdAlmacenOrigen", IdAlmacen.ToString)
                .AgregaCampo("IdProducto", txtProducto.Tag)
                .AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
                .AgregaCampo("Hora", Format(Now, "HH:mm:ss"), "'")
                .AgregaCampo("Motivo", "ENVIO A " + Label5.Text, "'")
                .AgregaCampo("ExistenciaAnterior", Existencia.ToString)
                .AgregaCampo("Salida", Cantidad.ToString)
                .AgregaCampo("ExistenciaActual", (Existencia - Cantidad).ToString)
                .AgregaCampo("Usuario", pblDG.Usuario, "'")
                .AgregarRegistro(pblDG.cnnBdD, "ma_kardex", True)

                .AddNewEdit()
                .AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
                .AgregaCampo("IdProducto", txtProducto.Tag)
                .AgregaCampo("IdAlmacen", IdAlmacen.ToString)
                .AgregaCampo("IdProceso", IdProceso.ToString)
                .AgregaCampo("ExistenciaAnt", Existencia.ToString)
                .AgregaCampo("Salida", Cantidad.ToString)
                .AgregaCampo("ExistenciaAct", (Existencia - Cantidad).ToString)
                .AgregaCampo("IdProductoResultante", IdProducto.ToString)
                .AgregarRegistro(pblDG.cnnBdD, "crne_kardex", True)
                ' The new row's Id is read right after each insert so the crne_kardex entry can be
                ' linked to the crne_procesos_prods row below. btnGrabar later finds the original
                ' send through that IdRelacionado link.
                Dim IdKardex As Integer = .LastId(pblDG.cnnBdD, "crne_kardex", "Id")

                .AddNewEdit()
                .AgregaCampo("IdProceso", IdProceso.ToString)
                .AgregaCampo("IdComponente", txtProducto.Tag)
                .AgregaCampo("Cantidad", Cantidad.ToString)
                .AgregarRegistro(pblDG.cnnBdD, "crne_procesos_prods", True)
                Dim IdProcProds As Integer = .LastId(pblDG.cnnBdD, "crne_procesos_prods", "Id")

                ' Stock is taken off ma_existencias only when a row was found. Otherwise the key,
                ' 0 as entry and the quantity as exit go to GrabaHistAlmacen.
                If idExistencia > 0 Then
                    .EjecutarSQL(deBdD, "UPDATE ma_existencias SET Existencia = Existencia - " & Cantidad & " WHERE Id = " & idExistencia)
                Else
                    Dim Ctrl As New ComoDePZ
                    Ctrl.GrabaHistAlmacen(pblDG.Usuario, txtProducto.Text, 0, Cantidad, "SALIDA PARA PROCESO " & Proceso)
                End If
                ' Links this send's crne_kardex entry to its pending crne_procesos_prods row.
                .EjecutarSQL(deBdD, "UPDATE crne_kardex SET IdRelacionado = " & IdProcProds.ToString & " WHERE Id = " & IdKardex.ToString)

                ' Adds the sent amount to the row's in-process column so "Finalizar" works without
                ' reloading the grid; 10 in process plus a send of 4 gives 14.
                Dim tmpCant As Double = dtgProcesos("ColExistencia", dtgProcesos.CurrentCell.RowIndex).Value
                tmpCant += Cantidad
                dtgProcesos("ColExistencia", dtgProcesos.CurrentCell.RowIndex).Value = tmpCant


                ' Also records an exit for each component in crne_procesos_det, scaled by the
                ' quantity sent: a component with Cantidad 0.5 and a send of 4 records 2. A second
                ' reader, dtRes, holds the component's key because dtR is still being iterated.
                If AbrirConsulta(dtR, "crne_procesos_det WHERE IdProceso = " & IdProceso.ToString, "*") Then
                    Dim dtRes As OdbcDataReader = Nothing
                    Dim Ctrl As New ComoDePZ
                    Dim CantidadNeta As Double = 0
                    While dtR.Read
                        If AbrirConsulta(dtRes, "productos WHERE Id = " & dtR("IdComponente").ToString, "Clave") Then
                            CantidadNeta = dtR("Cantidad") * Cantidad
                            Ctrl.GrabaHistAlmacen(pblDG.Usuario, dtRes(0), 0, CantidadNeta, "SALIDA PARA PROCESO " & Proceso)
                        End If
                    End While
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' AyudaBuscar returns the chosen key; a non-empty result is placed in the key box and
    ''' confirmed as if Enter had been pressed.
    ''' </summary>
    Private Sub BuscarProducto()
        Dim FrmB As New AyudaBuscar
        Dim prrtn As String = FrmB.BuscarProducto
        '=== si la respuesta no es nula, poner el valor encontrado en el control que mandó llamar a la ayuda
        If prrtn <> Nothing Then
            txtProducto.Text = prrtn
            Aceptar()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        BuscarProducto()
    End Sub

    ''' <summary>
    ''' Opens the return panel for the process on the current row, locking the warehouse list and
    ''' process grid until Grabar or Cancelar2 restores them.
    ''' </summary>
    Private Sub CargarDelProd()
        Label6.Text = dtgProcesos("ColProceso", dtgProcesos.CurrentRow.Index).Value
        cmbAlmacenes.Enabled = False
        dtgProcesos.Enabled = False
        Panel1.Visible = True

        With dtgDelProd
            Dim IdProceso As Integer = dtgProcesos("ColIdProceso", dtgProcesos.CurrentRow.Index).Value

            .Columns.Clear()
            .Rows.Clear()

            .RowTemplate.Height = 50
            .Font = New Font("Microsoft Sans Serif", 20)

            .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

            ' Three text columns: the hidden crne_procesos_prods Id, the read-only quantity sent,
            ' and the editable quantity that resulted, starting at 0. That they are all text
            ' columns matters to the editing-control cast below.
            .Columns.Add("ColId", "Id") : .Columns("ColId").Visible = False

            .Columns.Add("ColEnProceso", "En proceso") : .Columns("ColEnProceso").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ColEnProceso").ReadOnly = True

            .Columns.Add("ColResultante", "Resultaron")
            .Columns("ColResultante").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' One row per pending send of this product to this process, as left by
            ' GuardarEnProceso.
            If AbrirConsulta(dtR, "crne_procesos_prods AS CNE LEFT JOIN crne_procesos AS PSO ON PSO.Id = CNE.IdProceso" & _
                             " WHERE CNE.IdComponente = " & txtProducto.Tag.ToString & " AND IdProceso = " & IdProceso.ToString & " ORDER BY PSO.Proceso", _
                             "CNE.Id, CNE.Cantidad") Then
                Dim dRow As Short
                While dtR.Read
                    .RowCount += 1 : dRow = .RowCount - 1
                    .Item(0, dRow).Value = dtR(0)
                    .Item(1, dRow).Value = dtR(1)
                    .Item(2, dRow).Value = 0
                End While
                ' Puts the current cell on the first row's "Resultaron" column, ready for typing.
                .CurrentCell = dtgDelProd(2, 0)
            End If

            Dim CtrlTmn As New pelmeDex.Controles
            CtrlTmn.LeerTamañosDGV(Me.Name, dtgDelProd, pblDG.cElINI)
        End With
    End Sub

    Private Sub dtgDelProd_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDelProd.CellContentClick
        
    End Sub

    Private Sub dtgDelProd_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dtgDelProd.ColumnWidthChanged
        GrabaTamañoColumnaDGV(Me.Name, dtgDelProd, e)
    End Sub

    Private Sub btnCancelar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar2.Click
        cmbAlmacenes.Enabled = True
        dtgProcesos.Enabled = True
        Panel1.Visible = False
        dtgProcesos.Focus()
    End Sub

    ''' <summary>
    ''' After confirmation, each row's resulting quantity goes to the destination warehouse as the
    ''' process's resulting product. The quantity is recorded in the kardex tables and the pending
    ''' row is deleted.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        If SiOno("Confirme si se graban los datos:", "Grabar de procesos", True) Then
            Dim IdProceso As Integer = dtgProcesos("ColIdProceso", dtgProcesos.CurrentRow.Index).Value
            Dim Proceso As String = dtgProcesos("ColProceso", dtgProcesos.CurrentRow.Index).Value

            Dim IdProducto As Integer = txtProducto.Tag
            Dim IdProductoOrigen As Integer = IdProducto
            '=== posiblemente hay que cambiar el producto que genera
            If AbrirConsulta(dtR, "crne_procesosxproducto WHERE IdProducto = " & IdProducto.ToString & " AND IdProceso = " & IdProceso.ToString & " LIMIT 1", "IdProductoResultante") Then
                If dtR(0) <> 0 Then
                    IdProducto = dtR(0)
                End If
            End If
            Dim tmpSigue As Boolean = False
            Dim IdAlmacen As Integer
            ' The destination comes from cmbAlmacenesDestino, not the source list; an unknown name
            ' skips all writes and beeps.
            If cmbAlmacenesDestino.Text = ALMACENPRINCIPAL Then
                IdAlmacen = 0 : tmpSigue = True
            Else
                If AbrirConsulta(dtR, "ma_almacenes WHERE Almacen = '" & cmbAlmacenesDestino.Text.Replace("'", "''") & "' LIMIT 1", "Id") Then
                    IdAlmacen = dtR(0) : tmpSigue = True
                End If
            End If
            If tmpSigue Then
                Dim dRow As Short
                Dim CantidadADevolver As Double = 0
                For dRow = 0 To dtgDelProd.Rows.Count - 1
                    CantidadADevolver = dtgDelProd(2, dRow).Value
                    ' Only positive amounts are processed. A row left at 0 keeps its
                    ' crne_procesos_prods row and still counts as in process.
                    If CantidadADevolver > 0 Then
                        Dim IdProcProd As Integer = dtgDelProd(0, dRow).Value
                        Dim ExistAnt As Double = 0
                        With deBdD
                            ' For the main pseudo-warehouse, reads the resulting product's current
                            ' stock and records the entry through GrabaHistAlmacen under the key
                            ' typed in the box.
                            If IdAlmacen = 0 Then
                                '=== solo si se decide regresar a la existencia principal
                                If AbrirConsulta(dtR, "productos WHERE Id = " & IdProducto.ToString, "Existencia") Then
                                    Dim Ctrl As New ComoDePZ
                                    ExistAnt = dtR(0)
                                    Ctrl.GrabaHistAlmacen(pblDG.Usuario, txtProducto.Text, CantidadADevolver, 0, "ENTRADA POR " & Proceso)
                                End If
                            Else
                                ' A named warehouse either has its stock row increased or, when it
                                ' has none, gets a new row holding the returned amount, which
                                ' leaves ExistAnt at 0. Stock 3 plus 5 returned writes
                                ' ExistenciaAnterior 3 and ExistenciaActual 8 into ma_kardex.
                                If AbrirConsulta(dtR, "ma_existencias WHERE IdAlmacen = " & IdAlmacen.ToString & " AND IdProducto = " & IdProducto.ToString, "Id, Existencia") Then
                                    .EjecutarSQL(deBdD, "UPDATE ma_existencias SET Existencia = Existencia + " & CantidadADevolver & " WHERE Id = " & dtR(0), True)
                                    ExistAnt = dtR(1)
                                Else
                                    .AddNewEdit()
                                    .AgregaCampo("IdAlmacen", IdAlmacen.ToString)
                                    .AgregaCampo("IdProducto", IdProducto.ToString)
                                    .AgregaCampo("Existencia", CantidadADevolver.ToString)
                                    .AgregarRegistro(pblDG.cnnBdD, "ma_existencias", True)
                                End If

                                .AddNewEdit()
                                .AgregaCampo("IdAlmacenDestino", IdAlmacen.ToString)
                                .AgregaCampo("IdProducto", IdProducto.ToString)
                                .AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
                                .AgregaCampo("Hora", Format(Now, "HH:mm:ss"), "'")
                                .AgregaCampo("Motivo", "ENVIO A " + cmbAlmacenesDestino.Text, "'")
                                .AgregaCampo("ExistenciaAnterior", ExistAnt.ToString)
                                .AgregaCampo("Entrada", CantidadADevolver.ToString)
                                .AgregaCampo("ExistenciaActual", (ExistAnt + CantidadADevolver).ToString)
                                .AgregaCampo("Usuario", pblDG.Usuario, "'")
                                .AgregarRegistro(pblDG.cnnBdD, "ma_kardex", True)
                            End If

                            Dim SalidaOriginal As Double = 0
                            ' The send linked to this pending row supplies the quantity originally
                            ' sent and the resulting product recorded then, both copied into the
                            ' entry below. IdProducto keeps this value for the rows that follow.
                            If AbrirConsulta(dtR, "crne_kardex WHERE IdRelacionado = " & IdProcProd.ToString & " LIMIT 1", "Salida, IdProductoResultante") Then
                                IdProducto = dtR(1)
                                SalidaOriginal = dtR(0)
                            End If

                            .AddNewEdit()
                            .AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
                            .AgregaCampo("IdProducto", IdProductoOrigen.ToString)
                            .AgregaCampo("IdAlmacen", IdAlmacen.ToString)
                            .AgregaCampo("IdProceso", IdProceso.ToString)
                            .AgregaCampo("ExistenciaAnt", ExistAnt.ToString)
                            .AgregaCampo("Entrada", CantidadADevolver.ToString)
                            .AgregaCampo("ExistenciaAct", (ExistAnt + CantidadADevolver).ToString)
                            .AgregaCampo("IdRelacionado", IdProcProd.ToString)
                            .AgregaCampo("IdProductoResultante", IdProducto.ToString)
                            .AgregaCampo("SalidaOriginal", SalidaOriginal.ToString)
                            .AgregarRegistro(pblDG.cnnBdD, "crne_kardex", True)

                            ' Deleting the pending row takes its quantity out of the in-process
                            ' sum that Preparaprocesos computes.
                            .EjecutarSQL(deBdD, "DELETE FROM crne_procesos_prods WHERE Id = " & IdProcProd.ToString, True)
                        End With
                    End If
                Next
                ' Reuses the Cancel handler to re-enable the source list and grid and hide the
                ' panel; Inicia then returns to product entry.
                btnCancelar2_Click(sender, e)
                Inicia()
            Else
                Beep()
            End If
        End If
    End Sub

    Private Sub dtgDelProd_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgDelProd.CellBeginEdit

    End Sub

    Private Sub dtgDelProd_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDelProd.CellEndEdit

    End Sub

    Private Sub dtgDelProd_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDelProd.CellEnter
    End Sub

    Private Sub dtgDelProd_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dtgDelProd.CellValidating

    End Sub

    Private Sub dtgDelProd_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDelProd.DoubleClick
        My.Computer.Keyboard.SendKeys("{ENTER}")
    End Sub

    Private Sub dtgDelProd_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dtgDelProd.EditingControlShowing
        ' The cast assumes a text editing control, which holds because every column of dtgDelProd
        ' is a text column. The grid reuses its editing control, so the handler is removed before
        ' being added to keep it attached just once.
        Dim i As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
        RemoveHandler i.KeyPress, AddressOf dText_KeyPress
        AddHandler i.KeyPress, AddressOf dText_KeyPress
    End Sub

    Private Sub dtgDelProd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDelProd.GotFocus

    End Sub

    Private Sub dtgDelProd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtgDelProd.KeyDown
        ' Enter is suppressed, and Insert, Delete and Escape are consumed without starting an
        ' edit. Any other key puts the current cell into edit mode.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Insert Or e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Escape Then
            e.Handled = True : Exit Sub
        End If
        dtgDelProd.BeginEdit(True)
    End Sub

    Private Sub dtgDelProd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtgDelProd.KeyPress
        ' Any character but Enter (13) starts editing and is re-sent, upper-cased, through
        ' SendKeys so it reaches the new editing control.
        Dim Tecla As Short = Asc(e.KeyChar)
        If Tecla <> 13 Then
            dtgDelProd.BeginEdit(True)
            SendKeys.Send(TeclaParaSendKeys(UCase(Chr(Tecla))))
        End If
    End Sub
End Class
