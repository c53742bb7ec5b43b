''' <summary>
''' Logs one stock movement: it reads the product row, adds a historicoalmacen entry with entrada,
''' salida, prior and resulting stock, prices, user and reason, then writes the resulting stock back
''' to productos. Each write through deBdD starts with AddNewEdit, then AgregaCampo calls, then the
''' insert or update. It returns the new history Id, or 0 when nothing was written.
''' </summary>
Public Class ComoDePZ
    Function GrabaHistAlmacen(cUsuario As String,
                              ClaveProducto As String,
                              snEntrada As Single,
                              snSalida As Single,
                              ByVal stMotivo As String,
                              Optional IdProducto As Integer = -9) As Integer
        Dim intRegreso As Integer = 0
        Dim odrPuntero As Odbc.OdbcDataReader = Nothing
        Dim stSql As String = "productos WHERE "
        ' The default of -9 means no Id was passed, so the product is found by ClaveProducto
        ' instead.
        If IdProducto = -9 Then
            stSql &= CambXXX("Clave = 'XXX'", ClaveProducto)
        Else
            stSql &= "Id = " & IdProducto.ToString
        End If
        stSql &= " LIMIT 1"
        If AbrirConsulta(odrPuntero, stSql, "*") Then
            ' The stored Clave replaces the argument, so the history row carries the product's key
            ' even when it was found by Id.
            ClaveProducto = odrPuntero.Item("Clave")
            ' When Servicio is not 0, no history row is added, stock is not changed, and the
            ' method returns 0.
            If odrPuntero.Item("Servicio") = 0 Then
                Dim snExistenciaAnterior As Single = odrPuntero.Item("Existencia")
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("Producto", ClaveProducto, "'")
                deBdD.AgregaCampo("Fecha", Format(Now, "yyyy-MM-dd"), "'")
                deBdD.AgregaCampo("Hora", Format(Now, "HH:mm"), "'")
                deBdD.AgregaCampo("Entrada", snEntrada.ToString)
                deBdD.AgregaCampo("Salida", snSalida.ToString)
                deBdD.AgregaCampo("ExistenciaAnterior", snExistenciaAnterior.ToString)
                ' Resulting stock is previous + entrada - salida, for example 10 + 5 - 3 = 12. The
                ' same value goes into productos below.
                deBdD.AgregaCampo("ExistenciaActual", (snExistenciaAnterior + snEntrada - snSalida).ToString)
                deBdD.AgregaCampo("Precio", odrPuntero.Item("Precio1").ToString)
                deBdD.AgregaCampo("Costo", odrPuntero.Item("Costo"))
                deBdD.AgregaCampo("CostoPromedio", odrPuntero.Item("CostoProm").ToString)
                deBdD.AgregaCampo("Usuario", cUsuario, "'")
                deBdD.AgregaCampo("Motivo", stMotivo, "'")
                ' productos is only updated after the history insert succeeds.
                If deBdD.AgregarRegistro(pblDG.cnnBdD, "historicoalmacen") Then
                    intRegreso = deBdD.LastId(pblDG.cnnBdD, "historicoalmacen", "Id")
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("Existencia", (snExistenciaAnterior + snEntrada - snSalida).ToString)
                    deBdD.ActualizarRegistro(pblDG.cnnBdD,
                                             "productos",
                                             "Id = " & odrPuntero.Item("Id").ToString)
                End If
            End If
        End If
        If odrPuntero IsNot Nothing Then odrPuntero.Close()
        Return intRegreso
    End Function
End Class
