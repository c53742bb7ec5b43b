' Wraps two remote services in a COM-visible class for balance queries, transfers, sales and sale
' status lookups. Callers set the write-only properties first and then call a method. Saldo,
' Traspaso, Venta and Consultar(True) first rebuild the two JSON credential strings through Comun
' and then reach a service. Venta takes one of two paths, chosen by UsarVentaBasico: a direct
' call, or a request under a generated 30-character transaction id followed by a status lookup
' through Consultar. That second path and Consultar write their results to log files under RutaPZ,
' replacing the file on each call.
Imports System.IO

<ComClass()> _
Public Class Norbevik

    ''' <summary>
    ''' Holds JSON built by Comun from the credential fields. It is stale if properties change after
    ''' the last Comun call.
    ''' </summary>
    Private prEntidad As String
    Private prUsuario As String
    ''' <summary>
    ''' Univ serves balance, transfer and the basic sale. Avanz serves the transaction-id sale and
    ''' the status lookup.
    ''' </summary>
    Private Univ As New mx.symelin.ext.pyxter
    Private Avanz As New mx.symelin.ext.avz.pyxter

    Private vrInstancia As String
    Private vrMonto As String
    Private vrUsuario As String
    Private vrContraseña As String
    Private vrNumero As String
    Private vrNip As String
    Private vrBolsa As String
    Private vrMotivo As String
    Private vrNodo As String
    Private vrTransaccion As String
    Private vrDestino As String
    Private vrOperadora As String
    Private vrOperacion As String
    Private vrFolioOperador As String
    Private vrIntentos As String
    Private vrRutaPZ As String
    ''' <summary>
    ''' Defaults to True, so Venta takes the direct path unless a caller sets this to False.
    ''' </summary>
    Private vrUsarVentaBasico As Boolean = True
    ''' <summary>
    ''' Cleared at the start of every Venta. Only a failed advanced sale request sets it.
    ''' </summary>
    Private vrErrorsazo As Boolean

    ''' <summary>
    ''' Builds the entity object from USUARIO and CONTRASENA, and the user object from a fixed
    ''' TIPO_USUARIO plus NUMERO and NIP. Each object gets its keys in that order.
    ''' </summary>
    Private Sub Comun()
        prEntidad = jlJSON("USUARIO", vrUsuario)
        prEntidad = jlJSON("CONTRASENA", vrContraseña, prEntidad)
        prUsuario = jlJSON("TIPO_USUARIO", "PYXTER")
        prUsuario = jlJSON("NUMERO", vrNumero, prUsuario)
        prUsuario = jlJSON("NIP", vrNip, prUsuario)
    End Sub
    ''' <summary>
    ''' Gives True when Dir finds a matching normal file. An empty path or any error gives False.
    ''' </summary>
    Private Function HayArchivo_(ByVal Archivo As String) As Boolean
        Dim stR As Boolean = False
        Try
            If Archivo <> Space(0) Then
                stR = Dir(Archivo, vbNormal) <> Space(0)
            End If
        Catch ex As Exception
        End Try
        Return stR
    End Function
    ''' <summary>
    ''' Adds one string pair to a flat JSON object. jlJSON("A","1") gives {"A":"1"}, and passing
    ''' that back with ("B","2") gives {"A":"1","B":"2"}. Backslashes and double quotes in values are escaped.
    ''' </summary>
    Private Function jlJSON(ByVal Nombre As String, ByVal Valor As String, Optional ByVal Cadena As String = "") As String
        If Cadena = Space(0) Then
            Cadena = "{"
        Else
            ' A non-empty string that does not end in a closing brace is extended as it is, with
            ' no comma added.
            If Right(Cadena, 1) = "}" Then
                Cadena = Cadena.Substring(0, Cadena.Length - 1) & ","
            End If
        End If
        ' Backslashes are doubled before quotes are escaped, so a"b becomes a\"b. In the reverse
        ' order the added backslash would be doubled too, giving a\\"b. Names are not escaped.
        Valor = Replace(Replace(Valor, "\", "\\"), """", "\""")
        Cadena = Cadena & """" & Nombre & """:""" & Valor & """}"
        Return Cadena
    End Function

    '-------------------------------------------------
    ' PROPIEDADES
    Public WriteOnly Property Bolsa() As String
        Set(ByVal value As String)
            vrBolsa = value
        End Set
    End Property
    Public WriteOnly Property Contraseña() As String
        Set(ByVal value As String)
            vrContraseña = value
        End Set
    End Property
    Public WriteOnly Property Destino() As String
        Set(ByVal value As String)
            vrDestino = value
        End Set
    End Property
    Public ReadOnly Property ErrorEnRecarga() As Boolean
        Get
            Return vrErrorsazo
        End Get
    End Property
    Public ReadOnly Property FolioOperador() As String
        Get
            Return vrFolioOperador
        End Get
    End Property
    Public WriteOnly Property Instancia() As String
        Set(ByVal value As String)
            vrInstancia = value
        End Set
    End Property
    Public Property Intentos() As String
        Get
            Return vrIntentos
        End Get
        Set(value As String)
            vrIntentos = value
        End Set
    End Property
    Public WriteOnly Property Monto() As String
        Set(ByVal value As String)
            vrMonto = value
        End Set
    End Property
    Public ReadOnly Property Motivo() As String
        Get
            Return vrMotivo
        End Get
    End Property
    Public WriteOnly Property NIP() As String
        Set(ByVal value As String)
            vrNip = value
        End Set
    End Property
    Public WriteOnly Property Nodo() As String
        Set(ByVal value As String)
            vrNodo = value
        End Set
    End Property
    Public WriteOnly Property Numero() As String
        Set(ByVal value As String)
            vrNumero = value
        End Set
    End Property
    Public WriteOnly Property Operacion() As String
        Set(ByVal value As String)
            ' A blank or all-space value falls back to VENTA.
            vrOperacion = value.Trim.ToUpper
            If vrOperacion = Space(0) Then
                vrOperacion = "VENTA"
            End If
        End Set
    End Property
    Public WriteOnly Property Operadora() As String
        Set(ByVal value As String)
            ' A blank value falls back to a fixed default.
            vrOperadora = value.ToUpper().Trim
            If vrOperadora = Space(0) Then
                vrOperadora = "TELCEL"
            End If
        End Set
    End Property
    Public WriteOnly Property RutaPZ() As String
        Set(value As String)
            vrRutaPZ = value
            ' Ensures a trailing backslash so the log file names appended later land inside that
            ' folder.
            If Right(vrRutaPZ, 1) <> "\" Then vrRutaPZ &= "\"
        End Set
    End Property
    Public Property Transaccion() As String
        Get
            Return vrTransaccion
        End Get
        Set(ByVal value As String)
            vrTransaccion = value
            ' A value under 30 characters shows a critical message box but is still stored.
            If vrTransaccion.Length < 30 Then
                MsgBox("El dato definido para 'Transaccion' es incorrecto", vbCritical, "Error")
            End If
        End Set
    End Property
    Public WriteOnly Property UsarVentaBasico() As Boolean
        Set(ByVal value As Boolean)
            vrUsarVentaBasico = value
        End Set
    End Property
    Public WriteOnly Property Usuario() As String
        Set(ByVal value As String)
            vrUsuario = value
        End Set
    End Property

    ' METODOS
    Public Function Consultar(ByVal blDesdePZ As Boolean) As String
        Dim stR As String = Space(0)

        ' Venta passes False because it has just run Comun itself.
        If blDesdePZ Then Comun()

        Try
            ' The operation is always the literal VENTA, whatever Operacion holds. On an
            ' exception, its message is returned in place of the service result.
            stR = Avanz.consultar_solicitud(vrInstancia, prEntidad, prUsuario, "VENTA", vrTransaccion, vrNodo, vrFolioOperador, vrMotivo)
        Catch ex As Exception
            stR = ex.Message
        End Try

        ' The log is overwritten on each call. If RutaPZ was never set, the path is the bare file
        ' name, relative to the current directory.
        Dim rt As String = vrRutaPZ & "taResultadoConsulta.log"
        Dim lg As New StreamWriter(rt, False)
        lg.Write(stR & vbCrLf & _
                 vrTransaccion & vbCrLf & _
                 vrFolioOperador & vbCrLf & _
                 vrMotivo)
        lg.Close()

        Return stR
    End Function
    Public Function Saldo() As Single
        Comun()
        ' Nothing is caught here, so service exceptions reach the caller.
        Return Univ.consultar_saldo(vrInstancia, prEntidad, prUsuario, vrBolsa, vrNodo)
    End Function
    Public Function Traspaso() As String
        Comun()
        Return Univ.ext_traspaso(vrInstancia, prEntidad, prUsuario, vrNodo, vrDestino, vrMonto, vrBolsa, vrIntentos, vrMotivo)
    End Function
    Public Function Venta() As String
        Dim stR As String = Space(0)

        vrErrorsazo = False : Comun()

        If vrUsarVentaBasico Then
            ' This path writes no log and catches nothing, so ErrorEnRecarga stays False.
            stR = Univ.ext_venta(vrInstancia, prEntidad, prUsuario, vrNodo, vrDestino, vrMonto, vrOperadora, vrFolioOperador, vrMotivo)
        Else
            Dim vrProducto As String = "010"
            ' Builds EXT, product 010, a 14-digit timestamp and the last 10 characters of Destino:
            ' 3+3+14+10 = 30 characters.
            vrTransaccion = "EXT" & vrProducto & Format(Now, "yyyyMMddHHmmss") & Right(vrDestino, 10)
            vrTransaccion = UCase(Left(vrTransaccion, 30))
            ' A Destino shorter than 10 characters leaves the id short. A 7-digit Destino gives 27
            ' characters, so three zeros are added.
            If Len(vrTransaccion) < 30 Then
                While Len(vrTransaccion) < 30
                    vrTransaccion &= "0"
                End While
            End If
            Try
                stR = Avanz.venta_solicitar(vrInstancia, prEntidad, prUsuario, vrTransaccion, vrNodo, vrDestino, vrMonto, vrOperadora)
            Catch ex As Exception
                vrErrorsazo = True
                stR = ex.Message
            End Try
            Dim rt As String = vrRutaPZ & "taResultadoVenta.log"
            Dim lg As New StreamWriter(rt, False)
            lg.Write(stR & vbCrLf & vrTransaccion)
            ' Appends a diagnostic block when that file exists at the root of the current drive.
            ' The password and NIP are left out of it.
            If HayArchivo_("\Fulanita.jpg") Then
                With (New System.Text.StringBuilder)
                    .Append(vbCrLf & "Instancia " & vrInstancia)
                    .Append(vbCrLf & "Entidad " & jlJSON("USUARIO", vrUsuario))
                    .Append(vbCrLf & "Usuario " & jlJSON("NUMERO", vrNumero, jlJSON("TIPO_USUARIO", "PYXTER")))
                    .Append(vbCrLf & "Transaccion " & vrTransaccion)
                    .Append(vbCrLf & "Nodo " & vrNodo)
                    .Append(vbCrLf & "Destino " & vrDestino)
                    .Append(vbCrLf & "Monto " & vrMonto)
                    .Append(vbCrLf & "Operadora " & vrOperadora)
                    lg.Write(.ToString)
                End With
            End If
            lg.Close()

            ' On success, runs a status lookup under the same transaction id, which overwrites the
            ' consultation log. Its return value is discarded, so the sale response is what is
            ' returned.
            If Not vrErrorsazo Then Call Consultar(False)
        End If

        Return stR
    End Function
    Public Function Version() As String
        ' Reports the version of the assembly containing this class.
        Return My.Application.Info.Version.ToString
    End Function

End Class
