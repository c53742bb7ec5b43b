' Reads and writes stock broken down by the reference fields IdRefColor, IdRefTalla, IdRefLote,
' IdRefSerie and IdRefPedimento, using ODBC queries built through AbrirConsulta and writes made
' through deBdD. The grid methods map a movement form's grid to a temporary table keyed by
' Partida. Each grid row is identified by the id in column 0. Columns are read in steps of three,
' and a column's second id comes from the header two columns to its left. The storage methods find
' or insert a row, then update Existencia and Caducidad on its Id. Reference texts are kept once
' per type in v2ee_referencias and are stored elsewhere by Id.
Imports System
Imports System.Data.Odbc
Imports pelmeDex

Public Class ExistenciasVariadas
    ''' <summary>
    ''' Stock table used by GrabarExistenciaDeLista, GrabarExistenciaExterna and
    ''' ObtenerExistenciaEx. It keeps this default unless TablaExistencias is set first, so set the
    ''' property before those calls when another table is wanted.
    ''' </summary>
    Dim mvTablaExistencias As String = "v2ee_existenciaexterna"

    ''' <summary>
    ''' Returns the Clave column of the v2ee_colorytalla_lista row with this Id. When AbrirConsulta
    ''' reports no row, nothing is assigned and the function returns Nothing.
    ''' </summary>
    Private Function DameClaveRef(elId As Integer) As String
        Dim exProceso As OdbcDataReader = Nothing
        'open recordset
        If AbrirConsulta(exProceso, "v2ee_colorytalla_lista WHERE Id = " & elId.ToString & " LIMIT 1", "*") Then
            DameClaveRef = exProceso("Clave")
        End If
    End Function 'DameClaveRef

    ''' <summary>
    ''' Fills the grid with Cantidad values from laTablaTemp for one Partida. Every grid row is
    ''' visited, and only every third column from shColumnaIn. For example, shColumnaIn = 3 with 9
    ''' columns visits columns 3 and 6, whose column ids come from the headers of columns 1 and 4.
    ''' </summary>
    Private Sub LeerDeLaTabla_(elForm As frmParaMovimientos, laTablaTemp As String,
                              ByVal Partida As Short, ByVal shColumnaIn As Short,
                              ByVal elTipo1 As Byte, ByVal elTipo2 As Byte)
        Dim n As Double
        Dim dtsTemp As OdbcDataReader = Nothing
        Dim NbrCampoP As String

        Dim NbrArchivo As New Archivos
        Dim jlGRIDS As New FlexGrids '#con proyecto
        jlGRIDS.DataGrid = elForm.dtgReja
        Dim shColumnas As Short
        Dim NbrCampoC As String, NbrCampoU As String
        Dim shCColumnas As Short, I As Integer, shC As Short
        Dim IdP As Integer, IdC As Integer
        Dim stConsulta As String

        For I = 0 To jlGRIDS.Rows - 1
            shCColumnas = 0
            For shC = shColumnaIn To jlGRIDS.Cols - 1 Step 3
                IdP = 0
                IdC = 0
                NbrCampoP = Nothing
                NbrCampoC = Nothing
                ' Picks the column name that holds the row id. elTipo1 selects it through ElCampo.
                ElCampo(elTipo1, NbrCampoP)
                IdP = jlVal(jlGRIDS.TextMatrix(I, 0))
                ' A nonzero Byte counts as True here, so a second key is used only when elTipo2 is
                ' not 0.
                If elTipo2 Then
                    ElCampo(elTipo2, NbrCampoC)
                    IdC = jlVal(elForm.dtgReja.Columns(shC - 2).HeaderText)
                End If
                n = 0
                'open recordset
                stConsulta = laTablaTemp & " WHERE Partida = " & Partida.ToString & " AND " & NbrCampoP &
                        " = " & IdP.ToString
                ' The column condition is added only when the header gave a nonzero id, so an
                ' unparsable header falls back to matching on the row key alone.
                If IdC <> 0 And NbrCampoC <> Nothing Then
                    stConsulta = stConsulta &
                            " AND " & NbrCampoC & " = " & IdC.ToString
                End If
                stConsulta = stConsulta & " LIMIT 1"
                If AbrirConsulta(dtsTemp, stConsulta, "Cantidad") Then
                    n = dtsTemp(0)
                    ' A zero or missing Cantidad leaves the cell's current text untouched rather
                    ' than writing 0.
                    If n <> 0 Then jlGRIDS.TextMatrix(I, shC) = n
                End If
            Next shC
        Next 'I

    End Sub

    Public WriteOnly Property TablaExistencias As String
        Set(value As String)
            mvTablaExistencias = value
        End Set
    End Property

    ''' <summary>
    ''' Maps a type code to a column name: 1 is IdRefColor, 2 IdRefTalla, 3 IdRefLote, 4 IdRefSerie,
    ''' and 5 or more IdRefPedimento. A code of 0 leaves elNombreCampo as the caller passed it.
    ''' </summary>
    Public Sub ElCampo(ByVal ElTipo As Byte, ByRef elNombreCampo As String)
        If ElTipo <= 0 Then Exit Sub
        If ElTipo = 1 Then elNombreCampo = "IdRefColor" : Exit Sub
        If ElTipo = 2 Then elNombreCampo = "IdRefTalla" : Exit Sub
        If ElTipo = 3 Then elNombreCampo = "IdRefLote" : Exit Sub
        If ElTipo = 4 Then elNombreCampo = "IdRefSerie" : Exit Sub
        elNombreCampo = "IdRefPedimento"
    End Sub

    ''' <summary>
    ''' Stores stock for a single text reference such as a lot or series. The text is first turned
    ''' into an Id through GrabarReferencia, and then the stock row for product, almacen and
    ''' ubicacion is found or created.
    ''' </summary>
    Public Sub GrabarExistenciaDeLista(ByVal elTipo As Byte, ByVal stReferencia As String,
                                       ByVal IdProducto As Integer, ByVal IdAlmacen As Integer,
                                       ByVal IdUbicacion As Integer, ByVal Existencia As Double,
                                       ByVal Caducidad As String)
        Dim stCampo As String, elId As Integer, IdRef As Integer
        Dim ProcesarEx As OdbcDataReader = Nothing

        ' Matches ElCampo for codes 3 and up: 3 is IdRefLote, 4 is IdRefSerie, and any other
        ' value, including 1 or 2, falls to IdRefPedimento.
        stCampo = IIf(elTipo = 3, "IdRefLote", IIf(elTipo = 4, "IdRefSerie", "IdRefPedimento"))
        IdRef = GrabarReferencia(elTipo, stReferencia)

        ' The first pass looks the row up and inserts it if it is missing; the second pass reads
        ' back the new Id. If neither pass finds a row, elId stays 0.
        For Each i As Byte In New Byte() {1, 2}
            If AbrirConsulta(ProcesarEx, mvTablaExistencias & " WHERE IdProducto = " & IdProducto.ToString &
                            " AND " & stCampo & " = " & IdRef.ToString &
                            " AND IdAlmacen = " & IdAlmacen.ToString & " AND IdUbicacion = " & IdUbicacion & " LIMIT 1", "Id") = True Then
                elId = ProcesarEx("Id")
                Exit For
            Else
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("IdProducto", IdProducto.ToString)
                ' New rows get 0 for IdRefColor and IdRefTalla. The lookup above does not filter
                ' on them.
                deBdD.AgregaCampo("IdRefColor", 0.ToString)
                deBdD.AgregaCampo("IdRefTalla", 0.ToString)
                deBdD.AgregaCampo(stCampo, IdRef.ToString)
                deBdD.AgregaCampo("IdAlmacen", IdAlmacen.ToString)
                deBdD.AgregaCampo("idUbicacion", IdUbicacion.ToString)
                deBdD.AgregarRegistro(pblDG.cnnBdD, mvTablaExistencias)
            End If
        Next

        ' A text that parses as a date is rewritten as yyyy-MM-dd in the current culture's
        ' reading; any other text is written as given, in quotes.
        If IsDate(Caducidad) = True Then Caducidad = Format(DateValue(Caducidad), "yyyy-MM-dd")
        deBdD.AddNewEdit()
        deBdD.AgregaCampo("Existencia", Existencia.ToString)
        deBdD.AgregaCampo("Caducidad", Caducidad, "'")
        ' The update runs after the loop, so it targets the Id found in whichever pass succeeded.
        deBdD.ActualizarRegistro(pblDG.cnnBdD, mvTablaExistencias, "Id = " & elId.ToString)

    End Sub

    ''' <summary>
    ''' Same find-or-insert-then-update flow as GrabarExistenciaDeLista. Here all five reference Ids
    ''' plus almacen and ubicacion form the key, so each combination has its own stock row.
    ''' </summary>
    Public Sub GrabarExistenciaExterna(ByVal IdProducto As Integer, ByVal Existencia As Double, ByVal Caducidad As String,
                                       ByVal IdRefColor As Integer, ByVal IdRefTalla As Integer,
                                       ByVal IdRefLote As Integer, ByVal IdRefSerie As Long,
                                       ByVal IdRefPedimento As Integer,
                                       ByVal IdAlmacen As Integer, ByVal IdUbicacion As Integer,
                                       Optional ByVal blCombinacionEE As Boolean = False)
        Dim elId As Integer
        Dim ProcesarEx As OdbcDataReader = Nothing

        For Each i As Byte In New Byte() {1, 2}
            If AbrirConsulta(ProcesarEx, mvTablaExistencias & " WHERE IdProducto = " & IdProducto &
                            " AND IdRefColor = " & IdRefColor &
                            " AND IdRefTalla = " & IdRefTalla &
                            " AND IdRefLote = " & IdRefLote &
                            " AND IdRefSerie = " & IdRefSerie &
                            " AND IdRefPedimento = " & IdRefPedimento &
                            " AND IdAlmacen = " & IdAlmacen &
                            " AND IdUbicacion = " & IdUbicacion & " LIMIT 1", "Id") = True Then
                elId = ProcesarEx("Id")
                Exit For
            Else
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("IdProducto", IdProducto)
                deBdD.AgregaCampo("IdRefColor", IdRefColor.ToString)
                deBdD.AgregaCampo("IdRefTalla", IdRefTalla.ToString)
                deBdD.AgregaCampo("IdRefLote", IdRefLote.ToString)
                deBdD.AgregaCampo("IdRefSerie", IdRefSerie.ToString)
                deBdD.AgregaCampo("IdRefPedimento", IdRefPedimento.ToString)
                deBdD.AgregaCampo("IdAlmacen", IdAlmacen.ToString)
                deBdD.AgregaCampo("idUbicacion", IdUbicacion.ToString)
                ' CombinationEE is stored only when the row is created. Later calls with a
                ' different flag do not change it.
                deBdD.AgregaCampo("CombinacionEE", IIf(blCombinacionEE = True, 1, 0).ToString)
                deBdD.AgregarRegistro(pblDG.cnnBdD, mvTablaExistencias)
            End If
        Next

        If IsDate(Caducidad) = True Then Caducidad = Format(DateValue(Caducidad), "yyyy-MM-dd")
        deBdD.AddNewEdit()
        deBdD.AgregaCampo("Existencia", Existencia.ToString)
        deBdD.AgregaCampo("Caducidad", Caducidad, "'")
        deBdD.ActualizarRegistro(pblDG.cnnBdD, mvTablaExistencias, "Id = " & elId.ToString)


    End Sub

    ''' <summary>
    ''' Saves one grid cell into the form's temporary table. Almacen and ubicacion come from the
    ''' form's combos, and the row and column ids come from the grid, the same way LeerDeLaTabla_
    ''' derives them.
    ''' </summary>
    Public Sub GrabarCelda(elForm As frmParaMovimientos, ByVal TablaTemp As String,
                          ByVal Partida As Short, ByVal inRenglon As Integer,
                         ByVal shColumna As Short, ByVal elTipo1 As Byte, ByVal elTipo2 As Byte)
        Dim dblValor As Double, IdAlmacen As Integer, IdUbicacion As Integer
        Dim NbrCampoP As String, NbrCampoC As String
        Dim IdP As Integer, IdC As Integer
        Dim proceso_ As OdbcDataReader = Nothing
        Dim IdCelda As Integer
        Dim stConsulta As String
        Dim SubProcedimiento As New clsComunDeProds
        Dim jlGRIDS As New FlexGrids '#con proyecto
        jlGRIDS.DataGrid = elForm.dtgReja

        SubProcedimiento.BuscarAlmacen(elForm.cmbAlmacenes, IdAlmacen, Nothing)
        SubProcedimiento.BuscarUbicacion(elForm.cmbPosiciones, IdAlmacen, IdUbicacion, Nothing)

        NbrCampoP = Nothing : NbrCampoC = Nothing : IdP = Nothing : IdC = Nothing
        ElCampo(elTipo1, NbrCampoP)
        IdP = jlVal(jlGRIDS.TextMatrix(inRenglon, 0))
        If elTipo2 Then
            ElCampo(elTipo2, NbrCampoC)
            IdC = jlVal(elForm.dtgReja.Columns(shColumna - 2).HeaderText)
        End If

        ' The cell's value becomes Cantidad; jlVal parses the cell text.
        dblValor = jlVal(jlGRIDS.TextMatrix(inRenglon, shColumna))

        IdCelda = Nothing
        stConsulta = elForm.mvClase.TablaTemporal & " WHERE Partida = " & Partida.ToString & " AND " & NbrCampoP &
                " = " & IdP.ToString
        If elTipo2 Then
            stConsulta = stConsulta &
                    " AND " & NbrCampoC & " = " & IdC.ToString
        End If
        stConsulta = stConsulta & " LIMIT 1"
        If AbrirConsulta(proceso_, stConsulta, "Id") Then
            IdCelda = proceso_(0)
        End If

        ' Only a new row gets Partida, Producto and the key columns. An existing row keeps its
        ' keys and has just Cantidad, and any positive IdAlmacen and IdUbicacion, replaced.
        If IdCelda = 0 Then
            deBdD.AgregaCampo("Partida", Partida.ToString)
            deBdD.AgregaCampo("Producto", elForm.mvClase.Producto, "'")
            deBdD.AgregaCampo(NbrCampoP, IdP.ToString)
            If IdC <> 0 And NbrCampoC <> Nothing Then
                deBdD.AgregaCampo(NbrCampoC, IdC.ToString)
            End If
        End If
        deBdD.AgregaCampo("Cantidad", dblValor.ToString)
        If IdAlmacen > 0 Then deBdD.AgregaCampo("IdAlmacen", IdAlmacen.ToString)
        If IdUbicacion > 0 Then deBdD.AgregaCampo("IdUbicacion", IdUbicacion.ToString)

        If IdCelda = 0 Then
            deBdD.AgregarRegistro(pblDG.cnnBdD, elForm.mvClase.TablaTemporal)
        Else
            deBdD.ActualizarRegistro(pblDG.cnnBdD, elForm.mvClase.TablaTemporal, "Id = " & IdCelda.ToString)
        End If

    End Sub

    ''' <summary>
    ''' Returns the Id of the v2ee_referencias row matching type and text. The row is inserted on
    ''' the first pass if absent and read back on the second. The result stays 0 if neither pass
    ''' finds it. Quotes are doubled in the lookup text.
    ''' </summary>
    Public Function GrabarReferencia(ByVal byTipo As Byte, ByVal stReferencia As String) As Integer
        Dim proceso_ As OdbcDataReader = Nothing
        GrabarReferencia = 0
        For Each i As Byte In New Byte() {1, 2}
            If AbrirConsulta(proceso_, "v2ee_referencias WHERE Tipo = " & byTipo.ToString &
                             " AND Referencia = '" & Replace(stReferencia, "'", "''") & "' LIMIT 1", "Id") = True Then
                GrabarReferencia = proceso_(0)
                Exit For
            Else
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("Tipo", byTipo.ToString)
                deBdD.AgregaCampo("Referencia", stReferencia, "'")
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_referencias")
            End If
        Next
    End Function 'GrabarReferencia


    ''' <summary>
    ''' Passes ArchivoIni to LeerDeLaTabla_ as the table name for the query.
    ''' </summary>
    Public Sub LeerDeLaTabla(
                elForm As frmParaMovimientos,
                ByVal ArchivoIni As String,
                ByVal Partida As Short,
                ByVal shColumnaIn As Short,
                ByVal blLeerUbicaciones As Boolean,
                ByVal Tipo1 As Byte,
                ByVal Tipo2 As Byte)

        LeerDeLaTabla_(elForm, ArchivoIni, Partida, shColumnaIn, Tipo1, Tipo2)
    End Sub

    ''' <summary>
    ''' Looks up the product in anexoproductos by its name and, for positive v2eeColores and
    ''' v2eeTallas ids, fetches their claves through DameClaveRef.
    ''' </summary>
    Public Sub ObtenerReferencias(ByVal elProducto As String)
        'open recordset
        Dim stColores As String
        Dim ProcesarEx As OdbcDataReader = Nothing
        Dim stTallas As String

        If AbrirConsulta(ProcesarEx, "anexoproductos WHERE Producto = '" & Replace(elProducto, "'", "''") & "' LIMIT 1",
                "v2eeColores, v2eeTallas, v2eeLotes, v2eeSeries, v2eePedimentos") = False Then
            'no es de celda
        Else
            If ProcesarEx("v2eeColores") > 0 Then
                stColores = DameClaveRef(ProcesarEx("v2eeColores"))
            End If
            If ProcesarEx("v2eeTallas") > 0 Then
                stTallas = DameClaveRef(ProcesarEx("v2eeTallas"))
            End If
            If stTallas <> Nothing Then
            End If
            If stColores <> Nothing Then
            End If
        End If
    End Sub 'ObtenerReferencias

    ''' <summary>
    ''' Sums Existencia over the stock table. Each reference, almacen or ubicacion filter is applied
    ''' only when its value is above 0, so 0 means any. For example, product 7 with IdAlmacen 2 and
    ''' everything else 0 totals every row of product 7 in almacen 2.
    ''' </summary>
    Public Function ObtenerExistenciaEx(ByVal IdProducto As Integer, ByVal IdRefColor As Integer,
                                        ByVal IdRefTalla As Integer, ByVal IdRefLote As Integer,
                                        ByVal IdRefSerie As Integer, ByVal IdRefPedimento As Integer,
                                        ByVal IdAlmacen As Integer, ByVal IdUbicacion As Integer) As Double
        Dim SQL_ As String
        Dim proceso_ As OdbcDataReader = Nothing
        ObtenerExistenciaEx = 0
        SQL_ = mvTablaExistencias & " WHERE IdProducto = " & IdProducto.ToString

        If IdRefColor > 0 Then SQL_ = SQL_ & " AND IdRefColor = " & IdRefColor.ToString
        If IdRefTalla > 0 Then SQL_ = SQL_ & " AND IdRefTalla = " & IdRefTalla.ToString
        If IdRefLote > 0 Then SQL_ = SQL_ & " AND IdRefLote = " & IdRefLote.ToString
        If IdRefSerie > 0 Then SQL_ = SQL_ & " AND IdRefSerie = " & IdRefSerie.ToString
        If IdRefPedimento > 0 Then SQL_ = SQL_ & " AND IdRefPedimento = " & IdRefPedimento.ToString

        If IdAlmacen > 0 Then SQL_ = SQL_ & " AND IdAlmacen = " & IdAlmacen.ToString
        If IdUbicacion > 0 Then SQL_ = SQL_ & " AND IdUbicacion = " & IdUbicacion.ToString

        If AbrirConsulta(proceso_, SQL_, "SUM(Existencia) AS Existencia") Then
            ' A SUM over no rows yields DBNull. Concatenating with Nothing turns it into an empty
            ' string before jlVal parses it.
            ObtenerExistenciaEx = jlVal(proceso_("Existencia") & Nothing)
        End If
    End Function 'ObtenerExistenciaEx

End Class
