''' <summary>
''' Keeps stock per product in v2ee_existenciaexterna, split by IdRefColor, IdRefTalla, IdRefLote,
''' IdRefSerie and IdRefPedimento plus warehouse and location. Reference texts are stored per type
''' in v2ee_referencias. The writers follow a find-or-create pattern: look the row up, insert it
''' without stock if it is absent, look again to get its Id, then update Existencia and Caducidad on
''' that Id. GrabarExistenciaDeLista first turns a reference text into an Id through
''' GrabarReferencia. ObtenerExistenciaEx reads back a sum over whichever dimensions are given.
''' </summary>
Public Class ExistenciasVariadas
    ''' <summary>
    ''' Returns the Clave of a v2ee_colorytalla_lista row looked up by its Id.
    ''' </summary>
    Private Function DameClaveRef(elId As Integer) As String
        Dim odrPuntero As Odbc.OdbcDataReader = Nothing
        If AbrirConsulta(odrPuntero, "v2ee_colorytalla_lista WHERE Id = " & elId.ToString & " LIMIT 1", "*") Then
            Return odrPuntero.Item("Clave")
        End If
    End Function
    ''' <summary>
    ''' Returns the v2ee_referencias Id for this type and text, inserting the pair when it is
    ''' absent.
    ''' </summary>
    Function GrabarReferencia(byTipo As Byte, stReferencia As String) As Integer
        Dim intRegreso As Integer = 0
        ' The first pass looks the pair up and inserts it if it is missing. The second pass reads
        ' the Id of the inserted row. If neither pass finds it, 0 is returned.
        For intI As Byte = 1 To 2
            Dim odrPuntero As Odbc.OdbcDataReader
            ' Single quotes in the reference are doubled before it is placed inside the quoted
            ' literal.
            If AbrirConsulta(odrPuntero, "v2ee_referencias WHERE Tipo = " & byTipo.ToString & " AND Referencia = '" & Replace(stReferencia & "", "'", "''") & "' LIMIT 1", "Id") Then
                intRegreso = odrPuntero.Item(0)
                Exit For
            Else
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("Tipo", byTipo.ToString)
                deBdD.AgregaCampo("Referencia", stReferencia, "'")
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_referencias")
            End If
        Next
        Return intRegreso
    End Function
    Sub ObtenerReferencias(elProducto As String)
        Dim odrPuntero As Odbc.OdbcDataReader = Nothing
        ' Reads the reference Ids stored for a product in anexoproductos.
        If AbrirConsulta(odrPuntero, "anexoproductos WHERE Producto = '" & Replace(elProducto & "", "'", "''") & "' LIMIT 1", "v2eeColores, v2eeTallas, v2eeLotes, v2eeSeries, v2eePedimentos") Then
            Dim stColor As String, stTalla As String
            ' A color or size key is looked up only when its Id is above 0.
            If odrPuntero.Item("v2eeColores") > 0 Then
                stColor = DameClaveRef(odrPuntero.Item("v2eeColores"))
            End If
            If odrPuntero.Item("v2eeTallas") > 0 Then
                stTalla = DameClaveRef(odrPuntero.Item("v2eeTallas"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sums Existencia over the rows that match every argument above 0. A value of 0 or less drops
    ''' that column from the filter.
    ''' </summary>
    Function ObtenerExistenciaEx(IdProducto As Integer,
                                 IdRefColor As Integer,
                                 IdRefTalla As Integer,
                                 IdRefLote As Integer,
                                 IdRefSerie As Integer,
                                 IdRefPedimento As Integer,
                                 IdAlmacen As Integer,
                                 IdUbicacion As Integer) As Double
        Dim dbRegreso As Double = 0
        Dim odrPuntero As Odbc.OdbcDataReader = Nothing
        ' Example: IdProducto 5, IdAlmacen 2 and every other argument 0 gives "IdProducto = 5 AND
        ' IdAlmacen = 2", which totals all references in warehouse 2.
        Dim stCampos As String = "v2ee_existenciaexterna WHERE IdProducto = " & IdProducto.ToString
        If IdRefColor > 0 Then
            stCampos &= " AND IdRefColor = " & IdRefColor.ToString
        End If
        If IdRefTalla > 0 Then
            stCampos &= " AND IdRefTalla = " & IdRefTalla.ToString
        End If
        If IdRefLote > 0 Then
            stCampos &= " AND IdRefLote = " & IdRefLote.ToString
        End If
        If IdRefSerie > 0 Then
            stCampos &= " AND IdRefSerie = " & IdRefSerie.ToString
        End If
        If IdRefPedimento > 0 Then
            stCampos &= " AND IdRefPedimento = " & IdRefPedimento.ToString
        End If
        If IdAlmacen > 0 Then
            stCampos &= " AND IdAlmacen = " & IdAlmacen.ToString
        End If
        If IdUbicacion > 0 Then
            stCampos &= " AND IdUbicacion = " & IdUbicacion.ToString
        End If
        If AbrirConsulta(odrPuntero, stCampos, "SUM(Existencia) AS Existencia") Then
            ' The sum is concatenated with vbNullString before jlVal reads it, so a null sum from
            ' no matching rows is never passed as DBNull.
            dbRegreso = jlVal(odrPuntero.Item("Existencia") & vbNullString)
        End If
        Return dbRegreso
    End Function
    ''' <summary>
    ''' Sets stock and expiry for a product held under a single lot, serial or pedimento reference
    ''' given as text.
    ''' </summary>
    Sub GrabarExistenciaDeLista(elTipo As Byte,
                                stReferencia As String,
                                IdProducto As Integer,
                                IdAlmacen As Integer,
                                IdUbicacion As Integer,
                                Existencia As Double,
                                Caducidad As String)

        ' elTipo chooses the reference column: 3 gives IdRefLote, 4 gives IdRefSerie, and any
        ' other value gives IdRefPedimento.
        Dim stCampo As String = IIf(elTipo = 3,
                                    "IdRefLote",
                                    IIf(elTipo = 4, "IdRefSerie", "IdRefPedimento"))
        Dim intIdRef As Integer = GrabarReferencia(elTipo, stReferencia)

        Dim intId As Integer
        Dim odrPuntero As Odbc.OdbcDataReader = Nothing
        ' The lookup filters on the chosen reference column, product, warehouse and location only.
        ' An inserted row gets IdRefColor and IdRefTalla set to 0.
        For intI As Byte = 1 To 2
            If AbrirConsulta(odrPuntero, "v2ee_existenciaexterna WHERE IdProducto = " & IdProducto.ToString & " AND " &
                             stCampo & " = " & intIdRef.ToString & " AND IdAlmacen = " & IdAlmacen.ToString & " AND IdUbicacion = " &
                             IdUbicacion.ToString & " LIMIT 1", "Id") Then
                intId = odrPuntero.Item("Id")
                Exit For
            Else
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("IdProducto", IdProducto)
                deBdD.AgregaCampo("IdRefColor", 0)
                deBdD.AgregaCampo("IdRefTalla", 0)
                deBdD.AgregaCampo(stCampo, intIdRef)
                deBdD.AgregaCampo("IdAlmacen", IdAlmacen)
                deBdD.AgregaCampo("idUbicacion", IdUbicacion)
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna")
            End If
        Next
        ' A date-like Caducidad is normalised to yyyy-MM-dd. Any other text is stored as given.
        If IsDate(Caducidad) Then
            Caducidad = Format(DateValue(Caducidad), "yyyy-MM-dd")
        End If
        ' Existencia is overwritten with the given value, not added to what the row held.
        deBdD.AddNewEdit()
        deBdD.AgregaCampo("Existencia", Existencia.ToString)
        deBdD.AgregaCampo("Caducidad", Caducidad, "'")
        deBdD.ActualizarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna", "Id = " & intId.ToString)
    End Sub
    ''' <summary>
    ''' Sets stock and expiry for one exact combination of all references, warehouse and location.
    ''' </summary>
    Sub GrabarExistenciaExterna(
    IdProducto As Integer,
    Existencia As Double,
    Caducidad As String,
    IdRefColor As Integer,
    IdRefTalla As Integer,
    IdRefLote As Integer,
    IdRefSerie As Long,
    IdRefPedimento As Integer,
    IdAlmacen As Integer,
    IdUbicacion As Integer,
    Optional blCombinacionEE As Boolean = False)

        Dim intId As Integer
        Dim odrPuntero As Odbc.OdbcDataReader = Nothing
        For intI As Byte = 1 To 2
            ' Unlike ObtenerExistenciaEx, every Id takes part in the match, including zeros. A
            ' combination with a 0 therefore finds only rows stored with 0 in that column.
            If AbrirConsulta(odrPuntero, "v2ee_existenciaexterna WHERE IdProducto = " & IdProducto & " AND IdRefColor = " &
                             IdRefColor & " AND IdRefTalla = " & IdRefTalla &
                             " AND IdRefLote = " & IdRefLote &
                             " AND IdRefSerie = " & IdRefSerie &
                             " AND IdRefPedimento = " & IdRefPedimento &
                             " AND IdAlmacen = " & IdAlmacen &
                             " AND IdUbicacion = " & IdUbicacion & " LIMIT 1", "Id") Then
                intId = odrPuntero.Item("Id")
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
                ' CombinacionEE is written only when the row is created. An existing row keeps its
                ' flag.
                deBdD.AgregaCampo("CombinacionEE", IIf(blCombinacionEE, 1, 0).ToString)
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna")
            End If
        Next
        If IsDate(Caducidad) Then
            Caducidad = Format(DateValue(Caducidad), "yyyy-MM-dd")
        End If
        ' As in GrabarExistenciaDeLista, the update replaces Existencia and Caducidad on the row
        ' found or created above.
        deBdD.AddNewEdit()
        deBdD.AgregaCampo("Existencia", Existencia.ToString)
        deBdD.AgregaCampo("Caducidad", Caducidad, "'")
        deBdD.ActualizarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna", "Id = " & intId.ToString)
    End Sub

End Class
