Option Strict Off
Imports System.Windows.Forms

''' <summary>
''' Wraps a DataGridView given through DataGrid. Edit rules live in axColums, and host routines are
''' called by name with CallByName on the ObjetoDeMetodos object, so every routine name set here
''' must exist as a public member of that object.
''' </summary>
Public Class EdicionDataGrid
    'varialbes para el manejo de una columna del grid
    Public Structure Columna
        Public Numero As Byte 'numero de la columna en que se aplica
        Public Tipo As Byte 'si es texto, numerico, fecha, combos
        Public Plantilla As String 'indica como debe de capturarse el dato
        Public Formato As String 'indica como debe de formatearse el valor antes de salir de la celda
        Public LongitudTexto As Short 'indica el número de caracteres que se podrán redactar
        Public AntesDeEditar As String 'metodo que ejecutará antes de verificar si la canela es editable
        Public Validador As String 'metodo que se encargará de validar el valor de la celda
        Public DespuesDeEditar As String 'metodo que se utiliza cuando la celda se haya modificado
        Public LlenarCombos As String 'metodo que se utiliza cuando se vaya agregar al combo un renglon
        Public ShiftF1 As String 'metodo que se ejecutará cuando el usuario digite SHift+F1
    End Structure
    'variables privadas
    Private blEsFecha As Boolean 'para saber si se debe validar fecha
    Private inLongAnterior As Integer 'longitud previa del texto editado
    ''' <summary>
    ''' Starts empty (Length 0). Entries keep the order of the AgregaColumna calls, and
    ''' el_CellEndEdit uses that order, not the grid's column order, to pick the next cell.
    ''' </summary>
    Private axColums(-1) As Columna 'estructura para columnas que se desea editar
    Private xFlex As New pelmeDex.FlexGrids 'para invocar los métodos de c/flex
    Private shUltimaColumna As Short = -1 'valor de la ultima columna definida 
    Private dText As DataGridViewTextBoxEditingControl 'para validar el control de texto
    'eventos del textbox para manejar la pantilla
    Private Sub dText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim stTexto As String = mvDTG.CurrentCell.GetEditedFormattedValue(xFlex.Row(), DataGridViewDataErrorContexts.Display)
        'establece color del fondo del texto
        dText.BackColor = mvDTG.CurrentRow.DefaultCellStyle.BackColor
        'establece color del texto
        dText.ForeColor = mvDTG.CurrentRow.DefaultCellStyle.ForeColor
        dText.Font = mvDTG.CurrentRow.DefaultCellStyle.Font
        'si se edita una fecha, entonces
        If blEsFecha Then
            ' Types the separator after day and month: "12" becomes "12/", "12/05" becomes
            ' "12/05/". The Right check keeps a "/" the user typed from being doubled. The sent
            ' key goes through dText_KeyPress like a typed one.
            If (Len(stTexto) = 2 Or Len(stTexto) = 5) And Len(stTexto) > inLongAnterior Then
                If Right(stTexto, 1) <> "/" Then
                    'escribe la /
                    SendKeys.Send("/")
                End If
            End If
        End If
        inLongAnterior = Len(stTexto)
    End Sub
    Private Sub dText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim stCaracter As String
        Dim blCar As Boolean
        'aplicar plantilla
        stCaracter = e.KeyChar
        ' stCaracter is passed ByRef, and writing it back makes the case templates change the
        ' typed key.
        blCar = ComparaPlantilla(stCaracter)
        e.KeyChar = stCaracter
        'si no cumple, cancelarla
        If Not blCar Then
            Beep()
            e.Handled = True
        End If
    End Sub
    Private Sub dText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then
            DelF1()
        End If
    End Sub
    'metodos privados
    Private Function BuscaIndiceColumna(ByVal shColumna As Short) As Short
        ' Returns the index of the first entry whose Numero matches, or -1; with duplicate entries
        ' the first one wins.
        Dim inI As Short = -1
        If axColums.Length > 0 Then
            For inI = 0 To axColums.Length - 1
                If axColums(inI).Numero = shColumna Then Exit For
            Next
            ' A For loop that ends without Exit For leaves inI equal to Length.
            If inI >= axColums.Length Then inI = -1
        End If
        BuscaIndiceColumna = inI
    End Function
    ''' <summary>
    ''' Returns False for columns not in axColums. Backspace (code 8) always passes. "!" forces
    ''' uppercase, "¡" lowercase, "9" allows digits, "." and "-", "F" allows digits, "-" and "/".
    ''' Any other template, including none, accepts every key.
    ''' </summary>
    Private Function ComparaPlantilla(ByRef stCaracter As String) As Boolean
        ComparaPlantilla = True
        ' The edited text before the new key is added, less what the key replaces: outside edit
        ' mode (el_KeyPress) the key starts a new edit of the whole value, and in the editor it
        ' replaces the selection. The "-" and "." checks only look for presence anywhere in it,
        ' not position.
        Dim stTexto As String = ""
        If mvDTG.IsCurrentCellInEditMode Then stTexto = dText.Text.Remove(dText.SelectionStart, dText.SelectionLength)
        Dim shInd As Short
        'buscar plantilla de la columna
        'si se esta usando backspace, entonces
        If Asc(stCaracter) <> Keys.Back Then
            'buscar el indice de la colmna
            shInd = BuscaIndiceColumna(xFlex.Col())
            'si no se ha definido la plantilla, colocará la que tiene el dataGrid
            If shInd = -1 Then
                ComparaPlantilla = False
            Else
                'si se ha definido la planitlla de la columna
                If axColums(shInd).Plantilla = "!" Then
                    stCaracter = UCase(stCaracter)
                ElseIf axColums(shInd).Plantilla = "¡" Then
                    stCaracter = LCase(stCaracter)
                ElseIf axColums(shInd).Plantilla = "9" Then
                    'si es númerico solamente
                    If InStr("0123456789.-", stCaracter) = 0 Then
                        ComparaPlantilla = False
                    Else
                        If stCaracter = "-" Then
                            'si esta digitando el signo menos, entonces
                            'encntrar si ya se tiene insertado en el textbox
                            If InStr(stTexto, "-") > 0 Then
                                ComparaPlantilla = False
                            End If
                        ElseIf stCaracter = "." Then
                            'sino, entonces sólo se permite un punto decimal
                            If InStr(stTexto, ".") > 0 Then
                                ComparaPlantilla = False
                            End If
                        End If
                    End If
                ElseIf axColums(shInd).Plantilla = "F" Then
                    If InStr("0123456789-/", stCaracter) = 0 Then
                        ComparaPlantilla = False 'no cumple
                    End If
                End If
            End If
        End If
    End Function
    Private Sub DelF1()
        Dim shCual As Short
        shCual = BuscaIndiceColumna(xFlex.Col())
        If shCual > -1 AndAlso axColums(shCual).ShiftF1 <> Nothing Then
            CallByName(mvObjProcs, axColums(shCual).ShiftF1, CallType.Method, xFlex.Row(), xFlex.Col())
        End If
    End Sub
    ''' <summary>
    ''' blBeginEd False is for callers where the grid is already starting the edit.
    ''' </summary>
    Private Function Editar(ByVal blBeginEd As Boolean) As Boolean
        'si finalmente se cumplio con las validaciones intenta editar la celda
        Editar = True
        If mvDTG.Columns(xFlex.Col()).ReadOnly Then
            Editar = False
            Beep()
            mvDTG.CancelEdit()
        Else
            If blBeginEd Then
                mvDTG.BeginEdit(True)
            End If
        End If
    End Function
    'eventos del datagrid
    Private Sub el_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
        ' The return value is ignored here; Editar itself cancels the edit on read-only columns.
        Editar(False)
    End Sub

    ''' <summary>
    ''' Order matters here: format the value, move the cursor, then call DespuesDeEditar with lnRen
    ''' and lnCol captured before the move, so the host gets the edited cell and not the new current
    ''' one.
    ''' </summary>
    Private Sub el_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim shCual As Short
        Dim blFormateado As Boolean = False
        Dim vlV As String
        Dim clCad As New pelmeDex.Cadenas
        Dim lnCol As Short = xFlex.Col()
        Dim lnRen As Integer = xFlex.Row()
        shCual = BuscaIndiceColumna(xFlex.Col())
        vlV = xFlex.Text
        'si la columna exista en el arreglo, entonces
        If shCual > -1 Then
            'dar formato al la celda
            If axColums(shCual).Plantilla = "9" Then
                ' With Formato "0.00" a value of 12.5 becomes "12.50" (decimal separator per
                ' culture).
                vlV = Format(clCad.jlVal(vlV), axColums(shCual).Formato)
                blFormateado = True
            ElseIf axColums(shCual).Plantilla = "F" Then
                'si es fecha
                'si es correcta la fecha, entonces darla formato
                If IsDate(vlV) Then
                    vlV = Format(DateValue(vlV), axColums(shCual).Formato)
                    blFormateado = True
                End If
            End If
            'si es necearia la modificación
            If blFormateado Then
                xFlex.Text = vlV
            End If
            If mvCambioAutomatico Then
                'si hay columnas antes de llegar al final, entonces
                If shCual + 1 < axColums.Length Then
                    ' The next column is the next entry in axColums.
                    xFlex.Col = axColums(shCual + 1).Numero
                    If e.RowIndex < xFlex.Rows() - 1 Then
                        'pasar al de arriba
                        SendKeys.Send("{UP}")
                    End If
                Else
                    'sino, entonces pasar al renglon siguiente o agregar uno nuevo
                    If e.RowIndex < xFlex.Rows() - 1 Then
                        'avanzar en el renglon
                        xFlex.Row() = e.RowIndex + 1
                    ElseIf e.RowIndex = xFlex.Rows() - 1 Then
                        ' On the last row without AgregarRenglones the row stays and only the
                        ' column wraps to the first entry.
                        If mvAgregarRen Then
                            'agregar nuevo renglon
                            mvDTG.RowCount = mvDTG.RowCount + 1
                            xFlex.Row() = mvDTG.RowCount - 1
                        End If
                    End If
                    xFlex.Col = axColums(0).Numero
                End If
            End If
            If axColums(shCual).DespuesDeEditar <> Nothing Then
                'procedimientos adicionales
                CallByName(mvObjProcs, axColums(shCual).DespuesDeEditar, CallType.Method, lnRen, lnCol)
            End If
        End If
    End Sub

    Private Sub el_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs)
        Dim shIndCol As Short 'para buscar el indice de la columna del arreglo
        Dim vlV As String 'valor de la celda
        shIndCol = BuscaIndiceColumna(xFlex.Col())
        'si existe la columna y se tiene definida el bloque de codigo
        If shIndCol > -1 AndAlso axColums(shIndCol).Validador <> Nothing Then
            vlV = mvDTG.CurrentCell.GetEditedFormattedValue(xFlex.Row(), DataGridViewDataErrorContexts.Display)
            ' Validador is read with CallType.Get and (row, col, edited text); a False result
            ' cancels validation and keeps the user in the cell.
            If Not CallByName(mvObjProcs, axColums(shIndCol).Validador, CallType.Get, xFlex.Row(), xFlex.Col(), vlV) Then
                e.Cancel = True
            End If
        End If

    End Sub
    Private Sub el_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
        If mvColumnWidthChanged <> Nothing Then
            CallByName(mvObjProcs, mvColumnWidthChanged, CallType.Method, e)
        End If
    End Sub
    Private Sub el_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'si la celda es editable
        If PuedeEditar() Then
            Editar(True)
        End If
    End Sub

    Private Sub el_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim shCual As Short
        ' Only a text box editor is handled; under Option Strict Off another editing control type
        ' fails this conversion at run time.
        dText = e.Control
        'si es Text
        shCual = BuscaIndiceColumna(xFlex.Col())
        'establece la longitud maxima del texto
        If shCual > -1 Then
            If axColums(shCual).LongitudTexto > 0 Then
                dText.MaxLength = axColums(shCual).LongitudTexto
            End If
        End If
        'assignar los eventos de este control
        RemoveHandler dText.TextChanged, AddressOf Me.dText_TextChanged
        'la plantilla esta definida en el formulario, sin embargo
        'si está defininda otra, entonces igual
        'verifica si ese tipo de ataca es fecha
        blEsFecha = (shCual > -1 AndAlso axColums(shCual).Tipo = 3)
        inLongAnterior = Len(dText.Text)
        AddHandler dText.TextChanged, AddressOf Me.dText_TextChanged

        ' The grid reuses one editing control for many cells, so each handler is removed before
        ' being added; otherwise every key would be checked once more per cell edited.
        RemoveHandler dText.KeyPress, AddressOf Me.dText_KeyPress
        AddHandler dText.KeyPress, AddressOf Me.dText_KeyPress
        RemoveHandler dText.KeyDown, AddressOf Me.dText_KeyDown
        AddHandler dText.KeyDown, AddressOf Me.dText_KeyDown
    End Sub

    Private Sub el_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If mvEnGotFocus <> Nothing Then
            CallByName(mvObjProcs, mvEnGotFocus, CallType.Method)
        End If
    End Sub

    Private Sub el_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim blAgregarRenglon As Boolean
        Select Case e.KeyCode
            Case Keys.Enter
                ' Suppressing Enter keeps the grid from moving down; Enter starts editing instead.
                e.SuppressKeyPress = True
                If PuedeEditar() Then
                    Editar(True)
                End If
            Case Keys.Insert
                blAgregarRenglon = False
                'si se tiene permitido agregar renglones, entonces
                If mvAgregarRen Then
                    'agregar renglon si es el primer rengon
                    'o bien si es el ultimo renglon y tiene
                    'valor en el renglon o tiene aquí
                    If xFlex.Rows() = 0 Then
                        ' A row is added when the grid is empty; otherwise, with ColumnaPrincipal
                        ' set, only when the last row has a value in that column, and without it
                        ' always.
                        blAgregarRenglon = True
                    Else
                        'si se tiene una columna que refleja renglones
                        'entonces si tiene un renglonc on valor y estoy en otra fila, insertar
                        If mvColumnaPrincipal >= 0 Then
                            'verificar si esta lleno el renglon de acuerdo a la columna principal
                            'si no esta vacio agregarla instruccion de agegar renglon
                            If xFlex.TextMatrix(xFlex.Rows() - 1, mvColumnaPrincipal) <> Nothing Then
                                blAgregarRenglon = True
                            End If
                        Else
                            'sino, siempre insertar nuevo renglon
                            blAgregarRenglon = True
                        End If
                    End If
                End If
                If blAgregarRenglon Then
                    'si se tiene activo el bloque que se debe de ejecutar antes de agregar el renglon
                    If mvAntesDeInsertar <> Nothing Then
                        ' Called before the row exists, so row and column refer to the cell that
                        ' was current.
                        CallByName(mvObjProcs, mvAntesDeInsertar, CallType.Method, xFlex.Row(), xFlex.Col())
                    End If
                    'nuevo renglon
                    mvDTG.RowCount += 1
                    ' Setting RowCount only works on a grid that is not data-bound.
                    xFlex.Row() = mvDTG.RowCount - 1
                    'si se tiene definida una columna, entonces moverse hasta esa columna
                    'obtener el valor de la columna a insertar
                    If mvColumnaPrincipal >= 0 Then
                        xFlex.Col = mvColumnaPrincipal
                    End If
                Else
                    Beep()
                End If
            Case Keys.Delete
                If mvBorrarRenglones Then
                    If xFlex.Rows() > 0 Then
                        Dim inRen As Integer
                        inRen = xFlex.Row()
                        If mvMetodoBorradoReng = Nothing Then
                            ' Shown to the user 1-based: index 4 asks about row 5, then it is
                            ' turned back to 0-based. A host routine instead gets the 0-based
                            ' index and must delete the row itself.
                            inRen += 1
                            If MsgBox("¿Está seguro de borrar el renglón " & inRen.ToString & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Atención") = MsgBoxResult.Yes Then
                                inRen -= 1
                                BorrarFila(inRen)
                            End If
                        Else
                            CallByName(mvObjProcs, mvMetodoBorradoReng, CallType.Method, inRen)
                        End If
                    Else
                        'no se hace nada
                        Beep()
                    End If
                End If
            Case Keys.F1
                'Bloque de codigo que se ejecuta cuando se presiona F1
                DelF1()
        End Select
    End Sub
    Private Sub el_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim stCaracter As String
        Dim blCumple As Boolean
        'si no está presionando enter
        If Asc(e.KeyChar) <> Keys.Enter Then
            'verificar si la columna es editabe
            If PuedeEditar() Then
                ' Keys.Enter is 13, the same code as the Enter character.
                stCaracter = e.KeyChar
                blCumple = ComparaPlantilla(stCaracter)
                If blCumple Then
                    'si cumple, entonces comenzar a editar
                    'y al momento de comenzar a editar, entonces pasarle el carater que escribio el usuario
                    If Editar(True) Then
                        'No manda a odigitar el caracter, pues comenzar a editar el control aun no
                        'muestra el textbox, por lo que el siguiente codigo es necesario
                        ' ComparaPlantilla has already applied the case template.
                        SendKeys.Send(TeclaParaSendKeys(stCaracter))
                    End If
                Else
                    Beep()
                End If
            End If
        End If
    End Sub
    Private Sub el_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If mvEnLostFocus <> Nothing Then
            CallByName(mvObjProcs, mvEnLostFocus, CallType.Method)
        End If
    End Sub
    ''' <summary>
    ''' False for columns not in axColums. AntesDeEditar (CallType.Get, row, col) decides when set;
    ''' otherwise columns right of ColumnaPrincipal stay locked while that cell of the current row
    ''' is empty. This beeps on refusal, so callers do not.
    ''' </summary>
    Private Function PuedeEditar() As Boolean
        'indica si se puede comenzar a editar
        PuedeEditar = True
        Dim shCual As Short
        shCual = BuscaIndiceColumna(xFlex.Col())
        'si esta definida la columna editable, entonces
        If shCual > -1 Then
            'si se tiene un bloque de codigo que se debe de ejecutar antes de editar
            If axColums(shCual).AntesDeEditar <> Nothing Then
                'si va haecr actualizacion
                PuedeEditar = CallByName(mvObjProcs, axColums(shCual).AntesDeEditar, CallType.Get, xFlex.Row(), xFlex.Col())
            ElseIf mvColumnaPrincipal > -1 Then
                If xFlex.Col() > mvColumnaPrincipal And xFlex.TextMatrix(xFlex.Row(), mvColumnaPrincipal) = Nothing Then
                    PuedeEditar = False
                End If
            End If
            'si no se permite editar, emitir beep
            If Not PuedeEditar Then
                Beep()
            End If
        Else
            PuedeEditar = False
        End If
    End Function
    'proiedades
    Private mvDTG As DataGridView 'para la propiedad Datagrid
    Private mvObjProcs As Object 'para la propiedad ObjetoDeMetodos
    Private mvCambioAutomatico As Boolean = False 'para la propiedad CambioAutomatico
    Private mvAgregarRen As Boolean = False 'para la propiedad AgregarRenglones
    Private mvColumnaPrincipal As Short = -1  ' para la propiedad ColumnaPrincipal
    Private mvAntesDeInsertar As String 'para la propiedad AntesDeInsertar
    Private mvBorrarRenglones As Boolean = False 'para la propiedad BorrarRenglones
    Private mvMetodoBorradoReng As String 'para la propiedad MetodoBorradoRenglones
    Private mvEnGotFocus As String 'para la propiedad EnGotFocus
    Private mvEnLostFocus As String 'para la propiedad EnLostFocus
    Private mvColumnWidthChanged As String 'para la propiedad MetodoColumnWidthChanged
    Public WriteOnly Property AgregarRenglones() As Boolean
        Set(ByVal Value As Boolean)
            mvAgregarRen = Value
        End Set
    End Property
    Public WriteOnly Property AntesDeInsertar() As String
        Set(ByVal Value As String)
            mvAntesDeInsertar = Value
        End Set
    End Property
    Public WriteOnly Property BorrarRenglones() As Boolean
        Set(ByVal Value As Boolean)
            mvBorrarRenglones = Value
        End Set
    End Property
    Public WriteOnly Property ColumnaPrincipal() As Short
        Set(ByVal Value As Short)
            ' Any negative value is stored as -1, meaning no principal column.
            mvColumnaPrincipal = IIf(Value >= 0, Value, -1)
        End Set
    End Property
    Public WriteOnly Property CambioAutomatico() As Boolean
        Set(ByVal Value As Boolean)
            mvCambioAutomatico = Value
        End Set
    End Property
    Public WriteOnly Property MetodoColumnWidthChanged() As String
        Set(ByVal Value As String)
            mvColumnWidthChanged = Value
        End Set
    End Property
    Public WriteOnly Property DataGrid() As DataGridView
        Set(ByVal Value As DataGridView)
            mvDTG = Value
            With mvDTG
                ' Rows are only added or removed through the Insert and Delete keys handled here.
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
            End With
            ' Set DataGrid before AgregaColumna, which reads mvDTG.Columns and xFlex.Cols.
            xFlex.DataGrid = Value

            With mvDTG
                ' Remove-then-add lets this setter run again on the same grid without doubling
                ' handlers; a grid set earlier keeps its handlers.
                RemoveHandler .CellBeginEdit, AddressOf Me.el_CellBeginEdit
                AddHandler .CellBeginEdit, AddressOf Me.el_CellBeginEdit
                RemoveHandler .CellEndEdit, AddressOf Me.el_CellEndEdit
                AddHandler .CellEndEdit, AddressOf Me.el_CellEndEdit
                RemoveHandler .CellValidating, AddressOf Me.el_CellValidating
                AddHandler .CellValidating, AddressOf Me.el_CellValidating
                RemoveHandler .ColumnWidthChanged, AddressOf Me.el_ColumnWidthChanged
                AddHandler .ColumnWidthChanged, AddressOf Me.el_ColumnWidthChanged
                RemoveHandler .DoubleClick, AddressOf Me.el_DoubleClick
                AddHandler .DoubleClick, AddressOf Me.el_DoubleClick
                RemoveHandler .EditingControlShowing, AddressOf Me.el_EditingControlShowing
                AddHandler .EditingControlShowing, AddressOf Me.el_EditingControlShowing
                RemoveHandler .GotFocus, AddressOf Me.el_GotFocus
                AddHandler .GotFocus, AddressOf Me.el_GotFocus
                RemoveHandler .KeyDown, AddressOf Me.el_KeyDown
                AddHandler .KeyDown, AddressOf Me.el_KeyDown
                RemoveHandler .KeyPress, AddressOf Me.el_KeyPress
                AddHandler .KeyPress, AddressOf Me.el_KeyPress
                RemoveHandler .LostFocus, AddressOf Me.el_LostFocus
                AddHandler .LostFocus, AddressOf Me.el_LostFocus
            End With
        End Set
    End Property
    Public WriteOnly Property EnGotFocus() As String
        Set(ByVal Value As String)
            mvEnGotFocus = Value
        End Set
    End Property
    Public WriteOnly Property EnLostFocus() As String
        Set(ByVal Value As String)
            mvEnLostFocus = Value
        End Set
    End Property
    Public WriteOnly Property MetodoBorradoRenglones() As String
        Set(ByVal Value As String)
            mvMetodoBorradoReng = Value
        End Set
    End Property
    Public WriteOnly Property ObjetoDeMetodos() As Object
        Set(ByVal Value As Object)
            mvObjProcs = Value
        End Set
    End Property
    'metodos
    Public Sub AgregaColumna(ByVal Numero As Byte, ByVal TipoCelda As Byte, Optional ByVal Plantilla As String = Nothing, Optional ByVal Formato As String = Nothing, Optional ByVal LongitudTexto As Short = Nothing, Optional ByVal AntesDeEditar As String = Nothing, Optional ByVal Validador As String = Nothing, Optional ByVal DespuesDeEditar As String = Nothing, Optional ByVal ShiftF1 As String = Nothing, Optional ByVal LlenarCombos As String = Nothing)
        'para definir las columnas que se permite editar
        Dim shInd As Short 'para el indice del array de columnas
        'para buscar las columnas que se deben deshabilitar
        Dim shIndCol As Short
        Dim blSoloLectura As Boolean
        ' Appends even if Numero is already defined; lookups use the first entry. An omitted
        ' LongitudTexto is 0, which leaves MaxLength unchanged.
        shInd = axColums.Length
        If Numero > shUltimaColumna Then shUltimaColumna = Numero
        'agregar el renglon
        ReDim Preserve axColums(shInd)
        'asigna los datos de la columna
        axColums(shInd).Numero = Numero
        axColums(shInd).Tipo = TipoCelda
        axColums(shInd).Plantilla = Plantilla
        axColums(shInd).Formato = Formato
        axColums(shInd).LongitudTexto = LongitudTexto
        axColums(shInd).AntesDeEditar = AntesDeEditar
        axColums(shInd).Validador = Validador
        axColums(shInd).DespuesDeEditar = DespuesDeEditar
        axColums(shInd).LlenarCombos = LlenarCombos
        axColums(shInd).ShiftF1 = ShiftF1
        'deshabilita las columas que no se definieron como editables
        For shInd = 0 To xFlex.Cols() - 1
            blSoloLectura = True
            'buscar en el arreglo de columnas editables
            For shIndCol = 0 To axColums.Length - 1
                If axColums(shIndCol).Numero = shInd Then
                    blSoloLectura = False
                    Exit For
                End If
            Next
            mvDTG.Columns(shInd).ReadOnly = blSoloLectura
        Next
    End Sub
    Public Sub BorrarFila(ByVal inRen As Integer)
        ' When only one row is left, the grid is cleared instead of removing that row.
        If inRen = 0 Then
            If mvDTG.Rows.Count = 1 Then
                mvDTG.Rows.Clear()
            Else
                mvDTG.Rows.Remove(mvDTG.Rows(inRen))
            End If
        Else
            mvDTG.Rows.Remove(mvDTG.Rows(inRen))
        End If
    End Sub
    ''' <summary>
    ''' Clears the rules only; ReadOnly flags stay as the last AgregaColumna left them.
    ''' </summary>
    Public Sub InicializarColumnas()
        'eliminar las columnas definidas
        ReDim axColums(-1)
    End Sub
End Class
Public Class AyudaBuscar
    Public Function BuscarProducto() As String
        'para abrir la ventana de buscar productos
        Dim lfrmRet As frmAyudaBuscar = New frmAyudaBuscar
        lfrmRet.pbQueBusca = 1
        lfrmRet.ShowDialog()
        ' The result is read before Dispose; the dialog is modal, so this runs after it closes.
        BuscarProducto = lfrmRet.pbRetorno
        lfrmRet.Dispose()
    End Function
End Class
