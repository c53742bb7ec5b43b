Namespace Global.pelmeDex
Module Principal
    Public Structure DatosGen
        Public ColorFondo As Integer
        Public cnnBdD As System.Data.Odbc.OdbcConnection
        Public cElINI, cArchivoCoordenadas, cModulosUsuario, RutaPZ, Usuario, VersionDeEste As String
    End Structure

    ''' <summary>
    ''' This is the single shared state for the whole library. Every database helper uses
    ''' pblDG.cnnBdD and every layout helper uses pblDG.cElINI.
    ''' </summary>
    Public pblDG As DatosGen

    Public pblVar As String
    Public deBdD As New pelmeDex.BasesDD

    '-------------------------------------------------------------*
    '| Procedimiento : NombreDeVentana
    '| Propósito     : Saca el nombre de ventana, si le encuentra
    '|                 una coma al final, saca el primer punto encontrado
    '---------------------------*--------------------------------*
    Private Function NombreDeVentana(ByVal Texto As String) As String
        Dim i As Int16

        ' Form.ToString gives the full type name followed by a comma and the caption, so
        ' "App.frmPedidos, Text: Pedidos" becomes "frmPedidos". Text without a comma comes back
        ' unchanged.
        i = InStr(Texto, ",")
        If i > 0 Then
            Texto = Left(Texto, i - 1)
            ' Only the text up to the first dot is cut, so "A.B.frmX" gives "B.frmX".
            i = InStr(Texto, ".")
            If i > 0 Then Texto = Mid(Texto, i + 1)
        End If

        Return Texto
    End Function
    '-------------------------------------------------------------*
    '| Procedimiento : VarVal_
    '| Propósito     : Verificación de valores generales
    '---------------------------*--------------------------------*
    Private Function VarVal_(ByVal varValor As Object, ByVal blComoBoolean As Boolean) As Object
        Dim blValor As Boolean = False, Varr As Object = Nothing

        If TypeOf varValor Is String Then
            ' A string counts as true when its first letter, ignoring case, is s, y, t, v or 1. So
            ' "Sí", "yes", "True", "verdadero" and "1" are true, and an empty string is false.
            blValor = Left(LCase(varValor), 1) = "s" Or Left(LCase(varValor), 1) = "y" _
                    Or Left(LCase(varValor), 1) = "t" Or Left(LCase(varValor), 1) = "v" Or _
                    Left(LCase(varValor), 1) = "1"
        ElseIf TypeOf varValor Is Boolean Then
            blValor = varValor
        Else
            ' Any other type is compared numerically with 1: 1 is true, while 2 or -1 is false.
            blValor = (varValor = 1)
        End If

        If blComoBoolean Then
            Varr = blValor
        Else
            ' The text form is "Sí" with the accent, or "No".
            Varr = IIf(blValor, "Sí", "No")
        End If

        Return Varr
    End Function
    '-------------------------------------------------------------*
    '| Procedimiento : AbrirBdD()
    ' | Propósito     : Abre una Base de Datos Sql
    '-------------------------------------------------------------*
    Public Function AbrirBdD(Optional ByVal blAvisarSiError As Boolean = True) As Boolean
        Dim intEstadoConexion As Integer = 0

        ' If reading State throws, for example because there is no connection object, the state
        ' stays 0, which is ConnectionState.Closed, so an open is attempted.
        Try
            intEstadoConexion = pblDG.cnnBdD.State
        Catch ex As Exception
        End Try

        If intEstadoConexion = ConnectionState.Closed Then
            Return deBdD.AbrirBdD(pblDG.cnnBdD, deBdD, , blAvisarSiError)
        Else
            ' Any state other than Closed counts as usable and is not reopened, and that includes
            ' Broken.
            Return True
        End If
    End Function
    '-------------------------------------------------------------*
    ' | Procedimiento : AbrirConsulta()
    ' | Propósito     : Ir a abrir una consulta a BdD
    Public Function AbrirConsulta(ByRef drRegis As System.Data.Odbc.OdbcDataReader, _
                ByVal stConsulta As String, Optional ByVal stCampos As String = "*") As Boolean
        Dim esta As Boolean = False

        ' When the connection cannot be opened, the result is False and drRegis is left as it was
        ' passed in.
        If AbrirBdD() = True Then _
            esta = deBdD.AbrirConsulta(drRegis, pblDG.cnnBdD, stConsulta, stCampos)

        Return esta
    End Function

    '-------------------------------------------------------------*
    ' | Procedimiento : AbrirDataRow()
    ' | Propósito     : Abre un dataRow por una búsqueda SQL
    Public Function AbrirDataRow(ByRef dtRow As System.Data.DataRow, ByVal stBusqueda As String, _
                Optional ByVal stCampos As String = "*") As Byte
        ' Return codes are the same as in AbrirDataSet: 2 for no connection, 1 for a failed
        ' search, 0 for a row found.
        Dim byRetorno As Byte = 2

        If AbrirBdD() = True Then
            If deBdD.AbrirDataRow(pblDG.cnnBdD, dtRow, stBusqueda, stCampos) Then
                byRetorno = 0
            Else
                byRetorno = 1
            End If
        End If

        Return byRetorno
    End Function
    '---------------------------------------------------------------*
    '| Procedimiento : AbrirDataCombo
    '| Propósito     : Llena el combo especificado con el resultado
    '|                 de una Consulta ConsultaSQL tomando el campo
    '|                 "CampoAmostrar" para llenar el combo como
    '|                 "DisplayMember".
    '|
    '| Requiere      : Una fuente de datos por medio del par
    '|                 ConsultaSQL, Tablas.
    '---------------------------*--------------------------------*
    Public Sub AbrirDataCombo(ByVal ElComboBox As ComboBox, ByVal ConsultaSQL As String, ByVal CampoAmostrar As String)
        Dim Tablas As New System.Data.DataSet, i As Int16, ConsultaSQL2 As String

        ConsultaSQL2 = ConsultaSQL
        ' The DataTable is found by the text before the first space, so "clientes WHERE activo=1"
        ' looks up "clientes". The query therefore has to start with the table name.
        i = InStr(ConsultaSQL, Space(1))
        If i > 0 Then ConsultaSQL2 = Trim(vbLeft(ConsultaSQL, i - 1))
        ' The result code is ignored. If the table is not in the set, Tables returns Nothing and
        ' the combo ends up with no data source.
        AbrirDataSet(Tablas, ConsultaSQL, CampoAmostrar)
        ElComboBox.DataSource = Tablas.Tables(ConsultaSQL2)
        ElComboBox.DisplayMember = CampoAmostrar
    End Sub
    '---------------------------------------------------------------------------------*
    ' | Procedimiento : AbrirDataGrid()
    ' | Propósito     : Llena el Grid especificado con el resultado de una
    ' |                 Consulta ConsultaSQL tomando los tmablas de ser necesario
    ' |
    ' | Llámaso       : AbrirDataGrid(Me.dtgDataGrid, "Select * From Datos", "Pedido")
    ' |
    ' | Requiere      : Una fuente de datos por medio del par ConsultaSQL, Tablas.
    '-------------------------------------------------------------------------------------*
    Public Function AbrirDataGrid(ByVal ElDataGrid As DataGridView, ByVal ConsultaSQL As String, _
                    ByVal stCampos As String, ByVal NombreVentana As String, _
                Optional ByVal AltoFilas As Byte = 50, Optional ByVal ColorFondoDGV As Integer = -9, _
                Optional ByVal ColorDefaultCeldas As Integer = -9, Optional ByVal ColorAlternativoCeldas As Integer = -9, _
                Optional ByVal TablaDataMember As String = Nothing) As Boolean
        Dim Tablas As New System.Data.DataSet, i As Int16, blBien As Boolean, TablaDataMember2 As String

        ' A given TablaDataMember overrides the name taken from the front of the query.
        If TablaDataMember = Nothing Then
            TablaDataMember2 = ConsultaSQL
            i = InStr(ConsultaSQL, Space(1))
            If i > 0 Then TablaDataMember2 = Trim(vbLeft(ConsultaSQL, i - 1))
        Else
            TablaDataMember2 = TablaDataMember
        End If

        ' Columns are cleared first so that columns from a previous query do not stay next to the
        ' new ones.
        ElDataGrid.Columns.Clear()
        ' blBien is True only for code 0. The grid is still formatted and bound when the query
        ' fails.
        blBien = AbrirDataSet(Tablas, ConsultaSQL, stCampos) = 0
        With ElDataGrid
            ' Automatic row sizing is switched off so the fixed RowTemplate.Height is not
            ' overridden. AltoFilas is a Byte, so it can be at most 255.
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            ' The value -9 in any colour argument leaves the grid's current colour unchanged.
            If ColorFondoDGV <> -9 Then .BackgroundColor = ColorTranslator.FromWin32(ColorFondoDGV)
            .RowTemplate.Height = AltoFilas
            .DataSource = Tablas
            .DataMember = TablaDataMember2
            .Font = New Font("Arial", 20)
            If ColorDefaultCeldas <> -9 Then .RowsDefaultCellStyle.BackColor = ColorTranslator.FromWin32(ColorDefaultCeldas)
            If ColorAlternativoCeldas <> -9 Then .AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromWin32(ColorAlternativoCeldas)
            ' Saved column widths are read after binding, because the columns exist only once
            ' DataSource and DataMember are set.
            Call (New pelmeDex.Controles).LeerTamañosDGV(NombreVentana, ElDataGrid, pblDG.cElINI)
        End With

        Return blBien
    End Function
    '-------------------------------------------------------------*
    ' | Procedimiento : AbrirDataSet()
    ' | Propósito     : Abre un datset por una búsqueda SQL
    Public Function AbrirDataSet(ByRef dtSet As System.Data.DataSet, ByVal stBusqueda As String, _
                Optional ByVal stListaCampos As String = "*") As Byte
        ' Return codes are 2 when the connection could not be opened, 1 when the query failed, and
        ' 0 when the data set was filled.
        Dim byRetorno As Byte = 2, daAdap As New System.Data.Odbc.OdbcDataAdapter

        ' This calls deBdD.AbrirBdD directly, without the Closed-state check that this module's
        ' AbrirBdD makes.
        If deBdD.AbrirBdD(pblDG.cnnBdD, deBdD) Then
            If deBdD.AbrirTabla(daAdap, dtSet, pblDG.cnnBdD, stBusqueda, stListaCampos) Then
                byRetorno = 0
            Else
                byRetorno = 1
            End If
        End If

        Return byRetorno
    End Function
    '----------------------------------------------------------------------*
    '| Propósito : Función que se encarga de verificar si el usuario
    '|             tiene acceso al modulo que se pretende entrar.
    '|-------------------------------------------------------------------*
    Public Function Accede(ByVal shModulo As Int16) As Boolean
        Dim blAcceso As Boolean

        ' cModulosUsuario holds one flag character per module, and the position is shModulo
        ' counted from 1. With "SNS", module 3 is granted and module 2 is denied. A module past
        ' the end of the string is denied. Mid throws for 0 or a negative module.
        blAcceso = LCase(Mid(pblDG.cModulosUsuario, shModulo, 1)) = LCase("S")
        If blAcceso = False Then _
            jlMsgBox("Sus atributos de usuario no le permiten entrar a este módulo o realizar la acción requerida", "Alerta")

        Return blAcceso
    End Function

    '-------------------------------------------------------------*
    ' | Procedimiento : CambXXX()
    ' | Propósito     : Cambia las "XXX" de un texto por
    ' |                 la cadena específicada en Valor$.
    '-------------------------------------------------------------*
    Public Function CambXXX(ByVal stMensaje As String, ByVal stValor As String) As String
        Return (New pelmeDex.Cadenas).CambXXX(stMensaje, stValor)
    End Function
    '-------------------------------------------------------------*
    ' | Procedimiento : CerrarBdD()
    ' | Propósito     : Cierra la conexión a la Base de Datos
    '-------------------------------------------------------------*
    Public Sub CierraBdD()
        ' Errors while closing are swallowed, so calling this with no connection, or one already
        ' closed, raises nothing.
        Try : deBdD.CerrarBdD(pblDG.cnnBdD) : Catch ex As Exception : End Try
    End Sub

    '-------------------------------------------------------------*
    ' | Procedimiento : CrearComun
    ' | Propósito     : Aplica el comportamiento común al control
    '-------------------------------------------------------------*
    Public Sub CrearComun(ByVal ElTextBox As Control, Optional ByVal Plantilla As String = "", _
                Optional ByVal PermitirVacio As Boolean = True, Optional ByVal Mascara As String = "", _
                Optional ByVal lblRaya As Label = Nothing)
        With New pelmeDex.ComunDeControles
            .TextBoxSinBorde = True
            .Crear(ElTextBox, Plantilla, PermitirVacio, Mascara)
        End With
    End Sub

    '---------------------------------------------------------------------------------*
    ' | Funcion       : DameTexto()
    ' | Propósito     : Escoger dentro de una variedad de mensajes contenidos en la
    ' |                 tabla de mensajes.
    ' | Llámase       : DameTexto(a mensaje, b el dato a preguntar o a sustituir ("XXX")
    ' |                   c para hacer reemplazos, etc)
    '-------------------------------------------------------------------------------------*
    Public Function DameTexto(ByVal inId As Integer, Optional ByVal stDato As String = Nothing, _
                Optional ByVal stZZZ As String = Nothing, Optional ByVal blRespetarXXX As Boolean = False, _
                Optional ByVal blRespetarZZZ As Boolean = False) As String
        Dim drRegi As System.Data.Odbc.OdbcDataReader, stTexto As String = Nothing

        ' inId is an Integer, so only digits are joined into the filter.
        If AbrirConsulta(drRegi, "generalseldazo.mensajes WHERE Id = " & inId.ToString, "Texto") = True Then
            If blRespetarXXX = False Then
                stTexto = CambXXX(drRegi.Item(0), stDato)
            Else
                stTexto = drRegi.Item(0)
            End If
            drRegi.Close()

            ' Comparing a string with Nothing treats Nothing as "", so an empty stZZZ also skips
            ' the replacement.
            If stZZZ <> Nothing Then
                ' CompareMethod.Text ignores case, so "zzz" is replaced as well.
                If blRespetarZZZ = False Then stTexto = Replace(stTexto, "ZZZ", stZZZ, , , CompareMethod.Text)
            End If

            ' A lone LF is turned into CRLF only when the text has no CRLF at all; text that mixes
            ' the two is left as it is. For example, "A" LF "B" becomes "A" CRLF "B".
            If InStr(stTexto, vbLf) > 0 Then
                If InStr(stTexto, vbCrLf) = 0 Then stTexto = Replace(stTexto, vbLf, vbCrLf)
            Else
                ' The same rule applies to text that uses only CR.
                If InStr(stTexto, vbCr) > 0 Then If InStr(stTexto, vbCrLf) = 0 Then stTexto = Replace(stTexto, vbCr, vbCrLf)
            End If
        End If

        ' This is Nothing when the query could not be opened.
        Return stTexto
    End Function
    '-------------------------------------------------------------*
    ' | Procedimiento : EditarINI() : Edita el INI
    '-------------------------------------------------------------*
    Public Sub EditarINI()
        Call (New pelmeDex.Archivos).AbreDocumento(pblDG.cElINI)
    End Sub
    '----------------------------------------------------------------------*
    '| Propósito : Cuando se declara KeyPressEventArgs.Handled = Handled
    '|             se ejecuta el Enter sin especificarlo
    '|-------------------------------------------------------------------*
    Public Sub jlEnter(ByVal e As System.Windows.Forms.KeyPressEventArgs, Optional ByVal stPlantilla As String = "")
        Call (New pelmeDex.Controles).jlEnter(e, stPlantilla)
    End Sub
    '-------------------------------------------------------------*
    ' | Procedimiento : GrabaTamañoColumnaDGV() : Guarda en la ventana correspondiente
    ' |                 el tamaño de la columna especificada
    '-------------------------------------------------------------*
    Public Sub GrabaTamañoColumnaDGV(ByVal NombreVentana As String, ByVal objDGV As DataGridView, _
                    ByVal Columna As System.Windows.Forms.DataGridViewColumnEventArgs)
        ' The section is "window - grid name" and the key is "Columna" plus the zero-based column
        ' index, for example "frmPedidos - dgvDatos" and "Columna 0".
        Dim NombreDGV As String = NombreVentana & " - " & objDGV.Name, Columna_ As String = "Columna " & Columna.Column.Index.ToString

        Call (New pelmeDex.DeINIs).EscribeIni(NombreDGV, Columna_, Columna.Column.Width, pblDG.cElINI)
    End Sub
    '-------------------------------------------------------------*
    ' | Procedimiento : jlMsgBox()
    ' | Propósito     : Es un wrapper del MsgBox
    '-------------------------------------------------------------*
    Public Function jlMsgBox(ByVal stAviso As String, ByVal stTitulo As String, Optional ByVal Botones() As String = Nothing, _
                Optional ByVal Icono As System.Windows.Forms.MessageBoxIcon = Nothing, _
                Optional ByVal bySegundos As Byte = 0, Optional ByVal BotonDefault As Byte = 1, _
                Optional ByVal BotonCancel As Byte = 2, Optional ByVal blRetNumBoton As Boolean = True) As String
        Dim esta As String

        With New pelmeDex.MsgBoxJL
            .Titulo = stTitulo
            .Mensaje = stAviso
            ' The Nothing default for Icono is 0 (MessageBoxIcon.None), and converting the enum to
            ' Boolean sets an icon only when it is non-zero.
            If Icono Then .Icono = Icono
            .Segundos = bySegundos
            .BotonDefault = BotonDefault
            .BotonCancel = BotonCancel
            If Botones IsNot Nothing Then
                For Each Boton_ As String In Botones
                    .AgregarBoton(Boton_)
                Next
            End If
            esta = .Mostrar

            ' By default the caller gets the button number rather than the text that Mostrar
            ' returns.
            If blRetNumBoton Then esta = .NumeroBoton
        End With

        Return esta
    End Function
    '-------------------------------------------------------------*
    ' | Procedimiento : jlVal
    ' | Propósito     : Versión de Val
    '-------------------------------------------------------------*
    Public Function jlVal(ByVal stCantidad As String) As Double
        Return (New pelmeDex.Cadenas).jlVal(stCantidad)
    End Function
    '-------------------------------------------------------------*
    ' | Procedimiento : GrabaDato()
    ' | Propósito     : Caja de cambios para la llamada a través
    ' |                 de la DLL de seldazonet
    '-------------------------------------------------------------*
    Public Sub GrabaDato(ByVal stDato As String, ByVal Valor As Object, Optional ByVal Tabla As String = "configuracion")
        ' When the connection cannot be opened, nothing is written and no error is reported.
        If AbrirBdD() = True Then deBdD.GrabaDato(stDato, Valor, pblDG.cnnBdD, Tabla)
    End Sub
    '-------------------------------------------------------------*
    ' | Procedimiento : LeeDato()
    ' | Propósito     : Caja de cambios para la llamada a través
    ' |                 de la DLL de seldazonet
    '-------------------------------------------------------------*
    Public Function LeeDato(ByVal stDato As String, Optional ByVal Tabla As String = "configuracion") As String
        Dim stREsul As String = Nothing

        ' The result stays Nothing when the connection cannot be opened.
        If AbrirBdD() = True Then stREsul = deBdD.LeeDato(stDato, pblDG.cnnBdD, Tabla)

        Return stREsul
    End Function
    '----------------------------------------------------------------------*
    '| Procedure : LeerCoordenadas
    '| Purpose   : Lee las coordenadas y tamaños de la ventana especificada
    '|             y los asigna a la ventana
    '|-------------------------------------------------------------------*
    Public Sub LeerCoordenadas(ByVal frm As Form, Optional ByVal LeerTamaños As Boolean = True)
        Call (New pelmeDex.deFormularios).LeerCoordenadas(frm, pblDG.cElINI, , LeerTamaños)
    End Sub

    '-------------------------------------------------------------*
    ' | Procedimiento : SiOno()
    ' | Propósito     : Pregunta un si o un no de manera rápida
    '-------------------------------------------------------------*
    Public Function SiOno(ByVal stPregunta As String, ByVal stTitulo As String, Optional ByVal blNoDefault As Boolean = True) As Boolean
        ' This depends on blRetNumBoton keeping its default of True, so the result is a number;
        ' button 1 is "&Sí".
        Return CDbl(jlMsgBox(stPregunta, stTitulo, {"&Sí", "&No"}, System.Windows.Forms.MessageBoxIcon.Question, _
                BotonDefault:=CByte(If(blNoDefault, 2, 1)))) = 1
    End Function
    '-------------------------------------------------------------*
    '  Procedimiento : SumaWhereAnd() : Suma las condiciones
    '  Propósito     : correspondientes a una consulta a Sql
    '-------------------------------------------------------------*
    Public Sub SumaWhereAnd(ByRef Filtro As String, Optional ByVal stAconcatenar As String = "")
        Call (New pelmeDex.Cadenas).SumaWhereAnd(Filtro, stAconcatenar)
    End Sub
    '-------------------------------------------------------------*
    ' | Procedimiento : Teclas
    ' | Propósito     : Algunas teclas fijas
    '-------------------------------------------------------------*
    Public Sub Teclas(ByVal KeyCode As Integer)
        Call (New pelmeDex.Controles).Teclas(KeyCode)
    End Sub
    '-------------------------------------------------------------*
    ' | Procedimiento : vbLeft()
    ' | Propósito     : Igual que rutina de visual
    '-------------------------------------------------------------*
    Function vbLeft(ByVal stCadena As String, ByVal shCaracteres As Int16) As String
        Return Left(stCadena, shCaracteres)
    End Function

    '-------------------------------------------------------------*
    ' | Procedimiento : vbRight()
    ' | Propósito     : Igual que rutina de visual
    '-------------------------------------------------------------*
    Function vbRight(ByVal stCadena As String, ByVal shCaracteres As Int16) As String
        Return Right(stCadena, shCaracteres)
    End Function

    '-------------------------------------------------------------*
    ' | Procedimiento : TeclaParaSendKeys()
    ' | Propósito     : Una tecla escrita, lista para SendKeys.Send
    '-------------------------------------------------------------*
    Function TeclaParaSendKeys(ByVal stTecla As String) As String
        ' Characters with meaning to SendKeys are wrapped in braces, e.g. "+" is sent as "{+}".
        If InStr("+^%~(){}[]", stTecla) > 0 Then Return "{" & stTecla & "}"
        Return stTecla
    End Function

    '-------------------------------------------------------------*
    ' | Procedimiento : BoolToTexto
    ' | Propósito     : Convierte valores Boolean a Texto (Sí/No)
    '-------------------------------------------------------------*
    Function BoolToTexto(ByVal varValor As Object) As String
        Return VarVal_(varValor, False)
    End Function
    '-------------------------------------------------------------*
    ' | Procedimiento : SiToNo
    ' | Propósito     : Hacer buena la comprobación
    '-------------------------------------------------------------*
    Function SiToNo(ByVal varValor As Object) As String
        Return BoolToTexto(Not VarToBool(varValor))
    End Function
    '-------------------------------------------------------------*
    ' | Procedimiento : VarToBool()
    ' | Propósito     : Convierte las variables de SQL a
    ' |                 valor Boolean
    '-------------------------------------------------------------*
    Public Function VarToBool(ByVal varValor As Object) As Boolean
        Return VarVal_(varValor, True)
    End Function

    '-------------------------------------------------------------*
    ' | Procedimiento : PintarRenglon
    ' | Propósito     : Pinta un renglón del Sabana de acuerdo
    ' |                 con el pendiente correspondiente
    ' | Reemplazo de  : Pvta
    ' | Retorno       : Nada
    '-------------------------------------------------------------*
    Public Sub PintarRenglon(ByVal dtvReja As DataGridView, ByVal shR As Int16, ByVal shColTotalPedido As Int16, _
                ByVal shColSurtidoTotal As Int16)
        Dim BackGround As System.Drawing.Color, shCantidad As Double = dtvReja(shColTotalPedido, shR).Value, _
                shYaAsurtir As Double = dtvReja(shColSurtidoTotal, shR).Value

        ' With 10 ordered, 10 or 12 supplied gives green, 0 gives tomato, and 4 gives lemon. With
        ' 0 ordered and 0 supplied the row is green, because the >= test comes first.
        If shYaAsurtir >= shCantidad Then
            BackGround = Color.LightGreen
        Else
            If shYaAsurtir = 0 Then
                BackGround = Color.Tomato
            Else
                BackGround = Color.LemonChiffon
            End If
        End If

        dtvReja.Rows(shR).DefaultCellStyle.BackColor = BackGround
    End Sub
    '-------------------------------------------------------------*
    ' | Procedimiento : VentanaAbierta
    ' | Propósito     : Determina si una ventana está abierta o no
    ' |                 y le da el foco
    '-------------------------------------------------------------*
    Function VentanaAbierta(ByVal NombreVentana As String, Optional ByVal DarleElFoco As Boolean = True) As Boolean
        Dim frm As Form
        Dim blEsta As Boolean = False

        ' Names are compared without regard to case, and only the first matching form is brought
        ' to the front.
        For Each frm In Application.OpenForms
            If LCase(NombreDeVentana(frm.ToString)) = LCase(NombreVentana) Then
                If DarleElFoco Then frm.BringToFront()
                blEsta = True : Exit For
            End If
        Next

        Return blEsta
    End Function
End Module
End Namespace
