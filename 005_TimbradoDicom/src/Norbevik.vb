Imports System.IO
Imports System.Reflection.Assembly
Imports System.Runtime.InteropServices
Imports TimbradoDicom.mx.symelin.ext
''' <summary>
''' Sells mobile airtime and queries balances, transfers and sale status through two client objects,
''' Univ and Avanz, whose calls take an instance, two JSON credential strings and a node. Callers
''' first set the write-only properties. Saldo, Traspaso and Venta always call Comun, and Consultar
''' calls it only when asked, to pack the user, password, number and NIP into prEntidad and
''' prUsuario before any service call. Venta either calls Univ directly or, when UsarVentaBasico is
''' False, builds its own transaction id, calls Avanz, logs the reply under RutaPZ and then runs
''' Consultar to log the request status.
''' </summary>
<ComClass()>
Public Class Norbevik
#Region "Atributos"
    Private prEntidad As String
    Private prUsuario As String
    Private Univ As New pyxter
    Private Avanz As New avz.pyxter
    '------------------------- Datos de entrada -------------------------
    Private vrInstancia, vrMonto As String
    Private vrUsuario, vrContraseña As String
    Private vrNumero, vrNip As String
    Private vrBolsa, vrMotivo As String
    Private vrNodo As String
    Private vrTransaccion, vrDestino As String
    Private vrOperadora, vrOperacion As String
    Private vrFolioOperador As String
    Private vrIntentos As String
    Private vrRutaPZ As String

    ''' <summary>
    ''' Defaults to True, so Venta takes the Univ.ext_venta path unless a caller sets
    ''' UsarVentaBasico to False.
    ''' </summary>
    Private vrUsarVentaBasico As Boolean = True
#End Region

#Region "Procedimientos privados"
    ''' <summary>
    ''' Rebuilds both credential strings from the current property values, so it must run after the
    ''' properties are set and before any service call. prEntidad ends as
    ''' {"USUARIO":"u","CONTRASENA":"p"} and prUsuario as
    ''' {"TIPO_USUARIO":"PYXTER","NUMERO":"n","NIP":"k"}; each chain starts from an empty string, so
    ''' earlier contents are discarded.
    ''' </summary>
    Private Sub Comun()
        prEntidad = jlJSON("USUARIO", vrUsuario, "")
        prEntidad = jlJSON("CONTRASENA", vrContraseña, prEntidad)

        prUsuario = jlJSON("TIPO_USUARIO", "PYXTER", "")
        prUsuario = jlJSON("NUMERO", vrNumero, prUsuario)
        prUsuario = jlJSON("NIP", vrNip, prUsuario)
    End Sub

    ''' <summary>
    ''' Appends one name/value pair to a flat JSON object that is kept closed with a final brace. An
    ''' empty Cadena starts a new object; otherwise the trailing brace is swapped for a comma. For
    ''' example, jlJSON("A","1") gives {"A":"1"}, and passing that result to jlJSON("B","2", ...)
    ''' gives {"A":"1","B":"2"}.
    ''' </summary>
    Private Function jlJSON(ByVal Nombre As String, ByVal Valor As String, Optional ByVal Cadena As String = "") As String
        'Fecha de actualización 27-07-2016

        If Cadena = Space(0) Then
            Cadena = "{"
        Else
            'Se utiliza para que si no fue actualizado
            'con la palabra reservada incluya la llave de cierre
            If Right(Cadena, 1) = "}" Then Cadena = Left(Cadena, Cadena.Length - 1) & ","
        End If
        If Valor IsNot Nothing Then Valor = Valor.Replace("\", "\\").Replace("""", "\""")
        Cadena &= """" & Nombre & """:""" & Valor & """}"

        Return Cadena
    End Function
#End Region

#Region "Propiedades"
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
        Set(ByVal value As String)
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
            ' Input is trimmed and upper-cased, and blank or whitespace-only input falls back to
            ' VENTA.
            vrOperacion = value.Trim.ToUpper
            If vrOperacion = Space(0) Then vrOperacion = "VENTA"
        End Set
    End Property
    Public WriteOnly Property Operadora() As String
        Set(ByVal value As String)
            ' Input is normalised to upper case, and blank input defaults to TELCEL.
            vrOperadora = value.ToUpper.Trim
            If vrOperadora = Space(0) Then vrOperadora = "TELCEL"
        End Set
    End Property
    Public WriteOnly Property RutaPZ() As String
        Set(ByVal value As String)
            vrRutaPZ = value
            ' Guarantees a trailing backslash so the log file names can be appended directly. If
            ' RutaPZ is never set, the path stays Nothing and the logs are written relative to the
            ' process's current directory.
            If Right(vrRutaPZ, 1) <> "\" Then vrRutaPZ &= "\"
        End Set
    End Property
    Public Property Transaccion() As String
        Get
            Return vrTransaccion
        End Get
        Set(ByVal value As String)
            vrTransaccion = value
            ' The value is stored even when it is shorter than 30 characters. The check only shows
            ' a modal message box, which blocks the calling thread until it is dismissed.
            If vrTransaccion.Length < 30 Then MsgBox("El dato definido para 'Transaccion' es incorrecto", MsgBoxStyle.Critical, "Error")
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
#End Region

#Region "Métodos"
    ''' <summary>
    ''' Asks Avanz for the status of the sale identified by vrTransaccion, always with operation
    ''' VENTA, and returns the reply or the exception message. Pass blDesdePZ as True when calling
    ''' from outside so that Comun builds the credentials; Venta passes False because it has just
    ''' built them.
    ''' </summary>
    Function Consultar(ByVal blDesdePZ As Boolean) As String
        'Se utiliza para consultar el estado de la solicitud de venta

        Dim vrResultado As String = Space(0)
        Dim vrFicheroTexto As StreamWriter
        Dim vrRutaArchivo As String

        If blDesdePZ Then Comun()

        Try
            vrResultado = Avanz.consultar_solicitud(vrInstancia, prEntidad, prUsuario,
                                                    "VENTA", vrTransaccion, vrNodo,
                                                    vrFolioOperador, vrMotivo)
        Catch ex As Exception
            vrResultado = ex.Message
        End Try

        ' The log is overwritten on each call and holds four lines: the result, the transaction,
        ' then FolioOperador and Motivo as they stand after the call. Any I/O error here
        ' propagates to the caller.
        vrRutaArchivo = vrRutaPZ & "taResultadoConsulta.log"
        vrFicheroTexto = New StreamWriter(vrRutaArchivo, False)
        vrFicheroTexto.Write(vrResultado & vbNewLine &
                             vrTransaccion & vbNewLine &
                             vrFolioOperador & vbNewLine &
                             vrMotivo)
        vrFicheroTexto.Close()
        Return vrResultado
    End Function

    ''' <summary>
    ''' Returns the balance for vrBolsa as a Single. CSng parses the service string with the current
    ''' culture and throws if the string is not numeric, since no Try surrounds the call.
    ''' </summary>
    Function Saldo() As Single
        'Se utiliza para consultar el saldo del operador por instancia
        Comun()
        Return CSng(Univ.consultar_saldo(vrInstancia, prEntidad, prUsuario, vrBolsa, vrNodo))
    End Function

    ''' <summary>
    ''' Sends Monto, Destino, Bolsa and Intentos to Univ.ext_traspaso and returns its raw reply;
    ''' exceptions propagate to the caller.
    ''' </summary>
    Function Traspaso() As String
        Comun()
        Return Univ.ext_traspaso(vrInstancia, prEntidad, prUsuario, vrNodo, vrDestino, vrMonto,
                                 vrBolsa, vrIntentos, vrMotivo)
    End Function

    Public Function Venta() As String
        'Se utiliza para realizar la venta

        ' VERSIÓN 3.4.0.3
        Dim vrResultado As String = Space(0) 'Este es el valor que se devolverá
        Dim vrFicheroTexto As StreamWriter 'se va a generar un archivo de texto

        Comun()

        ' Basic path: a single Univ.ext_venta call whose reply is returned as is. It writes no
        ' log, leaves vrTransaccion unchanged and lets exceptions propagate.
        If vrUsarVentaBasico Then
            vrResultado = Univ.ext_venta(vrInstancia, prEntidad, prUsuario, vrNodo, vrDestino, vrMonto, vrOperadora, vrFolioOperador, vrMotivo)
        Else
            ' Esto es lo que funcionó entre el 01-03-2018 al 26-ago-2018

            Dim vrProducto As String = "010"
            Dim vrRutaArchivo As String

            ' Builds the id from EXT, the fixed text 010, a 14-digit local timestamp and the
            ' destination number. With a 10-digit destination that is 3+3+14+10 = 30 characters,
            ' the minimum the Transaccion setter expects. Assigning the field directly skips that
            ' setter's check.
            vrTransaccion = "EXT" & vrProducto & Format(Now, "yyyyMMddHHmmss") & vrDestino

            Try
                vrResultado = Avanz.venta_solicitar(vrInstancia, prEntidad, prUsuario, vrTransaccion, vrNodo, vrDestino, vrMonto, vrOperadora)
            Catch ex As Exception
                vrResultado = ex.Message
            End Try

            ' Overwrites taResultadoVenta.log with the sale reply and the generated transaction
            ' id, so the id is recorded even if the status query that follows fails.
            vrRutaArchivo = vrRutaPZ & "taResultadoVenta.log"
            vrFicheroTexto = New StreamWriter(vrRutaArchivo, False)
            vrFicheroTexto.Write(vrResultado & vbNewLine & vrTransaccion)
            vrFicheroTexto.Close()

            ' Queries the status of the id just generated, reusing the credentials from Comun. Its
            ' reply goes only to taResultadoConsulta.log, and Venta still returns the
            ' venta_solicitar reply.
            Call Consultar(False)
        End If

        Return vrResultado
    End Function

    Public Function Version() As String
        'Fecha de actualización 12-08-2016
        Return My.Application.Info.Version.ToString
    End Function
#End Region
End Class
