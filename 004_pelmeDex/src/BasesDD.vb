''' <summary>
''' ODBC layer over the program's MariaDB database (driver of odbc-mariadb, DSN-less). The host sets
''' cPuerto, cPassword, cUsuario, cRuta (the server) and cMiBase; AbrirBdD opens the shared
''' connection from them. Queries take a fragment that starts with the table name
''' ("productos WHERE Clave = 'A'") and a column list, and run SELECT columns FROM fragment.
''' AddNewEdit/AgregaCampo collect the fields that AgregarRegistro inserts or ActualizarRegistro
''' updates. GrabaDato/LeeDato/IniciaDato keep settings as Dato/Valor/Tipo/Descripcion rows.
''' </summary>
Public Class BasesDD
    Public cPuerto As Short = 3306
    Public cPassword As String = ""
    Public cUsuario As String = ""
    Public cRuta As String = "127.0.0.1"
    Public cMiBase As String = ""
    Private Const cDriver As String = "MariaDB Unicode"
    Private ReadOnly Campos As New List(Of KeyValuePair(Of String, String))

    Private Function CadenaDeConexion(ByVal Datos As BasesDD) As String
        Return "Driver={" & cDriver & "};Server=" & Datos.cRuta & ";Port=" & Datos.cPuerto & ";Database=" &
               Datos.cMiBase & ";Uid=" & Datos.cUsuario & ";Pwd=" & Datos.cPassword & ";Option=3;"
    End Function

    Public Function AbrirBdD(ByRef cnn As OdbcConnection, ByVal Datos As BasesDD, Optional ByVal stBase As String = "",
                             Optional ByVal blAvisarSiError As Boolean = True) As Boolean
        Try
            If cnn IsNot Nothing AndAlso cnn.State <> ConnectionState.Closed Then Return True
            cnn = New OdbcConnection(CadenaDeConexion(Datos))
            cnn.Open()
            If stBase <> "" Then cnn.ChangeDatabase(stBase)
            Return True
        Catch ex As Exception
            If blAvisarSiError Then MsgBox(ex.Message, MsgBoxStyle.Critical, "Base de datos")
            Return False
        End Try
    End Function

    Public Sub CerrarBdD(ByRef cnn As OdbcConnection)
        If cnn IsNot Nothing Then cnn.Close()
    End Sub

    Private Function Consulta(ByVal stFragmento As String, ByVal stCampos As String) As String
        Return "SELECT " & stCampos & " FROM " & stFragmento
    End Function

    Public Function AbrirConsulta(ByRef drRegis As OdbcDataReader, ByVal cnn As OdbcConnection, ByVal stConsulta As String,
                                  Optional ByVal stCampos As String = "*") As Boolean
        Try
            drRegis = New OdbcCommand(Consulta(stConsulta, stCampos), cnn).ExecuteReader()
            ' HasRows leaves the reader on row 1 for a single read, and the first Read of a loop
            ' still returns row 1.
            Return drRegis.HasRows
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function AbrirTabla(ByRef daAdap As OdbcDataAdapter, ByRef dtSet As DataSet, ByVal cnn As OdbcConnection,
                               ByVal stBusqueda As String, Optional ByVal stCampos As String = "*") As Boolean
        Try
            daAdap = New OdbcDataAdapter(Consulta(stBusqueda, stCampos), cnn)
            If dtSet Is Nothing Then dtSet = New DataSet
            ' The table takes the name of the fragment's first word, which grids use as DataMember.
            daAdap.Fill(dtSet, Split(Trim(stBusqueda), " ")(0))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function AbrirDataRow(ByVal cnn As OdbcConnection, ByRef dtRow As DataRow, ByVal stBusqueda As String,
                                 Optional ByVal stCampos As String = "*") As Boolean
        Dim dtSet As New DataSet
        If Not AbrirTabla(Nothing, dtSet, cnn, stBusqueda, stCampos) OrElse dtSet.Tables(0).Rows.Count = 0 Then Return False
        dtRow = dtSet.Tables(0).Rows(0)
        Return True
    End Function

    ''' <summary>Runs a statement on a connection of its own, opened from Datos.</summary>
    Public Function EjecutarSQL(ByVal Datos As BasesDD, ByVal stSQL As String, Optional ByVal blSinAvisar As Boolean = False) As Boolean
        Using cnn As New OdbcConnection(CadenaDeConexion(Datos))
            cnn.Open()
            Return Ejecutar(cnn, stSQL, blSinAvisar)
        End Using
    End Function

    Private Function Escalar(ByVal cnn As OdbcConnection, ByVal stSQL As String) As Object
        Dim o = New OdbcCommand(stSQL, cnn).ExecuteScalar()
        Return If(IsDBNull(o), Nothing, o)
    End Function

    ''' <summary>Number of rows of the fragment ("tabla WHERE ...").</summary>
    Public Function LastRec(ByVal cnn As OdbcConnection, ByVal stFragmento As String) As Long
        Return CLng(Escalar(cnn, Consulta(stFragmento, "COUNT(*)")))
    End Function

    Public Function Sum(ByVal cnn As OdbcConnection, ByVal stFragmento As String, ByVal stCampo As String) As Double
        Return CDbl(If(Escalar(cnn, Consulta(stFragmento, "SUM(" & stCampo & ")")), 0))
    End Function

    Public Function LastId(ByVal cnn As OdbcConnection, ByVal stTabla As String, ByVal stCampo As String) As Long
        Return CLng(If(Escalar(cnn, Consulta(stTabla, "MAX(" & stCampo & ")")), 0))
    End Function

    Public Sub AddNewEdit()
        Campos.Clear()
    End Sub

    ''' <summary>stDelimita is the quote a text or date value takes ("'"); numbers go without one.</summary>
    Public Sub AgregaCampo(ByVal stCampo As String, ByVal Valor As Object, Optional ByVal stDelimita As String = "")
        Dim stValor = If(Valor Is Nothing OrElse IsDBNull(Valor), "NULL", CStr(Valor))
        If stDelimita <> "" Then stValor = stDelimita & Replace(stValor, "'", "''") & stDelimita
        Campos.Add(New KeyValuePair(Of String, String)(stCampo, stValor))
    End Sub

    Public Function AgregarRegistro(ByVal cnn As OdbcConnection, ByVal stTabla As String,
                                    Optional ByVal blSinAvisar As Boolean = False) As Boolean
        Dim stSQL = "INSERT INTO " & stTabla & " (" & String.Join(", ", Campos.Select(Function(c) c.Key)) &
                    ") VALUES (" & String.Join(", ", Campos.Select(Function(c) c.Value)) & ")"
        ' The field list is emptied once a statement is built from it.
        Campos.Clear()
        Return Ejecutar(cnn, stSQL, blSinAvisar)
    End Function

    Public Function ActualizarRegistro(ByVal cnn As OdbcConnection, ByVal stTabla As String, ByVal stDonde As String,
                                       Optional ByVal blSinAvisar As Boolean = False) As Boolean
        Dim stSQL = "UPDATE " & stTabla & " SET " & String.Join(", ", Campos.Select(Function(c) c.Key & " = " & c.Value)) &
                    " WHERE " & stDonde
        Campos.Clear()
        Return Ejecutar(cnn, stSQL, blSinAvisar)
    End Function

    ''' <summary>A failed statement gives False, shown to the user unless blSinAvisar.</summary>
    Private Function Ejecutar(ByVal cnn As OdbcConnection, ByVal stSQL As String, ByVal blSinAvisar As Boolean) As Boolean
        Try
            Call New OdbcCommand(stSQL, cnn).ExecuteNonQuery()
            Return True
        Catch ex As Exception
            If Not blSinAvisar Then MsgBox(ex.Message & vbCrLf & stSQL, MsgBoxStyle.Critical, "Base de datos")
            Return False
        End Try
    End Function

    Private Function Comando(ByVal cnn As OdbcConnection, ByVal stSQL As String, ParamArray Valores() As Object) As OdbcCommand
        Dim cmd As New OdbcCommand(stSQL, cnn)
        For Each v In Valores
            cmd.Parameters.AddWithValue("?", If(v Is Nothing, CObj(DBNull.Value), CStr(v)))
        Next
        Return cmd
    End Function

    ''' <summary>Value of the key stDato in stTabla; Predeterminado when the key is missing.</summary>
    Public Function LeeDato(ByVal stDato As String, ByVal cnn As OdbcConnection, Optional ByVal stTabla As String = "configuracion",
                            Optional ByVal Predeterminado As Object = Nothing) As Object
        Dim o = Comando(cnn, "SELECT Valor FROM " & stTabla & " WHERE Dato = ?", stDato).ExecuteScalar()
        Return If(o Is Nothing OrElse IsDBNull(o), Predeterminado, o)
    End Function

    Public Sub GrabaDato(ByVal stDato As String, ByVal Valor As Object, ByVal cnn As OdbcConnection,
                         Optional ByVal stTabla As String = "configuracion")
        If Comando(cnn, "UPDATE " & stTabla & " SET Valor = ? WHERE Dato = ?", Valor, stDato).ExecuteNonQuery() = 0 AndAlso
           LeeDato(stDato, cnn, stTabla) Is Nothing Then
            Comando(cnn, "INSERT INTO " & stTabla & " (Dato, Valor) VALUES (?, ?)", stDato, Valor).ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>Adds the key with its first value, type and description only when it is missing.</summary>
    Public Sub IniciaDato(ByVal stDato As String, ByVal Valor As Object, ByVal stTipo As String, ByVal stDescripcion As String,
                          ByVal cnn As OdbcConnection, Optional ByVal stTabla As String = "configuracion")
        If LeeDato(stDato, cnn, stTabla) Is Nothing Then
            Comando(cnn, "INSERT INTO " & stTabla & " (Dato, Valor, Tipo, Descripcion) VALUES (?, ?, ?, ?)",
                    stDato, Valor, stTipo, stDescripcion).ExecuteNonQuery()
        End If
    End Sub
End Class
