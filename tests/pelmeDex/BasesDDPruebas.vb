' Runs BasesDD against a live MariaDB over ODBC. The constructor opens Cnn by reference for each
' test and fails the test if the connection cannot be made. Unico tags the rows a test writes, so
' checks can find them among existing data. Writes follow a staging order: AddNewEdit empties the
' field list, AgregaCampo appends a name, a value and an optional quote, and AgregarRegistro or
' ActualizarRegistro builds the statement. Table arguments carry WHERE and ORDER BY tails, which
' the methods place after the table name.
Imports System.Data.Odbc
Imports pelmeDex

' pelmeDex.BasesDD against the local MariaDB (003_DllSeldaZoNet/db/iniciar.sh loads the schema).
Public Class BasesDDPruebas
    Private ReadOnly Bd As New BasesDD With {.cPuerto = 3306, .cUsuario = "seldazo", .cPassword = "seldazo", .cRuta = "127.0.0.1", .cMiBase = "seldazo"}
    Private Cnn As OdbcConnection
    Private ReadOnly Unico As String = Guid.NewGuid().ToString("N").Substring(0, 12)

    Public Sub New()
        ' AbrirBdD fills Cnn through its ByRef parameter. FallasSinAviso passes the same False
        ' when the open is expected to fail.
        Assert.True(Bd.AbrirBdD(Cnn, Bd, , False))
    End Sub

    <Fact> Public Sub RegistrosAltaCambioYConsulta()
        Bd.AddNewEdit()
        Bd.AgregaCampo("Tipo", "1")
        ' The apostrophe is the quote around the value. Reading back the exact text, with its own
        ' apostrophe, shows the value reaches the table intact.
        Bd.AgregaCampo("Referencia", "Rojo o'" & Unico, "'")
        Assert.True(Bd.AgregarRegistro(Cnn, "v2ee_referencias"))
        ' LastId reads the Id of the row just added on the same connection.
        Dim id = Bd.LastId(Cnn, "v2ee_referencias", "Id")
        Dim dr As OdbcDataReader = Nothing
        Assert.True(Bd.AbrirConsulta(dr, Cnn, "v2ee_referencias WHERE Id = " & id, "Referencia"))
        Assert.Equal("Rojo o'" & Unico, dr("Referencia"))
        dr.Close()
        Bd.AddNewEdit()
        Bd.AgregaCampo("Tipo", "7")
        ' Only Tipo is staged, so Referencia stays as inserted. The condition is passed without
        ' the WHERE keyword.
        Assert.True(Bd.ActualizarRegistro(Cnn, "v2ee_referencias", "Id = " & id))
        Dim fila As DataRow = Nothing
        Assert.True(Bd.AbrirDataRow(Cnn, fila, "v2ee_referencias WHERE Id = " & id))
        Assert.Equal(7, CInt(fila("Tipo")))
        ' LastRec counts matching rows, and only this row ends with Unico, so the count is 1.
        Assert.Equal(1, Bd.LastRec(Cnn, "v2ee_referencias WHERE Referencia LIKE '%" & Unico & "'"))
        Assert.Equal(7.0, Bd.Sum(Cnn, "v2ee_referencias WHERE Id = " & id, "Tipo"))
        ' EjecutarSQL takes the BasesDD itself, not Cnn. Once the row is gone, the count drops to
        ' 0 and AbrirDataRow reports False.
        Assert.True(Bd.EjecutarSQL(Bd, "DELETE FROM v2ee_referencias WHERE Id = " & id))
        Assert.Equal(0, Bd.LastRec(Cnn, "v2ee_referencias WHERE Id = " & id))
        Assert.False(Bd.AbrirDataRow(Cnn, fila, "v2ee_referencias WHERE Id = " & id))
    End Sub

    <Fact> Public Sub DatosDeConfiguracion()
        Dim clave = "Prueba" & Unico
        Assert.Equal("nada", Bd.LeeDato(clave, Cnn, "configura", "nada"))
        Bd.IniciaDato(clave, 5, "N", "dato de prueba", Cnn, "configura")
        ' IniciaDato only creates a missing key, so this 9 is ignored and LeeDato still returns
        ' "5" as text.
        Bd.IniciaDato(clave, 9, "N", "no cambia el que ya está", Cnn, "configura")
        Assert.Equal("5", Bd.LeeDato(clave, Cnn, "configura"))
        Bd.GrabaDato(clave, 6, Cnn, "configura")
        ' GrabaDato overwrites an existing key and also creates a new one, here in the sistema
        ' table.
        Bd.GrabaDato(clave & "b", "nuevo", Cnn, "sistema")
        Assert.Equal("6", Bd.LeeDato(clave, Cnn, "configura"))
        Assert.Equal("nuevo", Bd.LeeDato(clave & "b", Cnn, "sistema"))
    End Sub

    <Fact> Public Sub FallasSinAviso()
        Dim otra As OdbcConnection = Nothing
        Dim mala As New BasesDD With {.cPuerto = 3306, .cUsuario = "seldazo", .cPassword = "otra", .cRuta = "127.0.0.1", .cMiBase = "seldazo"}
        ' A refused login returns False instead of throwing.
        Assert.False(mala.AbrirBdD(otra, mala, , False))
        Bd.AddNewEdit()
        Bd.AgregaCampo("NoExiste", "1")
        Assert.False(Bd.AgregarRegistro(Cnn, "v2ee_referencias", True))
        Dim dr As OdbcDataReader = Nothing
        Assert.False(Bd.AbrirConsulta(dr, Cnn, "tabla_que_no_existe"))
    End Sub

    ' A loop over AbrirConsulta sees every row; a single read straight after it gets the first.
    <Fact> Public Sub ConsultaDaTodasLasFilas()
        Dim dr As OdbcDataReader = Nothing
        ' The count is taken before reading, so it matches only while no other writer changes the
        ' table.
        Dim total = Bd.LastRec(Cnn, "v2ee_referencias")
        Assert.True(Bd.AbrirConsulta(dr, Cnn, "v2ee_referencias ORDER BY Id", "Id"))
        Dim filas = 0
        Do While dr.Read : filas += 1 : Loop
        dr.Close()
        Assert.Equal(total, filas)
        Dim primera = CLng(New OdbcCommand("SELECT MIN(Id) FROM v2ee_referencias", Cnn).ExecuteScalar())
        Assert.True(Bd.AbrirConsulta(dr, Cnn, "v2ee_referencias ORDER BY Id", "Id"))
        Assert.Equal(primera, CLng(dr(0)))
        dr.Close()
    End Sub

    ' The fields of one statement are not carried into the next one (GrabarCelda adds its fields
    ' without AddNewEdit).
    <Fact> Public Sub CamposNoPasanAlSiguienteRegistro()
        Bd.AddNewEdit()
        Bd.AgregaCampo("Tipo", "1")
        Bd.AgregaCampo("Referencia", "R" & Unico, "'")
        Assert.True(Bd.AgregarRegistro(Cnn, "v2ee_referencias"))
        ' Were Tipo and Referencia still staged, this insert would name them as well. The 2.5 sum
        ' confirms the row went in with just these three fields.
        Bd.AgregaCampo("Partida", "1")
        Bd.AgregaCampo("Producto", "M" & Unico, "'")
        Bd.AgregaCampo("Cantidad", "2.5")
        Assert.True(Bd.AgregarRegistro(Cnn, "v2ee_tmp_movimientos", True))
        Assert.Equal(2.5, Bd.Sum(Cnn, "v2ee_tmp_movimientos WHERE Producto = 'M" & Unico & "'", "Cantidad"))
    End Sub
End Class
