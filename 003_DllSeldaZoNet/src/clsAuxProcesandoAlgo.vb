''' <summary>
''' Copies external references into the v2ee_ tables and shows progress on a form as it works.
''' Iniciar drives the whole run: it picks the target reference column from the kind set through
''' TipoExEx, builds color/size lists for kinds 1 and 2, copies stock rows from existenciaexterna,
''' and then passes each referenciaexterna movement row to Procesar or ProcesaAjustes according to
''' its movement code. BuscarReferencia is the shared find-or-create step that turns reference text
''' into an Id in every phase. Both properties must be set before Iniciar, because the kind filters
''' every reference lookup and the form shows every progress message.
''' </summary>
Public Class clsAuxProcesandoAlgo
    Private mvElTipo As Byte
    Private mvForm As frmProcesandoAlgo

    Private Function SqlTexto(ByVal valor As String) As String
        ' Nothing is passed through unchanged; otherwise each single quote is doubled so the text
        ' can sit inside a quoted SQL literal, e.g. O'Neil becomes O''Neil.
        If valor Is Nothing Then Return valor
        Return valor.Replace("'", "''")
    End Function

    Private Sub BuscarReferencia(ByVal stReferen As String, ByRef inIdRefCyT As Integer)
        Dim rsAux As Odbc.OdbcDataReader
        ' Find-or-create on the pair (Referencia, kind). A True result is taken to mean a matching
        ' row exists, and its Id is returned through the ByRef argument.
        If AbrirConsulta(rsAux, "v2ee_referencias WHERE Referencia = '" & SqlTexto(stReferen) & "' AND Tipo = " & mvElTipo.ToString, "Id") Then
            inIdRefCyT = rsAux.Item(0)
            Return
        End If
        ' No match, so a new reference row is inserted and its Id is read back with LastId. Later
        ' calls for the same text then find this row instead of adding a duplicate.
        deBdD.AddNewEdit()
        deBdD.AgregaCampo("Tipo", mvElTipo.ToString)
        deBdD.AgregaCampo("Referencia", stReferen, "'")
        deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_referencias")
        inIdRefCyT = deBdD.LastId(pblDG.cnnBdD, "v2ee_referencias", "Id")
    End Sub

    Private Sub MostrarTexto(ByVal elTexto As String)
        Me.mvForm.Label1.Text = elTexto
        ' DoEvents lets the form repaint the label in the middle of the long synchronous loops in
        ' Iniciar. Without it the text would not change until the run ends.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub Procesar(ByVal stTipoMov As String, ByVal stCampoEnEE As String, ByVal inIdRefCyT As Integer, ByVal stTablaDet As String, ByVal dtRoldRefEx As Odbc.OdbcDataReader, ByVal stCampoAImov As String, ByVal stCampoEnDetalle As String)
        Dim rsAux As Odbc.OdbcDataReader = Nothing, rsEx As Odbc.OdbcDataReader = Nothing
        ' Finds the first detail row of the movement for this Partida. stCampoAImov is the detail
        ' column that links to the movement, and stCampoEnDetalle is the detail row's own Id
        ' column, which becomes AutoIncDetalle.
        If AbrirConsulta(rsAux, stTablaDet & " WHERE " & stCampoAImov & " = " & dtRoldRefEx.Item("IdMovimiento").ToString & " AND Partida = " & dtRoldRefEx.Item("Partida").ToString & " LIMIT 1", stCampoEnDetalle) Then
            ' The duplicate check uses only the movement code and the detail Id. A second
            ' reference for the same detail row is therefore skipped, which lets the migration be
            ' rerun without adding rows again.
            If Not AbrirConsulta(rsEx, "v2ee_referenciaexterna WHERE TipoMovimiento = '" & stTipoMov & "' AND AutoIncDetalle = " & rsAux.Item(0).ToString & " LIMIT 1") Then
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("TipoMovimiento", stTipoMov, "'")
                deBdD.AgregaCampo("AutoIncDetalle", rsAux.Item(0).ToString)
                ' The stored quantity is always positive, so a detail Cantidad of -3 is written as
                ' 3.
                deBdD.AgregaCampo("Cantidad", Math.Abs(rsAux.Item("Cantidad")).ToString)
                deBdD.AgregaCampo(stCampoEnEE, inIdRefCyT.ToString)
                ' Caducidad is written only when the source value parses as a date; otherwise the
                ' column is left out of the insert.
                If IsDate(dtRoldRefEx.Item("Caducidad")) Then
                    deBdD.AgregaCampo("Caducidad", dtRoldRefEx.Item("Caducidad"), "'")
                End If
                ' IdExterna joins the movement code and the detail Id, e.g. "FA" and 125 give
                ' "FA125".
                deBdD.AgregaCampo("IdExterna", stTipoMov & rsAux.Item(0).ToString, "'")
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_referenciaexterna")
            End If
        End If
    End Sub

    Private Sub ProcesaAjustes(ByVal inIdProducto As Integer, ByVal dtRoldRefEx As Odbc.OdbcDataReader, ByVal stTipoMov As String, ByVal stCampoEnEE As String, ByVal inIdRefCyT As Integer)
        Dim rsAux As Odbc.OdbcDataReader = Nothing, rsEx As Odbc.OdbcDataReader = Nothing
        ' Adjustments have no detail table, so the ajustes row itself gives the Id used as
        ' AutoIncDetalle and the Concepto stored as Motivo.
        If AbrirConsulta(rsAux, "ajustes WHERE Ajuste = " & dtRoldRefEx.Item("IdMovimiento").ToString & " LIMIT 1", "Id, Concepto") Then
            ' Unlike Procesar, this duplicate check also matches the product and the reference
            ' column, so one adjustment can carry several references.
            If Not AbrirConsulta(rsEx, "v2ee_referenciaexterna WHERE TipoMovimiento = '" & stTipoMov & "' AND AutoIncDetalle = " & rsAux.Item(0).ToString & " AND IdProducto = " & inIdProducto.ToString & " AND " & stCampoEnEE.ToString & " = " & inIdRefCyT.ToString & " LIMIT 1") Then
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("TipoMovimiento", stTipoMov, "'")
                deBdD.AgregaCampo("AutoIncDetalle", rsAux.Item(0).ToString)
                ' The quantity is copied from the movement row as it is, with no change of sign.
                deBdD.AgregaCampo("Cantidad", dtRoldRefEx.Item("Cantidad"))
                deBdD.AgregaCampo("Motivo", rsAux.Item(1).ToString, "'")
                deBdD.AgregaCampo(stCampoEnEE, inIdRefCyT.ToString)
                If IsDate(dtRoldRefEx.Item("Caducidad")) Then
                    deBdD.AgregaCampo("Caducidad", dtRoldRefEx.Item("Caducidad"), "'")
                End If
                deBdD.AgregaCampo("IdExterna", stTipoMov & rsAux.Item(0).ToString, "'")
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_referenciaexterna")
            End If
        End If
    End Sub

    Public WriteOnly Property TipoExEx() As Byte
        Set(ByVal Value As Byte) '1= Colores; 2= Tallas 3= Lotes 4= Series 5= Pedimentos
            Me.mvElTipo = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before Iniciar: MostrarTexto writes to this form's Label1 on every row.
    ''' </summary>
    Public WriteOnly Property Formulario() As frmProcesandoAlgo
        Set(ByVal Value As frmProcesandoAlgo)
            Me.mvForm = Value
        End Set
    End Property

    Public Sub Iniciar()
        Dim rsAux As Odbc.OdbcDataReader = Nothing, rsProd As Odbc.OdbcDataReader = Nothing, rsEx As Odbc.OdbcDataReader = Nothing
        Dim stClave As String

        Dim stReferen As String
        Dim inIdLista As Integer
        Dim inIdReferCyT As Integer

        Dim stTipoMov As String
        Dim inIdProducto As Integer
        Dim stCampoEnEE As String

        ' Any value other than 1 to 4 falls into the last branch, including 0 when TipoExEx was
        ' never set.
        If mvElTipo = 1 Then
            stCampoEnEE = "IdRefColor"
        ElseIf mvElTipo = 2 Then
            stCampoEnEE = "IdRefTalla"
        ElseIf mvElTipo = 3 Then
            stCampoEnEE = "IdRefLote"
        ElseIf mvElTipo = 4 Then
            stCampoEnEE = "IdRefSerie"
        Else
            stCampoEnEE = "IdRefPedimento"
        End If

        ' Only colors and sizes get lists. Each distinct Clave in colorytalla becomes one
        ' v2ee_colorytalla_lista row, which is then linked to its references.
        If mvElTipo = 1 Or mvElTipo = 2 Then
            If AbrirConsulta(rsAux, "colorytalla GROUP BY Clave", "Clave") Then
                While rsAux.Read
                    stClave = rsAux.Item(0)
                    MostrarTexto(stClave)

                    ' Find-or-create for the list row of this Clave and kind, giving inIdLista.
                    If AbrirConsulta(rsEx, "v2ee_colorytalla_lista WHERE Clave = '" & SqlTexto(stClave) & "' AND Tipo = " & mvElTipo.ToString & " LIMIT 1") Then
                        inIdLista = rsEx.Item(0)
                    Else
                        deBdD.AddNewEdit()
                        deBdD.AgregaCampo("Tipo", mvElTipo.ToString)
                        deBdD.AgregaCampo("Clave", stClave, "'")
                        deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_colorytalla_lista")
                        inIdLista = deBdD.LastId(pblDG.cnnBdD, "v2ee_colorytalla_lista", "Id")
                    End If

                    ' rsEx is reused here for the references under this Clave; rows with an empty
                    ' Referencia are skipped.
                    If AbrirConsulta(rsEx, "colorytalla WHERE Referencia <> '' AND Clave = '" & SqlTexto(stClave) & "' ORDER BY Clave, Referencia", "Clave, Referencia") Then
                        While rsEx.Read
                            stReferen = rsEx.Item(1)
                            MostrarTexto(stClave & vbNewLine & stReferen)
                            BuscarReferencia(stReferen, inIdReferCyT)

                            ' The link is inserted only when LastRec returns 0 for this
                            ' list/reference pair, so reruns do not duplicate links.
                            If deBdD.LastRec(pblDG.cnnBdD, "v2ee_colorytalla WHERE IdLista = " & inIdLista.ToString & " AND IdReferencia = " & inIdReferCyT.ToString) = 0 Then
                                deBdD.AddNewEdit()
                                deBdD.AgregaCampo("IdLista", inIdLista.ToString)
                                deBdD.AgregaCampo("IdReferencia", inIdReferCyT.ToString)
                                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_colorytalla")
                            End If
                        End While
                    End If
                End While
            End If
        End If

        ' Stock phase: each source row is matched to a product by Clave. Rows whose product is not
        ' found are skipped without any message.
        If AbrirConsulta(rsAux, "existenciaexterna ORDER BY Id", "*") Then
            While rsAux.Read
                stClave = rsAux.Item("Producto")
                stReferen = rsAux.Item("Referencia")
                MostrarTexto(stClave & vbNewLine & stReferen)
                If AbrirConsulta(rsProd, "productos WHERE Clave = '" & SqlTexto(stClave) & "' LIMIT 1", "Id") Then
                    inIdProducto = rsProd.Item(0)
                    BuscarReferencia(stReferen, inIdReferCyT)
                    ' At most one stock row is kept per product and reference Id; later source
                    ' rows for the same pair are ignored.
                    If Not AbrirConsulta(rsEx, "v2ee_existenciaexterna WHERE IdProducto = " & inIdProducto.ToString & " AND " & stCampoEnEE & " = " & inIdReferCyT.ToString & " LIMIT 1") Then
                        deBdD.AddNewEdit()
                        deBdD.AgregaCampo("IdProducto", inIdProducto.ToString)
                        deBdD.AgregaCampo(stCampoEnEE, inIdReferCyT.ToString)
                        deBdD.AgregaCampo("Existencia", rsAux.Item("Existencia").ToString)
                        If IsDate(rsAux.Item("Caducidad")) Then
                            deBdD.AgregaCampo("Caducidad", rsAux.Item("Caducidad"), "'")
                        End If
                        deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna")
                    End If
                End If
            End While
        End If

        ' Movement phase. BuscarReferencia runs before the product lookup, so a reference row is
        ' created even when the product is not found.
        If AbrirConsulta(rsAux, "referenciaexterna ORDER BY Id", "*") Then
            While rsAux.Read
                stClave = rsAux.Item("Producto")
                stReferen = rsAux.Item("Referencia")
                stTipoMov = rsAux.Item("TipoMovimiento")
                BuscarReferencia(stReferen, inIdReferCyT)
                MostrarTexto(stTipoMov & vbNewLine & stClave & vbNewLine & stReferen)
                If AbrirConsulta(rsProd, "productos WHERE Clave = '" & SqlTexto(stClave) & "' LIMIT 1", "Id") Then
                    inIdProducto = rsProd.Item(0)
                    'AJ, CN, CO, CT, FA, PE, RE, DC, DP, DT, EM, EN, OC, PR, SP, TK, TR, 
                    Select Case stTipoMov
                        Case "AJ"
                            ProcesaAjustes(inIdProducto, rsAux, stTipoMov, stCampoEnEE, inIdReferCyT)
                        Case "CN", "CO"
                            Dim stTabla As String = "compras"
                            ' CN gives "comprasnddetalle" and CO gives "comprasdetalle". Both link
                            ' to the movement through the column Compra.
                            If stTipoMov = "CN" Then stTabla &= "nd"
                            stTabla &= "detalle"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, stTabla, rsAux, "Compra", "Id")
                        ' For these four codes the detail table links to the movement through Id
                        ' and keeps its own row Id in Autoinc. This is the reverse of the other
                        ' cases.
                        Case "CT", "FA", "PE", "RE"
                            Dim stTabla As String
                            If stTipoMov = "CT" Then
                                stTabla = "cotizaciones"
                            ElseIf stTipoMov = "FA" Then
                                stTabla = "facturas"
                            ElseIf stTipoMov = "PE" Then
                                stTabla = "pedidos"
                            ElseIf stTipoMov = "RE" Then
                                stTabla = "remisiones"
                            End If
                            stTabla &= "detalle"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, stTabla, rsAux, "Id", "Autoinc")
                        Case "DC", "DP"
                            ' DC gives table devolucionctesdet with link column DevolucionCtes,
                            ' and DP gives devolucionprovdet with DevolucionProv.
                            Dim stTabla As String = "devolucion" & IIf(stTipoMov = "DC", "ctes", "prov")
                            stTabla &= "det"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, stTabla, rsAux, IIf(stTipoMov = "DC", "DevolucionCtes", "DevolucionProv"), "Id")
                        Case "DT"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, "devolucionpdvdet", rsAux, "Devolucion", "Id")
                        Case "EM"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, "embarquesdetalle", rsAux, "Embarque", "Id")
                        Case "EN"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, "entradasdetalle", rsAux, "Entrada", "Id")
                        Case "OC"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, "ordenesdetalle", rsAux, "Orden", "Id")
                        Case "PR"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, "perdidasdetalle", rsAux, "Perdida", "Id")
                        Case "SP"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, "surtidopedidosdetalle", rsAux, "IdSurtido", "Id")
                        Case "TK"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, "ticketsdetalle", rsAux, "Venta", "Id")
                        Case "TR"
                            Procesar(stTipoMov, stCampoEnEE, inIdReferCyT, "traspasosdetalle", rsAux, "Traspaso", "Id")
                    End Select
                End If
            End While
        End If
    End Sub
End Class
