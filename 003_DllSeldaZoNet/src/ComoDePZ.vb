Imports System.Data.Odbc
Imports pelmeDex.Principal

Public Class ComoDePZ

	''' <summary>
	''' Devuelve el precio más el I.V.A. y los impuestos adicionales,
	'''   como los especiales que se pueden incluir sobre el importe (más el I.V.A.)
	'''   o sobre el Precio unitario
	'''   Dependiendo de los indicados en la configuración de SeldaZo comercial
	''' Es práctico para quienes quieran hacer la cotización a precio final
	''' </summary>
	''' <param name="snPrecio">
	'''   Precio base, sin IVA ni Imp'uestos Adicionales
	'''   o precio ya con variables impuestos agregados
	''' </param>
	''' <remarks>
	'''   
	'''   La importancia de los siguientes parámetros: byFormaIVA y byFormaAdic
	'''   debe estar en si aplica el IVA e Impuestos Adicionales ya sea:
	'''     -sobre el precio base ó
	'''     -sobre el precio base + el importe de los impuestos
	'''     
	'''   Ejemplo: Facturación electrónica: donde se acostumbra que se aplica el IVA, sobre el importe, sin
	'''     impuesto agregado
	'''     
	'''     Precio unitario:          80.00
	'''     IVA 16%:                  12.80
	'''     IEPS:                      3.20 ( aplicando a Precio )
	'''     Precio total = 80 + 12.80 + 3.20 =  96.0
	''' </remarks>
	Public Function AumentaImpuestos(ByVal snPrecio As Double, _
	 ByVal byFormaIVA As Byte, ByVal byFormaAdic As Byte, _
	 ByRef dbIVA As Double, ByRef dbImpAd As Double, _
	 ByVal snPIVA As Single, ByVal snPImpAd As Single, Optional ByRef dbBaseIVA As Double = 0, _
	 Optional ByRef dbBaseImpAd As Double = 0) As Double

		' The ByRef outputs are cleared first so that values from a previous call never carry
		' over.
		dbBaseIVA = 0
		dbBaseImpAd = 0
		'Guardar el precio original:
		Dim dbPrecOrig As Double = snPrecio
		dbIVA = 0
		dbImpAd = 0

		'Agregar el porcentaje del impuesto adicional al precio, para calcular el IVA sobre él:
		If byFormaIVA = 1 Then
			' With byFormaIVA = 1, the IVA base includes the additional tax. Example: price 100,
			' additional tax 8% and IVA 16% give an IVA base of 108 and IVA of 17.28. With
			' byFormaAdic = 0 the additional tax is 8, for a total of 125.28.
			snPrecio += snPrecio * snPImpAd / 100
		End If
		'Guardar la base del IVA
		dbBaseIVA = snPrecio
		'El IVA ya se calcula sobre snPrecio que ya puede incluir impuesto o no:
		dbIVA = snPrecio * snPIVA / 100

		'Restaurar el precio original(sólo contra impuestos):
		snPrecio = dbPrecOrig
		'Agregar el porcentaje de IVA al precio para que vaya a la siguiente variable dbImptoAd:
		If byFormaAdic = 1 Then snPrecio += snPrecio * snPIVA / 100
		'Guardar la base del Impuesto Adicional para poder desglosarlo:
		dbBaseImpAd = snPrecio
		dbImpAd = snPrecio * snPImpAd / 100

		'La principal funcíón es guardar dbIVA y dbImpAd para dísponerlas a la función de llamada (u otro proceso):
		'Se suma al precio original los dos importes.
		'Restaurar el precio original(sólo contra impuestos):
		snPrecio = dbPrecOrig

		'Regresar el precio original más los dos impuestos:
		Return snPrecio + dbImpAd + dbIVA

	End Function

	''' <summary>
	''' This makes sure a productosmasprecios row exists for the product and price number. It
	''' inserts the row when it is missing and leaves rstMasPrcs on that row.
	''' </summary>
	Private Sub dePrecios(ByRef rstMasPrcs As OdbcDataReader, ByVal stProducto As String, ByVal iPrecio As Short)

		Dim bReg As Byte = 1

		Do While Not AbrirConsulta(rstMasPrcs, "productosmasprecios WHERE Producto = '" & Replace(stProducto, "'", "''") & "' AND NumeroDePrecio = " & iPrecio.ToString & " LIMIT 1", "*")
			With deBdD
				.AddNewEdit()
				.AgregaCampo("Producto", stProducto, "'")
				.AgregaCampo("NumeroDePrecio", iPrecio.ToString, Nothing)
				.AgregarRegistro(pblDG.cnnBdD, "productosmasprecios", True)
			End With
			bReg += 1
			' There are at most two insert attempts, so a failing insert cannot loop forever.
			If bReg > 2 Then Exit Do
		Loop

	End Sub

	''' <summary>
	''' Permite asignar el precio, en base a las fórmulas de precio v-x-0.## (desde v20-4.1.32) del campo 'forCampo? de Productos (o No.de precio de la tabla ProductosMasPrecios
	''' (Ya lee checkbox: VariosIVAs y VariosImpAd (Ya lee el campo ImpuestoAd de productos.
	''' </summary>
	''' <param name="stProducto">Clave del producto a asignar su(s) precio(s)</param>
	Public Sub ActualizaPreciosXform(ByVal stProducto As String)

		Dim tablProd As OdbcDataReader = Nothing
		Dim rstMasPrcs As OdbcDataReader = Nothing

		Dim snCosteo As Double

		If AbrirConsulta(tablProd, "productos WHERE Clave = '" & Replace(stProducto, "'", "''") & "' LIMIT 1", "*") Then

			Dim sbMotivo As String = "Al " & DameTexto(773, Nothing, Nothing, False, False)

			Dim snPIVA As Single = 0, snPImpAd As Single = 0
			' A per-product IVA is used only when VariosIVAs is set. Otherwise the general rate
			' from configura is used.
			snPIVA = IIf(LeeDato("VariosIVAs", "configura"), tablProd("IVA"), LeeDato("IVA", "configura"))
			' The additional tax stays 0 unless ImpAdicional is enabled.
			If LeeDato("ImpAdicional", "configura") Then _
			 snPImpAd = IIf(LeeDato("VariosImpAd", "configura"), tablProd("ImpuestoAd"), LeeDato("ImpAdGeneral", "configura"))

			Dim bydFormaIVA As Byte, bydFormaImpAd As Byte
			LeeFormasDeImp(bydFormaIVA, bydFormaImpAd)

			Dim sbAumentaSoinImp As Boolean

			Dim dbIVA As Double, dbImpAd As Double
			sbAumentaSoinImp = LeeDato("AumentarImptosCosto", "configura")
			Dim snBase As Double
			Dim shIndDato As Short
			Dim sibPrecio As Short, snPrecioD As Single, snFactor As Double, snCampo As String, snOpera As String
			For sibPrecio = 1 To CByte(LeeDato("Precios", "configura"))
				' Prices 1 to 5 are stored in productos columns. Higher numbers are stored in
				' productosmasprecios.
				If sibPrecio <= 5 Then
					snCampo = Trim(tablProd("forCampo" & sibPrecio))
					snPrecioD = tablProd("forRedondear" & sibPrecio)
					snFactor = tablProd("forFactor" & sibPrecio)
					snOpera = tablProd("forOperador" & sibPrecio)
				Else
					dePrecios(rstMasPrcs, stProducto, sibPrecio)
					snCosteo = rstMasPrcs("Precio")
					snCampo = rstMasPrcs("forCampo")
					snFactor = rstMasPrcs("forFactor")
					snOpera = rstMasPrcs("forOperador")
					snPrecioD = rstMasPrcs("forRedondear")
				End If

				' A price with no formula field is skipped and its stored price is not changed.
				If snCampo = Nothing Then Continue For

				shIndDato = jlVal(snCampo)

				' Cost fields are read straight from productos. Price numbers above 5 take their
				' base from the extra price row.
				If LCase(snCampo) = "costo" Or LCase(snCampo) = "costoprom" Then
					snBase = tablProd(snCampo)
				ElseIf shIndDato <= 5 Then
					snBase = tablProd(snCampo)
				Else
					Dim rstRef As OdbcDataReader = Nothing
					dePrecios(rstRef, stProducto, shIndDato)
					snBase = rstRef("Precio")
				End If

				'Aumentar impuestos al costo, antes de validar la fórmula, para que permita aumentar después el margen de utilidad:
				If LCase(snCampo) = "costo" Or LCase(snCampo) = "costoprom" Then
					If sbAumentaSoinImp Then
						AumentaImpuestos(snBase, bydFormaIVA, bydFormaImpAd, dbIVA, dbImpAd, snPIVA, snPImpAd)
						snBase = snBase + dbIVA + dbImpAd
					End If
				End If

				snCosteo = snBase

				' The "-" operator is matched by its first character only. X and / leave the base
				' unchanged when the factor is 0. An unknown operator also leaves the base as it
				' is.
				If snOpera = "+" Then
					snCosteo += snFactor
				ElseIf Left(snOpera, 1) = "-" Then
					snCosteo -= snFactor
				ElseIf snOpera = "X" Then
					If snFactor <> 0 Then snCosteo *= snFactor
				ElseIf snOpera = "/" Then
					If snFactor <> 0 Then snCosteo /= snFactor
				End If

				' This must run before the UPDATE below. The -9 makes GrabarCambioDePrecio read
				' the price that is still stored as the previous price.
				GrabarCambioDePrecio(stProducto, pblDG.Usuario, snCosteo, sbMotivo, sibPrecio, -9)

				If sibPrecio <= 5 Then
					deBdD.EjecutarSQL(deBdD, "UPDATE productos SET Precio" & sibPrecio.ToString() & " = " & _
					 snCosteo.ToString() & " WHERE Id = " & tablProd("Id").ToString, True)
				Else
					deBdD.EjecutarSQL(deBdD, "UPDATE productosmasprecios SET Precio = " & snCosteo.ToString() & _
					 " WHERE Id = " & rstMasPrcs("Id").ToString, True)
				End If
				' The product is reread after each update so that later formulas that refer to an
				' earlier PrecioN field use the new value.
				AbrirConsulta(tablProd, "productos WHERE Clave = '" & Replace(stProducto, "'", "''") & "' LIMIT 1", "*")

			Next

		End If

	End Sub

	Public Sub LeeFormasDeImp(ByRef byFormaIVA As Byte, ByRef byFormaImpAd As Byte)

		byFormaIVA = LeeDato("AplicaIVA", "configura")
		byFormaImpAd = LeeDato("AplicaImpAd", "configura")

		' When both settings are 1, each tax would be charged on the other. The additional tax is
		' then reset so that only IVA is charged on the price plus the additional tax.
		If byFormaIVA = 1 And byFormaImpAd = 1 Then byFormaImpAd = 0

	End Sub
	''' <summary> Regresa el último folio de una tabla.
	''' </summary>
	Public Function UltimoFolio(ByVal Movimiento As String) As Integer

		' The last folio is kept in the sistema field named by the upper-cased movement.
		Return LeeDato(Movimiento.ToUpper(), "sistema")

	End Function
	''' <summary> Regresa el último folio de una tabla.
	''' </summary>
	''' <param name="stDatoTablaFolios">El campo de la tabla Sistema, donde se genera el reinicio del folio (NO del folio anterior)</param>
	''' <param name="inFolioPropuesto">El folio que se utilizará (valor 0 indica que tome el último más 1)</param>
	''' <param name="stTabla">La tabla a donde grabar este folio, "" = sólo en campo de tabla Sistema.</param>
	Public Function Foliar(ByVal stDatoTablaFolios As String, Optional ByVal inFolioPropuesto As Integer = 0, _
	 Optional ByVal stTabla As String = Nothing, Optional ByVal stCampoLlave As String = Nothing, _
	 Optional ByVal stCampoAutoInc As String = Nothing) As Integer

		' A zero or negative proposal means the next folio after the last one stored.
		If inFolioPropuesto <= 0 Then _
		 inFolioPropuesto = UltimoFolio(stDatoTablaFolios) + 1

		If stTabla = Nothing Then
			deBdD.GrabaDato(stDatoTablaFolios, inFolioPropuesto, pblDG.cnnBdD, "sistema")
		Else
			' Numbers already used as a key in stTabla are skipped. A query that throws passes
			' its exception to the caller.
			Do
				If deBdD.LastRec(pblDG.cnnBdD, stTabla & " WHERE " & stCampoLlave & " = " & inFolioPropuesto.ToString) > 0 Then
					inFolioPropuesto += 1
				Else
					' The folio actually used is stored as the last one, so the next
					' UltimoFolio + 1 follows it.
					deBdD.GrabaDato(stDatoTablaFolios, inFolioPropuesto, pblDG.cnnBdD, "sistema")
					Exit Do
				End If
			Loop
		End If

		Return inFolioPropuesto

	End Function
	''' <summary>
	''' Función utilizada para recalcular el costo promedio
	''' </summary>
	Public Sub CosteaProm(ByVal tablProd As OdbcDataReader, ByVal snCantidad As Double, ByVal snCosto As Double)

		Dim rstTmp As OdbcDataReader = Nothing

		'Calcular y reasignar promedio del costo de ser necesario previo:
		Dim dbCostoP As Double, dbTotalEnAlmm As Double, dbExisTotal As Double, dbExisT As Double, dbTotalAlm As Double, dbTotCst As Double
		Dim inPrecio As Short
		Dim sbExisteAlm As Boolean = True
		Dim snCampo As String = Nothing

		If tablProd("Servicio") <> 0 Then sbExisteAlm = False

		If sbExisteAlm AndAlso Not CBool(LeeDato("Servicios", "configura")) Then sbExisteAlm = False

		If sbExisteAlm Then

			dbExisT = tablProd("Existencia")
			dbTotalAlm = tablProd("CostoProm") * tablProd("Existencia")

			' A negative stock value is treated as empty stock so that it cannot pull the average
			' down.
			If dbTotalAlm < 0 Then
				dbTotalAlm = 0
				dbExisT = 0
			End If

			dbTotCst = snCantidad * snCosto
			dbTotalEnAlmm = dbTotalAlm + dbTotCst
			dbExisTotal = dbExisT + snCantidad

			' When the resulting stock is zero or negative, the previous average is kept.
			If dbExisTotal <= 0 Then
				dbCostoP = tablProd("CostoProm")
			Else
				If snCantidad <> 0 And dbExisTotal <> 0 Then
					' When the previous stock value is zero, only the incoming quantity is the
					' divisor. Example: 10 units at 5.00 (50) plus 5 at 8.00 (40) gives 90 / 15 =
					' 6.00. With no prior value, 40 / 5 = 8.00.
					dbCostoP = dbTotalEnAlmm / IIf(dbTotalAlm = 0, snCantidad, dbExisTotal)
				Else
					dbCostoP = tablProd("CostoProm")
				End If
				' The average is rounded to four decimals before it is stored.
				dbCostoP = jlVal(Format(dbCostoP, "0.####"))
			End If

			deBdD.EjecutarSQL(deBdD, "UPDATE productos SET CostoProm = " & _
			 dbCostoP.ToString() & " WHERE Id = " & tablProd("Id").ToString, True)

			For inPrecio = 1 To CShort(LeeDato("Precios", "configura"))

				If inPrecio <= 5 Then
					snCampo = LCase(tablProd("forCampo" & inPrecio))
				Else
					dePrecios(rstTmp, tablProd("Clave"), inPrecio)
					snCampo = rstTmp("forCampo")
				End If

				' If any price formula is based on costoprom, all prices are recalculated once and
				' the scan stops.
				If LCase(snCampo) = "costoprom" Then
					ActualizaPreciosXform(tablProd("Clave"))
					Exit Sub
				End If

			Next

		End If

	End Sub
	''' <summary>
	''' This returns the new historicoalmacen Id. It returns 0 if the product is not found, has
	''' Servicio other than 0, or the insert fails.
	''' </summary>
	Public Function GrabaHistAlmacen(ByVal cUsuario As String, ByVal ClaveProducto As String, _
	  ByVal snEntrada As Single, ByVal snSalida As Single, ByVal stMotivo As String, Optional ByVal IdProducto As Integer = -9) As Integer

		Dim rstProdH As OdbcDataReader = Nothing
		Dim sniExAnterior As Single, snTotal As Single, sLee As String = "productos WHERE "

		GrabaHistAlmacen = 0

		' -9 means the product is looked up by Clave instead of Id.
		If IdProducto = -9 Then
			sLee &= CambXXX("Clave = 'XXX'", ClaveProducto)
		Else
			sLee &= "Id = " & IdProducto.ToString
		End If

		sLee &= " LIMIT 1"

		If AbrirConsulta(rstProdH, sLee, "*") Then

			' The stored key is used so that records match the product row even when it was found
			' by Id.
			ClaveProducto = rstProdH!Clave

			'Si no es servicio registrar en historico de almacen (servicio=0):
			If rstProdH!Servicio = 0 Then
				'Guardar los datos en historicoalmacen:
				sniExAnterior = rstProdH!Existencia
				With deBdD
					.AddNewEdit()
					.AgregaCampo("Producto", ClaveProducto, "'")
					.AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
					.AgregaCampo("Hora", Format(Now, "HH:mm"), "'")
					.AgregaCampo("Entrada", snEntrada.ToString, Nothing)
					.AgregaCampo("Salida", snSalida.ToString, Nothing)
					.AgregaCampo("ExistenciaAnterior", sniExAnterior.ToString, Nothing)
					snTotal = sniExAnterior + snEntrada - snSalida
					.AgregaCampo("ExistenciaActual", snTotal.ToString, Nothing)
					.AgregaCampo("Precio", rstProdH!Precio1.ToString, Nothing)
					.AgregaCampo("Costo", rstProdH!Costo, Nothing)
					.AgregaCampo("CostoPromedio", rstProdH!CostoProm.ToString, Nothing)
					.AgregaCampo("Usuario", cUsuario, "'")
					.AgregaCampo("Motivo", stMotivo, "'")
					If .AgregarRegistro(pblDG.cnnBdD, "historicoalmacen", True) Then
						'Obtener el último folio agregado a la tabla de HistoricoAlmacen:
						GrabaHistAlmacen = deBdD.LastId(pblDG.cnnBdD, "historicoalmacen", "Id")
						'Actualizar la existencia del producto:
						.AddNewEdit()
						' Stock changes only after the history row has been inserted. Otherwise
						' both stay unchanged.
						.AgregaCampo("Existencia", (sniExAnterior + snEntrada - snSalida).ToString, Nothing)
						.ActualizarRegistro(pblDG.cnnBdD, "productos", "Id = " & rstProdH!Id.ToString)
					End If
				End With
			End If
		End If
		If rstProdH IsNot Nothing Then rstProdH.Close()

	End Function
	''' <summary>
	''' Grabar el precio anterior, pone el valor del precio en pesos, en todos los casos.
	''' </summary>
	''' <param name="dbPrecioAnterior">
	''' Actualmente no se puede grabar si es un cheque o tarjeta ó moneda extranjera.
	''' </param>
	Public Function GrabarCambioDePrecio(ByVal stProducto As String, ByVal stUsuario As String, _
	  ByVal dbPrecioNuevo As Double, ByVal stMotivo As String, Optional ByVal byNumeroDePrecio As Byte = 1, _
	  Optional ByVal dbPrecioAnterior As Double = -9) As Integer

		Dim tablProd As OdbcDataReader = Nothing
		Dim rstMasPrcs As OdbcDataReader = Nothing

		GrabarCambioDePrecio = 0

		' Price numbers above 50 fall back to price 1.
		If byNumeroDePrecio < 0 Or byNumeroDePrecio > 50 Then
			byNumeroDePrecio = 1
		End If

		' -9 means the previous price is read from the database.
		If dbPrecioAnterior = -9 Then
			If byNumeroDePrecio <= 5 Then
				Dim sCampo As String

				' Price number 0 refers to the cost.
				If byNumeroDePrecio = 0 Then
					sCampo = "Costo"
				Else
					sCampo = "Precio" & byNumeroDePrecio
				End If

				If AbrirConsulta(tablProd, "productos WHERE Clave = '" & Replace(stProducto, "'", "''") & "' LIMIT 1", sCampo) Then
					dbPrecioAnterior = tablProd(sCampo)
				Else
					' If the product is not found, the previous price equals the new one, so no
					' change is recorded.
					dbPrecioAnterior = dbPrecioNuevo
				End If

			Else
				dePrecios(rstMasPrcs, stProducto, byNumeroDePrecio)
				dbPrecioAnterior = rstMasPrcs("Precio")
			End If
		End If

		' Differences under 0.01 are ignored. Only price numbers above 0 are written to the
		' history.
		If Math.Abs(dbPrecioNuevo - dbPrecioAnterior) >= 0.01 And byNumeroDePrecio > 0 Then
			With deBdD
				.AddNewEdit()
				.AgregaCampo("Producto", stProducto, "'")
				.AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
				.AgregaCampo("Hora", Format(Now, "HH:mm:ss"), "'")
				.AgregaCampo("Usuario", stUsuario, "'")
				.AgregaCampo("PrecioAnterior", dbPrecioAnterior.ToString, Nothing)
				.AgregaCampo("PrecioNuevo", dbPrecioNuevo.ToString, Nothing)
				.AgregaCampo("Numero", byNumeroDePrecio.ToString, Nothing)
				.AgregaCampo("Motivo", UCase(Left(stMotivo, 50)), "'")
				.AgregarRegistro(pblDG.cnnBdD, "cambiosdeprecios", True)
			End With
			GrabarCambioDePrecio = deBdD.LastId(pblDG.cnnBdD, "cambiosdeprecios", "Id")
		Else
			' For the cost, the Costo field is updated and no history row is added, so the
			' function returns 0.
			If Math.Abs(dbPrecioNuevo - dbPrecioAnterior) >= 0.01 And byNumeroDePrecio = 0 Then
				deBdD.EjecutarSQL(deBdD, "UPDATE productos SET " & _
				 "Costo = " & dbPrecioNuevo.ToString & CambXXX(" WHERE Clave = 'XXX'", stProducto), True)
			End If
		End If

	End Function

End Class
