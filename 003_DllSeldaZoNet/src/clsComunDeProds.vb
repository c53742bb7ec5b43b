''' <summary>
''' Builds and saves a product's stock grid, where rows are one kind of variant (color, talla, lote,
''' serie or pedimento) and each stock cell is one combination with an optional second kind.
''' MostrarEsaLista drives the build: it adds rows from a catalog list or from the stock table,
''' picks the second kind from the checked boxes, adds matching columns, then BuscarExistencias
''' fills each cell for the chosen almacén and ubicación. GrabaLasExistencias walks the same layout
''' back to write stock, and MostrarTotales and SumaLasExistencias total it. All methods share the
''' reader field dtR and the stock table name, so one query's results must be used up before the
''' next query reuses dtR. The column layout relies on shColIni: the first stock column, with hidden
''' Id columns whose header text carries the second kind's reference Id.
''' </summary>
Public Class clsComunDeProds
    ''' <summary>
    ''' Shared reader that most methods pass to AbrirConsulta; each such call replaces it, which is
    ''' why AnexoProds uses a second reader for lookups made while dtR's fields are still read.
    ''' </summary>
    Dim dtR As Odbc.OdbcDataReader
    ''' <summary>
    ''' Stock table used for reading stock, for listing lots, series and pedimentos, and for the
    ''' DELETE in GrabaLasExistencias; the TablaExistencias property replaces it.
    ''' </summary>
    Dim mvTablaExistencias As String = "v2ee_existenciaexterna"
    ''' <summary>
    ''' Doubles single quotes so text can sit inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil; every text value placed in a query here goes through it.
    ''' </summary>
    Private Function TextoSQL(stValor As String) As String
        Return Replace(stValor, "'", "''")
    End Function
    ''' <summary>
    ''' Fills the stock cells of every row: column 0 gives the row's reference Id, and for each
    ''' stock column the hidden column to its left gives the second kind's Id, so each cell gets the
    ''' stock of that pair in the chosen almacén and ubicación.
    ''' </summary>
    Private Sub BuscarExistencias(cmbAlmacenes As ComboBox, cmbPosiciones As ComboBox, dtgReja As DataGridView,
                                  elTipo As Byte, ByRef blPuedeEditar As Boolean, shColIni As Short, el2oTipo As Byte, IdProducto As Integer,
                                  blEnMovs As Boolean)
        Dim Color As Integer, talla As Integer, Lote As Integer, Serie As Integer, Pedimento As Integer
        Dim ExistXrenglon As Double
        Dim inIdAlmacen As Integer = 0, inIdUbicacion As Integer = 0
        Dim i As Integer, j As Integer, Dato2oTipo As Integer, sh2 As Short
        Dim stAlmacen As String = Nothing
        Dim Existencias As New ExistenciasVariadas
        Existencias.TablaExistencias = mvTablaExistencias
        ' The almacén Id is found first because the ubicación lookup filters on it; both stay 0
        ' when their combo is hidden or the text matches nothing.
        BuscarAlmacen(cmbAlmacenes, inIdAlmacen, stAlmacen)
        BuscarUbicacion(cmbPosiciones, inIdAlmacen, inIdUbicacion, stAlmacen)

        For i = 0 To dtgReja.Rows.Count - 1
            ' Column 0 is the hidden Id column filled by RenglonesDesdeCatalogo or
            ' RenglonesDesdeExistencias.
            Dato2oTipo = dtgReja.Item(0, i).Value
            ' The row Id goes into the variable for the row kind: 1 Color, 2 talla, 3 Lote, 4
            ' Serie, anything else Pedimento; the rest keep their values.
            Select Case elTipo
                Case 1 : Color = Dato2oTipo
                Case 2 : talla = Dato2oTipo
                Case 3 : Lote = Dato2oTipo
                Case 4 : Serie = Dato2oTipo
                Case Else : Pedimento = Dato2oTipo
            End Select
            ' Editing is allowed only when a stock column lies past column 1; the value is reset
            ' on each row but comes out the same every time.
            blPuedeEditar = shColIni > 1
            If shColIni > 1 Then ' editar 1 2o tipo
                ' Stock columns repeat every 2 columns (hidden Id plus reference), or every 3 when
                ' a quantity column follows each one in movements mode. Example: shColIni 3 with
                ' blEnMovs reads columns 3, 6, 9; without it, 3, 5, 7.
                For sh2 = shColIni To dtgReja.Columns.Count - 1 Step IIf(blEnMovs, 3, 2)
                    j = 0
                    If el2oTipo > 0 Then
                        ' The hidden column just left of each stock column has the second kind's
                        ' reference Id as its header text, which jlVal turns into a number.
                        j = jlVal(dtgReja.Columns(sh2 - 1).HeaderText)
                        Select Case el2oTipo
                            Case 1 : Color = j
                            Case 2 : talla = j
                            Case 3 : Lote = j
                            Case 4 : Serie = j
                            Case Else : Pedimento = j
                        End Select
                    End If
                    ExistXrenglon = Existencias.ObtenerExistenciaEx(IdProducto, Color, talla, Lote, Serie, Pedimento, inIdAlmacen, inIdUbicacion)
                    dtgReja.Item(sh2, i).Value = ExistXrenglon
                Next
            Else
                ' Without a stock column the row is left as it is and a beep sounds once for each
                ' row.
                Beep()
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Only affects calls made after it is set, since each method reads mvTablaExistencias when it
    ''' runs.
    ''' </summary>
    Public WriteOnly Property TablaExistencias As String
        Set(value As String)
            mvTablaExistencias = value
        End Set
    End Property

    ''' <summary>
    ''' Adds one column group per reference of the color or talla list whose Clave is in the
    ''' matching combo (tallas for type 2, colores otherwise). Each group is a hidden column whose
    ''' header is the reference Id, a visible column headed by the reference, and in movements mode
    ''' a quantity column.
    ''' </summary>
    Private Sub ColumnasDesdeCatalogo(ByRef shColIni As Short, el2oTipo As Byte, ByRef blMasCols As Byte, dtgReja As DataGridView,
                                      cmbTallasText As String, cmbColoresText As String, blEnMovs As Boolean, blReubica As Boolean)
        Dim i As Short = shColIni
        Dim dtRCol As Odbc.OdbcDataReader = Nothing
        If AbrirConsulta(dtRCol, "v2ee_colorytalla_lista WHERE Tipo = " & el2oTipo.ToString & " AND Clave = '" & TextoSQL(IIf(el2oTipo = 2, cmbTallasText, cmbColoresText)) & "' LIMIT 1",
                         "Id") Then
            If AbrirConsulta(dtRCol, "v2ee_colorytalla AS CoT LEFT JOIN v2ee_referencias AS Ref ON CoT.IdReferencia = Ref.Id WHERE CoT.IdLista = " & dtRCol("Id").ToString & " ORDER BY Ref.Referencia",
                             "Ref.Id, Ref.Referencia") Then
                ' Any nonzero value marks that columns were added; MostrarEsaLista passes a
                ' Boolean here, which comes back as True.
                blMasCols = 255
                ' The first stock column sits two past the last row column, after the first hidden
                ' Id column. Example: talla rows end at column 1, so the stock columns start at 3.
                shColIni += 2
                Do While dtRCol.Read
                    ' i starts at the index of the last existing column and rises once per Add, so
                    ' the name suffix i is also the index of the column just added, which
                    ' Columns(i) relies on.
                    i += 1
                    ' The header text is the reference Id; BuscarExistencias and
                    ' GrabaLasExistencias read it back from the column left of each stock column.
                    dtgReja.Columns.Add("ColId" & i.ToString, dtRCol("Id"))
                    dtgReja.Columns("ColId" & i.ToString).Visible = False
                    dtgReja.Columns("ColId" & i.ToString).ReadOnly = True
                    i += 1
                    dtgReja.Columns.Add("Col" & i.ToString, dtRCol("Referencia"))
                    If blEnMovs Then
                        i += 1 : dtgReja.Columns.Add("Col" & i.ToString, Nothing)
                        dtgReja.Columns(i).HeaderText = "Cant." & IIf(blReubica, " a enviar", Nothing)
                    End If
                    Try
                        ' In movements mode i points at the quantity column, so the stock column
                        ' is i - 1; any error while setting alignment is ignored.
                        dtgReja.Columns(If(blEnMovs, i - 1, i)).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        If blEnMovs Then
                            dtgReja.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                    Catch ex As Exception
                    End Try
                    ' Stops once the column index passes 650, so a long list is cut off instead of
                    ' adding columns without limit.
                    If i > 650 Then Exit Do
                Loop
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds column groups for the lots, series or pedimentos the product has in the stock table,
    ''' using the same hidden-Id, reference and optional quantity layout as ColumnasDesdeCatalogo.
    ''' </summary>
    Private Sub ColumnasDesdeExistencias(ByRef pr2oCampo As String, el2oTipo As Byte, dtgReja As DataGridView,
                    IdProducto As Integer, ByRef shColIni As Short, ByRef blMasCols As Boolean, blEnMovtos As Boolean,
                    blReubica As Boolean)
        ' Picks the stock field for the second kind: 3 IdRefLote, 4 IdRefSerie, any other
        ' IdRefPedimento.
        pr2oCampo = IIf(el2oTipo = 3,
        "IdRefLote", IIf(el2oTipo = 4, "IdRefSerie", "IdRefPedimento"))
        ' Only references above 0 and of the same type are listed, grouped so each reference gives
        ' one column group.
        If AbrirConsulta(dtR, mvTablaExistencias & " AS Exis LEFT JOIN v2ee_referencias AS Ref ON Exis." & pr2oCampo _
                         & " = Ref.Id WHERE Exis.IdProducto = " & IdProducto.ToString & " AND Exis." & pr2oCampo _
                         & " > 0 AND Ref.Tipo = " & el2oTipo.ToString & " GROUP BY Ref.Referencia",
                         "Exis." & pr2oCampo & " AS Id, Ref.Referencia, Exis.Existencia") Then
            blMasCols = True
            Dim i As Short = shColIni
            shColIni += 2
            Do While dtR.Read
                i += 1
                dtgReja.Columns.Add("ColId" & i.ToString, dtR("Id"))
                dtgReja.Columns("ColId" & i.ToString).Visible = False
                dtgReja.Columns("ColId" & i.ToString).ReadOnly = True
                i += 1
                dtgReja.Columns.Add("Col" & i.ToString, dtR("Referencia"))
                dtgReja.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' In a single-line If, every statement after Then joined by colons belongs to it,
                ' so the quantity column is added and aligned only in movements mode.
                If blEnMovtos Then i += 1 : dtgReja.Columns.Add("Col" & i.ToString, Nothing) : dtgReja.Columns(i).HeaderText = "Cant." & _
                     IIf(blReubica, " a enviar", Nothing) : dtgReja.Columns(i).DefaultCellStyle.Alignment =
                                DataGridViewContentAlignment.MiddleRight
                If i > 650 Then Exit Do
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Sets the second kind only if none is set yet, the box is checked and it differs from the row
    ''' kind. MostrarEsaLista calls it for kinds 1 to 5 in order, so the lowest checked kind wins;
    ''' e.g. talla rows with colors and lots checked give 1.
    ''' </summary>
    Private Sub ComparaElTipo2(elCheck As CheckBox, CualEs As Byte, ByRef elTipo As Byte, ByRef el2oTipo As Byte)
        If el2oTipo = 0 AndAlso elCheck.Checked AndAlso elTipo <> CualEs Then el2oTipo = CualEs
    End Sub
    ''' <summary>
    ''' Builds the rows from the color list (type 1) or talla list (type 2) whose Clave matches the
    ''' combo text, one row per reference ordered by name.
    ''' </summary>
    Private Sub RenglonesDesdeCatalogo(elTipo As Byte, cmbColoresText As String, cmbTallasText As String,
                                       ByRef blMasCols As Boolean, dtgReja As DataGridView, ByRef shColIni As Short)
        Dim elId As Integer = 0, shIndice As Short
        Dim cTextoBuscar As String = Nothing
        If elTipo = 1 Then
            cTextoBuscar = cmbColoresText
        ElseIf elTipo = 2 Then
            cTextoBuscar = cmbTallasText
        End If
        ' Columns and rows are cleared first, so a Clave that is not found leaves an empty grid
        ' instead of the earlier columns.
        dtgReja.Columns.Clear()
        dtgReja.Rows.Clear()
        ' shColIni stays 0 when the list is not found, so later steps start from an empty layout.
        shColIni = 0
        If AbrirConsulta(dtR, "v2ee_colorytalla_lista WHERE Tipo = " & elTipo.ToString & " AND Clave = '" & TextoSQL(cTextoBuscar) & "' LIMIT 1",
                         "Id") Then
            elId = dtR("Id")
            Dim stDesde As String = "v2ee_colorytalla AS CoT LEFT JOIN v2ee_referencias AS Ref ON CoT.IdReferencia = Ref.Id WHERE CoT.IdLista = " & elId.ToString & " ORDER BY Ref.Referencia"
            Dim stCampos As String = "Ref.Id, Ref.Referencia"
            blMasCols = False
            ' Colors also fetch the sample color, shown as the back color of a third column.
            If elTipo = 1 Then stCampos &= ", MuestraColor"
            If AbrirConsulta(dtR, stDesde, stCampos) Then
                With dtgReja
                    .RowTemplate.Height = 50
                    .Font = New System.Drawing.Font("Microsoft Sans Serif", 20!)
                    .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
                    .RowsDefaultCellStyle.BackColor = System.Drawing.Color.White
                    .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
                    .Columns.Add("ColId", "Id")
                    .Columns("ColId").Visible = False
                    .Columns("ColId").ReadOnly = True
                    .Columns.Add("ColTalla", IIf(elTipo = 1,
                                                  "Color", "Talla"))
                    .Columns("ColTalla").ReadOnly = True
                    If elTipo = 1 Then
                        ' shIndice first holds the last fixed column index, which becomes
                        ' shColIni, then is reused as the row index in the loop.
                        shIndice = 2
                        .Columns.Add("ColMuestra", Space(1))
                        .Columns("ColMuestra").ReadOnly = True
                    Else
                        shIndice = 1
                    End If
                    shColIni = shIndice
                    Do While dtR.Read
                        ' Raising RowCount adds one row, whose index is RowCount - 1.
                        .RowCount += 1
                        shIndice = .RowCount - 1
                        .Item(0, shIndice).Value = dtR("Id")
                        .Item(1, shIndice).Value = dtR("Referencia")
                        ' The sample value is converted from a Win32 color; rows whose value is -9
                        ' keep the default back color.
                        If elTipo = 1 AndAlso dtR(2) <> -9 Then
                            .Item(2, shIndice).Style.BackColor = ColorTranslator.FromWin32(dtR(2))
                        End If
                    Loop
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds rows from the lots, series or pedimentos the product has in the stock table, with an
    ''' expiry column when the configuration flag for that kind is on.
    ''' </summary>
    Private Sub RenglonesDesdeExistencias(ByRef prCampo As String, elTipo As Byte, objEdic As clsEditarDelProd,
                    Reja As DataGridView, ByRef shColIni As Short, ByRef shColCaducidad As Short, IdProducto As Integer)
        prCampo = CStr(IIf(elTipo = 3, "IdRefLote",
               IIf(elTipo = 4, "IdRefSerie", "IdRefPedimento")))
        objEdic.EditandoQue = elTipo
        Dim blFueCaducidad As Boolean
        Dim stDatoCaducidad As String
        Select Case elTipo
            Case 3 : stDatoCaducidad = "V2EELotesCaduca"
            Case 4 : stDatoCaducidad = "V2EESeriesCaduca"
            Case Else : stDatoCaducidad = "V2EEPedimentosCaduca"
        End Select
        ' The flag read depends on the kind and defaults to False when it cannot be read.
        blFueCaducidad = deBdD.LeeDato(stDatoCaducidad, pblDG.cnnBdD, "configura", False)
        With Reja
            .Columns.Clear()
            .Rows.Clear()
            .RowTemplate.Height = 50
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 20!)
            .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = System.Drawing.Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
            .Columns.Add("ColId", "Id")
            .Columns("ColId").Visible = False
            .Columns("ColId").ReadOnly = True
            .Columns.Add("ColReferencia", IIf(elTipo = 3,
                                                          "Lote",
                                    IIf(elTipo = 4, "Serie", "Pedimento")))
            ' The assignment before the colon always runs; only the block after Then depends on
            ' the flag, moving shColIni to the expiry column 2.
            shColIni = 1 : If blFueCaducidad Then
                shColIni = 2 : shColCaducidad = shColIni : .Columns.Add("ColCaducidad", "Caducidad") : .Columns("ColCaducidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("ColCaducidad").DefaultCellStyle.Format = "dd/MMM/yyyy"
            End If
            ' Reads both the reference field and the expiry date, grouped so each reference gives
            ' one row.
            If AbrirConsulta(dtR, mvTablaExistencias & " AS Exis LEFT JOIN v2ee_referencias AS Ref ON Exis." & prCampo _
                             & " = Ref.Id WHERE Exis.IdProducto = " & IdProducto.ToString & " AND Exis." & prCampo _
                             & " > 0 AND Ref.Tipo = " & elTipo.ToString & " GROUP BY Ref.Referencia",
                 "Exis.Id, Ref.Referencia, Exis.Existencia, Exis.Caducidad, Exis." & prCampo) Then
                Do While dtR.Read
                    .RowCount += 1
                    Dim shRenglon As Short = .RowCount - 1
                    ' Column 0 gets the reference Id from the prCampo field, not the stock row Id,
                    ' so it matches the value BuscarExistencias and GrabaLasExistencias place into
                    ' Lote, Serie or Pedimento.
                    .Item(0, shRenglon).Value = dtR(prCampo)
                    .Item(1, shRenglon).Value = dtR("Referencia")
                    If blFueCaducidad Then
                        ' Dates are shown as dd/MMM/yyyy; anything that is not a date is copied as
                        ' it is.
                        If IsDate(dtR("Caducidad")) Then
                            .Item(2, shRenglon).Value = Format(DateValue(dtR("Caducidad")), "dd/MMM/yyyy")
                        Else
                            .Item(2, shRenglon).Value = dtR("Caducidad")
                        End If
                    End If
                Loop
            End If
        End With
    End Sub
    ''' <summary>
    ''' Adds the numeric value of every bySalto-th column from shColIni over all rows; e.g. shColIni
    ''' 3, bySalto 3 and 8 columns sums columns 3 and 6.
    ''' </summary>
    Public Function SumaLasExistencias(dtgReja As DataGridView, shColIni As Short, bySalto As Byte) As Double
        Dim sh As Short, i As Integer, stVal As String
        Dim dbSuma As Double = 0
        For i = 0 To dtgReja.Rows.Count - 1
            For sh = shColIni To dtgReja.Columns.Count - 1 Step bySalto
                stVal = dtgReja.Item(sh, i).Value
                dbSuma += jlVal(stVal)
            Next sh
        Next
        SumaLasExistencias = dbSuma
    End Function
    ''' <summary>
    ''' Shows the almacén and ubicación filters that the configuration turns on and looks up the
    ''' product's Id and description by its Clave.
    ''' </summary>
    Public Sub AlmacenesUbicaciones(Label4 As Label, cmbAlmacenes As ComboBox, cmbPosiciones As ComboBox,
                                    Label5 As Label, btnFiltrar As Button, ByRef IdProducto As Integer, pbProducto As String,
                                    lblTitulo As Label)
        ' Visible reads False while the form is not shown yet, so what is shown is remembered here.
        Dim blConAlmacenes As Boolean = False, blConPosiciones As Boolean = False
        AbrirBdD(True)
        ' Both filters stay hidden unless the ubicaciones flag is on; the almacén and posición
        ' flags are checked only inside it.
        If LeeDato("V2EEUbicaciones", "configura") Then
            If LeeDato("V2EEAlmacenes", "configura") Then
                Label4.Visible = True
                cmbAlmacenes.Items.Add("*** Indistinto")
                If AbrirConsulta(dtR, "v2ee_almacenes ORDER BY Almacen", "Almacen") Then
                    Do While dtR.Read
                        cmbAlmacenes.Items.Add(dtR(0))
                    Loop
                End If
                ' The first item is selected, and BuscarAlmacen looks it up as an almacén name
                ' like any other text.
                cmbAlmacenes.SelectedIndex = 0
                cmbAlmacenes.Visible = True
                blConAlmacenes = True
            End If
            If LeeDato("V2EEPosiciones", "configura") Then
                ' The posiciones combo is filled with every ubicación only when no almacén combo
                ' is shown; otherwise it is shown empty here.
                If Not blConAlmacenes Then
                    cmbPosiciones.Items.Add("*** Indistinto")
                    If AbrirConsulta(dtR, "v2ee_ubicaciones ORDER BY Ubicacion", "Ubicacion") Then
                        Do While dtR.Read
                            cmbPosiciones.Items.Add(dtR(0))
                        Loop
                    End If
                    cmbPosiciones.SelectedIndex = 0
                End If
                Label5.Visible = True
                cmbPosiciones.Visible = True
                blConPosiciones = True
            End If
        End If
        ' The filter button appears when either combo is shown.
        btnFiltrar.Visible = blConAlmacenes Or blConPosiciones
        ' IdProducto and the title are left as they are when no product has this Clave.
        If AbrirConsulta(dtR, "productos WHERE Clave = '" & TextoSQL(pbProducto) & "' LIMIT 1", "Descrip, Id") Then
            IdProducto = dtR("Id")
            lblTitulo.Text += Space(1) & pbProducto & Space(1) & dtR("Descrip")
        End If
    End Sub
    ''' <summary>
    ''' Checks the variant boxes from the product class settings, skipping disabled boxes, and sets
    ''' by1 to the first kind found in the order colors, tallas, lotes, series, pedimentos (1 to 5),
    ''' or 0 when none.
    ''' </summary>
    Public Sub AnexoProds(mvClaseProducto As String, ByRef by1 As Byte, _
    chkColores As CheckBox, cmbColores As ComboBox, chkTallas As CheckBox, cmbTallas As ComboBox,
                          chkLotes As CheckBox, chkSeries As CheckBox, chkPedimentos As CheckBox)
        by1 = 0
        If AbrirConsulta(dtR, "anexoproductos WHERE Producto = '" & TextoSQL(mvClaseProducto) & "' LIMIT 1",
        "v2eeColores, v2eeTallas, v2eeLotes, v2eeSeries, v2eePedimentos") Then
            Dim dtRCol As Odbc.OdbcDataReader = Nothing
            If chkColores.Enabled Then
                ' Colors and tallas hold a list Id, so any value above 0 checks the box and the
                ' list's Clave is put in the combo; lots, series and pedimentos check only on the
                ' value 1.
                chkColores.Checked = dtR("v2eeColores") > 0
                If chkColores.Checked Then
                    by1 = 1
                    If AbrirConsulta(dtRCol, "v2ee_colorytalla_lista WHERE Id = " & dtR("v2eeColores").ToString & " LIMIT 1", "*") Then
                        cmbColores.Text = dtRCol("Clave")
                    End If
                End If
            End If
            If chkTallas.Enabled Then
                chkTallas.Checked = dtR("v2eeTallas") > 0
                If chkTallas.Checked Then
                    If by1 = 0 Then by1 = 2
                    If AbrirConsulta(dtRCol, "v2ee_colorytalla_lista WHERE Id = " & dtR("v2eeTallas").ToString & " LIMIT 1", "*") Then
                        cmbTallas.Text = dtRCol("Clave")
                    End If
                End If
            End If
            If chkLotes.Enabled Then
                chkLotes.Checked = dtR("v2eeLotes") = 1
                If by1 = 0 And chkLotes.Checked Then by1 = 3
            End If
            If chkSeries.Enabled Then
                chkSeries.Checked = dtR("v2eeSeries") = 1
                If by1 = 0 And chkSeries.Checked Then by1 = 4
            End If
            If chkPedimentos.Enabled Then
                chkPedimentos.Checked = dtR("V2EEPedimentos") = 1
                If by1 = 0 And chkPedimentos.Checked Then by1 = 5
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resolves the almacén combo text to its Id, giving 0 when the combo is hidden or no almacén
    ''' has that name.
    ''' </summary>
    Public Sub BuscarAlmacen(cmbAlmacenes As ComboBox, ByRef inIdAlmacen As Integer, stTexto As String _
    )
        inIdAlmacen = 0
        If cmbAlmacenes.Visible Then
            stTexto = cmbAlmacenes.Text
            If AbrirConsulta(dtR, "v2ee_almacenes WHERE Almacen = '" & TextoSQL(stTexto) & "' LIMIT 1",
            "Id") Then
                inIdAlmacen = dtR(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same lookup by name, without a visibility check; 0 when not found.
    ''' </summary>
    Public Sub BuscarAlmacen(Almacen As String, ByRef inIdAlmacen As Integer)
        inIdAlmacen = 0
        If AbrirConsulta(dtR, "v2ee_almacenes WHERE Almacen = '" & TextoSQL(Almacen) & "' LIMIT 1",
            "Id") Then
            inIdAlmacen = dtR(0)
        End If
    End Sub
    ''' <summary>
    ''' Gives the buttons the form's back color, then lets LeerCoordenadas place the form from the
    ''' coordinates file.
    ''' </summary>
    Public Sub Botonsucos(TheMe As Form, x As pelmeDex.deFormularios,
    btnGrabar As Button,
    btnVerColores As Button, btnVerTallas As Button, btnVerLotes As Button,
    btnVerSeries As Button, btnVerPedimentos As Button, btnFiltrar As Button)
        btnGrabar.BackColor = TheMe.BackColor
        btnVerColores.BackColor = TheMe.BackColor
        btnVerTallas.BackColor = TheMe.BackColor
        btnVerLotes.BackColor = TheMe.BackColor
        btnVerSeries.BackColor = TheMe.BackColor
        btnVerPedimentos.BackColor = TheMe.BackColor
        btnFiltrar.BackColor = TheMe.BackColor
        x.LeerCoordenadas(TheMe, pblDG.cArchivoCoordenadas, Nothing, True)
    End Sub
    ''' <summary>
    ''' Resolves the ubicación text within the given almacén Id, giving 0 when the combo is hidden
    ''' or nothing matches; with almacén 0 only ubicaciones stored with IdAlmacen 0 can match.
    ''' </summary>
    Public Sub BuscarUbicacion(cmbPosiciones As ComboBox, inIdAlmacen As Integer, ByRef inIdUbicacion As Integer, stTexto As String _
    )
        inIdUbicacion = 0
        If cmbPosiciones.Visible Then
            stTexto = cmbPosiciones.Text
            If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " & inIdAlmacen.ToString & " AND Ubicacion = '" & TextoSQL(stTexto) & "' LIMIT 1",
            "Id") Then
                inIdUbicacion = dtR(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same lookup from a name, without a visibility check.
    ''' </summary>
    Public Sub BuscarUbicacion(Posicion As String, inIdAlmacen As Integer, ByRef inIdUbicacion As Integer)
        inIdUbicacion = 0
        If AbrirConsulta(dtR, "v2ee_ubicaciones WHERE IdAlmacen = " & inIdAlmacen.ToString & " AND Ubicacion = '" & TextoSQL(Posicion) & "' LIMIT 1",
            "Id") Then
            inIdUbicacion = dtR(0)
        End If
    End Sub
    ''' <summary>
    ''' Enables the combo as Valor says and, when enabled, fills it with the Claves of lists of type
    ''' elValor.
    ''' </summary>
    Public Sub CargarClaves(Valor As Boolean, elCombo As ComboBox, elValor As Byte)
        elCombo.Enabled = Valor
        If Valor Then
            elCombo.Enabled = True
            AbrirDataCombo(elCombo, "v2ee_colorytalla_lista WHERE Tipo = " &
                   elValor.ToString & " ORDER BY Clave", "Clave")
        End If
    End Sub
    ''' <summary>
    ''' Writes the grid back: for each row and stock column it saves the cell's number with the row
    ''' Id, the second kind's Id and the expiry date, into TablaTmpEEs when given or
    ''' mvTablaExistencias otherwise.
    ''' </summary>
    Public Sub GrabaLasExistencias(cmbAlmacenes As ComboBox, cmbPosiciones As ComboBox,
                                   dtgReja As DataGridView, shColCaducidad As Short,
                   elTipo As Byte, shColIni As Short, el2oTipo As Byte, IdProducto As Integer,
                                   Optional TablaTmpEEs As String = Nothing)
        Dim Texto As String
        Dim ExistXrenglon As Double
        Dim i As Integer, j As Integer, Dato2oTipo As Integer, sh2 As Short
        Dim inIdAlmacen As Integer = 1, inIdUbicacion As Integer = 0
        Dim Lote As Integer, Color As Integer, talla As Integer, Serie As Integer, Pedimento As Integer
        Dim stAlmacen As String = Nothing
        Dim Existencias As New ExistenciasVariadas
        Dim stCaducidad As String
        If TablaTmpEEs <> Nothing Then Existencias.TablaExistencias = TablaTmpEEs Else Existencias.TablaExistencias = mvTablaExistencias
        ' inIdAlmacen is reset to 0 inside BuscarAlmacen before any lookup, so its starting value
        ' is not kept.
        BuscarAlmacen(cmbAlmacenes, inIdAlmacen, stAlmacen)
        BuscarUbicacion(cmbPosiciones, inIdAlmacen, inIdUbicacion, stAlmacen)
        For i = 0 To dtgReja.Rows.Count - 1
            Dato2oTipo = CInt(dtgReja.Item(0, i).Value)
            Texto = dtgReja.Item(1, i).Value
            stCaducidad = Nothing
            ' An expiry date is saved as yyyy-MM-dd only when an expiry column exists and the cell
            ' holds a date; otherwise Nothing is passed.
            If shColCaducidad <> 0 AndAlso IsDate(dtgReja(shColCaducidad, i).Value) Then stCaducidad = Format(DateValue(dtgReja(shColCaducidad, i).Value), "yyyy-MM-dd")
            ' A row Id of 0 means the reference has no Id yet, so one is obtained from
            ' GrabarReferencia for the text in column 1.
            If Dato2oTipo = 0 Then Dato2oTipo = Existencias.GrabarReferencia(elTipo, Texto)

            Select Case elTipo
                Case 1 : Color = Dato2oTipo
                Case 2 : talla = Dato2oTipo
                Case 3 : Lote = Dato2oTipo
                Case 4 : Serie = Dato2oTipo
                Case Else : Pedimento = Dato2oTipo
            End Select

            ' Walks every second column from shColIni, the layout without quantity columns.
            For sh2 = shColIni To dtgReja.Columns.Count - 1 Step 2
                ' CDbl raises an error when a stock cell holds text that is not a number.
                ExistXrenglon = CDbl(dtgReja.Item(sh2, i).Value)
                j = 0
                If el2oTipo > 0 Then
                    ' The header text of the hidden column is the second kind's Id and is
                    ' converted to Integer on assignment.
                    j = dtgReja.Columns(sh2 - 1).HeaderText
                    Select Case el2oTipo
                        Case 1 : Color = j
                        Case 2 : talla = j
                        Case 3 : Lote = j
                        Case 4 : Serie = j
                        Case Else : Pedimento = j
                    End Select
                End If
                Existencias.GrabarExistenciaExterna(IdProducto, ExistXrenglon, stCaducidad, Color, talla, Lote, Serie, Pedimento, inIdAlmacen, inIdUbicacion, False)
            Next sh2
            ' After each row, rows of this product with CombinacionEE = 1 are deleted from
            ' mvTablaExistencias, even when the writes went to TablaTmpEEs.
            deBdD.EjecutarSQL(deBdD, "DELETE FROM " & mvTablaExistencias & " WHERE IdProducto = " & IdProducto.ToString &
            " AND CombinacionEE = 1", True)
        Next i
    End Sub
    ''' <summary>
    ''' Adds one to by1 for each checked box, without resetting it first, and disables every box and
    ''' both combos when by1 ends above 0; e.g. by1 0 with colors and lots checked gives 2.
    ''' </summary>
    Public Sub InhabilitarControles(ByRef by1 As Byte, chkColores As CheckBox, chkTallas As CheckBox, chkLotes As CheckBox,
                                    chkSeries As CheckBox, chkPedimentos As CheckBox, cmbColores As ComboBox, cmbTallas As ComboBox)
        If chkColores.Checked Then by1 += 1
        If chkTallas.Checked Then by1 += 1
        If chkLotes.Checked Then by1 += 1
        If chkSeries.Checked Then by1 += 1
        If chkPedimentos.Checked Then by1 += 1
        If by1 > 0 Then
            chkColores.Enabled = False : chkTallas.Enabled = False
            chkLotes.Enabled = False : chkSeries.Enabled = False : chkPedimentos.Enabled = False
            cmbColores.Enabled = False : cmbTallas.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the whole grid for kind Valor: rows, then the second kind from the boxes, then its
    ''' columns or a single stock column, then the stock values and saved column sizes.
    ''' </summary>
    Public Sub MostrarEsaLista(Valor As Byte, ByRef elTipo As Byte, ByRef elTipoBIS As Byte,
               ByRef shColCaducidad As Short, ByRef blPuedeEditar As Boolean, ByRef prCampo As String,
    ByRef el2oTipo As Byte, cmbColores As ComboBox, cmbTallas As ComboBox,
    ByRef blMasCols As Boolean, dtgReja As DataGridView, ByRef shColIni As Short,
    IdProducto As Integer, chkColores As CheckBox, chkTallas As CheckBox, chkLotes As CheckBox, chkSeries As CheckBox, chkPedimentos As CheckBox,
                               ByRef pr2oCampo As String, cmbAlmacenes As ComboBox, cmbPosiciones As ComboBox, NombreVentana As String, blEnMovs As Boolean, blReubica As Boolean)

        elTipo = Valor
        elTipoBIS = elTipo
        shColCaducidad = 0
        blPuedeEditar = True
        ' Kinds 1 and 2 come from catalog lists; kinds 3 and above from what the product has in
        ' stock.
        If Valor <= 2 Then
            RenglonesDesdeCatalogo(elTipo, cmbColores.Text, cmbTallas.Text, blMasCols, dtgReja, shColIni)
        Else
            Dim objEdic As New clsEditarDelProd
            RenglonesDesdeExistencias(prCampo, elTipo, objEdic, dtgReja, shColIni, shColCaducidad, IdProducto)
        End If
        ' The second kind is cleared first, since ComparaElTipo2 only sets it while it is still 0.
        el2oTipo = 0
        ComparaElTipo2(chkColores, 1, elTipo, el2oTipo)
        ComparaElTipo2(chkTallas, 2, elTipo, el2oTipo)
        ComparaElTipo2(chkLotes, 3, elTipo, el2oTipo)
        ComparaElTipo2(chkSeries, 4, elTipo, el2oTipo)
        ComparaElTipo2(chkPedimentos, 5, elTipo, el2oTipo)
        ' Cleared so that only a column builder that adds columns marks it again.
        blMasCols = False
        If el2oTipo > 0 Then
            If el2oTipo <= 2 Then

                ColumnasDesdeCatalogo(shColIni, el2oTipo, blMasCols, dtgReja,
                                      cmbTallas.Text, cmbColores.Text, blEnMovs, blReubica)
            Else
                ColumnasDesdeExistencias(pr2oCampo, el2oTipo, dtgReja, IdProducto, shColIni, blMasCols, blEnMovs, blReubica)
            End If
        Else
            ' Without a second kind a single stock column follows the row columns, plus a quantity
            ' column in movements mode; e.g. talla rows end at column 1, so stock is column 2 and
            ' quantity column 3.
            shColIni += 1 : dtgReja.Columns.Add("ColExist", "Existencia")
            If blEnMovs Then dtgReja.Columns.Add("ColCant", "Cant." & IIf(blReubica, " a enviar", Nothing))
            Try
                dtgReja.Columns(shColIni).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If blEnMovs Then
                    dtgReja.Columns(shColIni + 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Catch ex As Exception
            End Try
        End If
        ' Runs after the column builders because it needs shColIni as they moved it.
        BuscarExistencias(cmbAlmacenes, cmbPosiciones, dtgReja, elTipo, blPuedeEditar, shColIni, el2oTipo, IdProducto, blEnMovs)
        dtgReja.Visible = True
        Dim x As New pelmeDex.Controles
        ' Column widths are restored from the INI file under the window's name.
        x.LeerTamañosDGV(NombreVentana, dtgReja, pblDG.cElINI)
    End Sub
    ''' <summary>
    ''' Shows the product's total from the stock table, the difference from the existence label, and
    ''' the grid sum.
    ''' </summary>
    Public Sub MostrarTotales(IdProducto As Integer, lblSumaExist As Label,
                              lblDiferencia As Label, lblEnLaReja As Label, lblExistencia As Label,
                              dtgreja As DataGridView, shColIni As Short, bySalto As Byte)
        Dim Existencias As New ExistenciasVariadas
        Existencias.TablaExistencias = mvTablaExistencias
        ' All dimensions and the almacén and ubicación are passed as 0 for this total.
        lblSumaExist.Text = Existencias.ObtenerExistenciaEx(IdProducto, 0, 0, 0, 0, 0, 0, 0)
        ' The difference is the existence label minus the stock total; e.g. 120 and 100 give 20.
        lblDiferencia.Text = jlVal(lblExistencia.Text) - jlVal(lblSumaExist.Text)
        ' With a step of 3 the sum starts one column later, so it adds the quantity columns; e.g.
        ' shColIni 3 sums columns 4, 7 and so on.
        lblEnLaReja.Text = SumaLasExistencias(dtgreja, IIf(bySalto = 3, shColIni + 1, shColIni), bySalto)
    End Sub
End Class
