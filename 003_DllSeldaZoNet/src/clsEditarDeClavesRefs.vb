' Handles the key and cell-edit events that a form forwards from its DataGridView and turns them
' into database writes through deBdD. IniciaEdicion must run before ValidaEdicion. It records the
' cell's previous text, sets byEstado to 1 for an empty cell (insert) or 2 for a filled one
' (update), and sets blValidar so that validation acts only on edits it has seen begin.
' ValidaEdicion dispatches on EditandoQue to the validator for keys, colour and size references,
' or stock rows. FinalizaEdicion upper-cases the committed text and clears blValidar. Deletions
' and successful writes set Editado, which callers can read to learn whether anything changed.
Imports System.Data.Odbc
Imports System.Drawing

''' <summary>
''' Drives a DataGridView that edits either list keys (EditandoQue = 1) or the colour or size
''' references linked to one list (2 or 3). Column 0 holds the Id, column 1 holds the text, and
''' column 2 shows the sample colour. Set EditandoQue and QueEs before editing, and also IdLista for
''' modes 2 and 3. Mode 4 edits the lots, serials or customs entries (QueEs 3 to 5) of the stock
''' rows whose Id column 0 holds.
''' </summary>
Public Class clsEditarDeClavesRefs
    ''' <summary>
    ''' Set to True by IniciaEdicion for column 1 and cleared by FinalizaEdicion; ValidaEdicion does
    ''' nothing while it is False.
    ''' </summary>
    Dim blValidar As Boolean = False
    ''' <summary>
    ''' Edit state: 0 idle, 1 the cell was empty when editing began, 2 it already held text.
    ''' </summary>
    Dim byEstado As Byte = 0
    ''' <summary>
    ''' The column 1 text when editing began. ValidarDeColorTalla compares the new text against it
    ''' to find the reference link it must drop.
    ''' </summary>
    Private prRefAnterior As String
    Private mvEditado As Boolean
    Private mvEditandoQue As Byte
    Private mvQueEs As Byte
    Private mvIdLista As Integer

    ''' <summary>
    ''' Attached to the editing text box by EditingControlShowing, so every typed character reaches
    ''' the cell in upper case.
    ''' </summary>
    Private Sub dText_KeyPress(ByVal sender As Object, _
                               ByVal e As KeyPressEventArgs)
        e.KeyChar = Char.ToUpper((e.KeyChar))
    End Sub

    ''' <summary>
    ''' Insert appends a row only when the last row's text cell is not blank, so at most one blank
    ''' row waits at the end. For example, with 3 rows and row 2 blank, it beeps, moves to that row
    ''' and starts editing there. Delete on an empty grid only beeps.
    ''' </summary>
    Public Sub _AyudaKeyDown(ByVal eKeyCode As Integer, ByVal elDtG As DataGridView)

        If eKeyCode = Keys.Insert Then
            If elDtG.RowCount > 0 Then
                If Trim(elDtG(1, elDtG.RowCount - 1).Value) = Nothing Then
                    Beep()
                Else
                    elDtG.RowCount += 1
                End If
            Else
                elDtG.RowCount += 1
            End If
            ' Runs whether or not a row was added, so focus always lands on column 1 of the last
            ' row.
            elDtG.CurrentCell = elDtG(1, elDtG.RowCount - 1)
            IniciarLaEdicion(elDtG)
        ElseIf eKeyCode = Keys.Delete Then
            If elDtG.RowCount > 0 Then
                Call SiBorraRegistro(elDtG)
            Else
                Beep()
            End If
        ElseIf eKeyCode = Keys.Enter Then
            If elDtG.RowCount >= 1 Then
                Call IniciarLaEdicion(elDtG)
            End If
        End If
    End Sub
    Private Sub IniciarLaEdicion(ByVal elDtG As DataGridView)
        elDtG.BeginEdit(True)
    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes for use inside a quoted SQL literal, so O'NEIL\X
    ''' becomes O''NEIL\\X. Nothing is returned unchanged.
    ''' </summary>
    Private Function TextoSQL(ByVal stValor As String) As String
        If stValor Is Nothing Then Return stValor
        Return stValor.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Editado is cleared first and set to True only when a DELETE or UPDATE runs. A refusal leaves
    ''' it False. The grid row itself is never removed here.
    ''' </summary>
    Private Sub SiBorraRegistro(ByVal elDtG As DataGridView)
        Dim intId As Integer
        Dim cadClave As String
        Dim cadNombre As String
        Dim prQueBuscar As String
        Dim intEncontrados As Integer

        Editado = False
        intId = elDtG(0, elDtG.CurrentRow.Index).Value
        cadClave = elDtG(1, elDtG.CurrentRow.Index).Value

        If mvEditandoQue = 1 Then
            ' Any mvQueEs other than 1 gives "tallas".
            cadNombre = IIf(mvQueEs = 1, "colores", "tallas")
            ' The list key cannot be deleted while any colour or size is linked to it in
            ' v2ee_colorytalla.
            intEncontrados = deBdD.LastRec( _
                 pblDG.cnnBdD, _
                "v2ee_colorytalla WHERE IdLista = " & intId.ToString)

            If intEncontrados > 0 Then
                Beep()
                jlMsgBox("Hay " & cadNombre & " relacionadas a esta clave", "Alerta", Nothing, MessageBoxIcon.Exclamation, 0, 1, 2, True)
                Exit Sub
            Else
                deBdD.EjecutarSQL(deBdD, "DELETE FROM v2ee_colorytalla_lista WHERE Id = " & intId.ToString, True)
                Editado = True
                Exit Sub
            End If
        End If

        If mvEditandoQue = 2 Or mvEditandoQue = 3 Then
            ' Mode 2 checks IdRefColor and mode 3 checks IdRefTalla. If no stock row uses the
            ' reference, only its link to list mvIdLista is deleted; the row in v2ee_referencias
            ' stays.
            prQueBuscar = IIf(mvEditandoQue = 2, "IdRefColor", "IdRefTalla")
            intEncontrados = deBdD.LastRec(pblDG.cnnBdD, "v2ee_existenciaexterna WHERE " & prQueBuscar & " = " & intId.ToString)
            If intEncontrados > 0 Then
                jlMsgBox(CambXXX("Hay productos que contienen la referencia de " & IIf(mvEditandoQue = 2, "color", "talla") & " «XXX»", cadClave), "Alerta", Nothing, MessageBoxIcon.Exclamation, 0, 1, 2, True)
                Exit Sub
            Else
                deBdD.EjecutarSQL(deBdD, "DELETE FROM v2ee_colorytalla WHERE IdLista = " & _
                    mvIdLista.ToString & " AND IdReferencia = " & intId.ToString, True)
                Editado = True
                Exit Sub
            End If
        End If

        If mvEditandoQue = 4 Then
            ' The stock row loses its link; the reference itself stays in v2ee_referencias.
            deBdD.EjecutarSQL(deBdD, "UPDATE v2ee_existenciaexterna SET " & CampoDeExE() & " = 0 WHERE Id = " & intId.ToString, True)
            Editado = True
        End If
    End Sub

    ''' <summary>
    ''' The stock-table column for the current QueEs comes back through stCampo, which ElCampo
    ''' fills. It is spliced into the SQL unquoted.
    ''' </summary>
    Friend Function CampoDeExE() As String
        Dim stCampo As String = Nothing
        Call (New ExistenciasVariadas).ElCampo(mvQueEs, stCampo)
        Return stCampo
    End Function
    Private Sub ValidarDeExE( _
                 ByVal e As DataGridViewCellValidatingEventArgs, _
                 ByVal elDtG As DataGridView)
        If e.ColumnIndex = 1 Then
            ' The text is trimmed, upper-cased and cut to 30 characters, so "  lote a7 " becomes
            ' "LOTE A7". Blank text cancels validation, which keeps the cell in edit mode.
            Dim prRegistro As String = Microsoft.VisualBasic.Left(UCase(Trim(e.FormattedValue)), 30)
            If prRegistro = Nothing Then
                e.Cancel = True
                Exit Sub
            End If
            ' The text is kept as a reference of kind QueEs; an existing stock row is linked to it,
            ' a new row only adds the reference.
            Dim intId As Integer = (New ExistenciasVariadas).GrabarReferencia(mvQueEs, prRegistro)
            If byEstado = 2 Then
                deBdD.EjecutarSQL(deBdD, "UPDATE v2ee_existenciaexterna SET " & CampoDeExE() & " = " & intId.ToString & _
                    " WHERE Id = " & elDtG(0, e.RowIndex).Value.ToString, True)
                Editado = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keys are cut to 20 characters, while references allow 30. Tipo carries mvQueEs, so the same
    ''' key can exist once for colours and once for sizes.
    ''' </summary>
    Private Sub ValidarDeClave( _
                ByVal e As DataGridViewCellValidatingEventArgs, _
                ByVal elDtG As DataGridView)
        Dim rstConsulta As OdbcDataReader = Nothing
        Dim intId As Integer
        If e.ColumnIndex = 1 Then
            Dim prRegistro As String = _
                    Microsoft.VisualBasic.Left( _
                    UCase(Trim(e.FormattedValue)), _
                    20)

            If prRegistro = Nothing Then
                e.Cancel = True
                Exit Sub
            End If

            If byEstado = 1 Then
                If deBdD.LastRec( _
                   pblDG.cnnBdD, _
                  "v2ee_colorytalla_lista WHERE Clave = '" & TextoSQL(prRegistro) & "' AND Tipo = " & mvQueEs.ToString) > 0 Then
                    e.Cancel = True
                    Beep()
                    jlMsgBox("Ya existe una clave como la que intenta agregar (" & prRegistro & "). Favor de verificar", _
                            "Clave existente", Nothing, MessageBoxIcon.Information, 5, 1, 2, True)
                    Exit Sub
                Else
                    ' The Id of the new row is not written back into column 0 of the grid.
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("Tipo", CStr(mvQueEs), Nothing)
                    deBdD.AgregaCampo("Clave", prRegistro, "'")
                    deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_colorytalla_lista", True)
                    Editado = True
                    Exit Sub
                End If
            Else
                    ' Editing row Id 7 to "AZUL" while Id 9 already holds "AZUL" finds 9 ≠ 7 and
                    ' is rejected. Retyping row 7's own key finds Id 7, so nothing is written and
                    ' Editado stays False.
                    intId = elDtG(0, e.RowIndex).Value
                    If AbrirConsulta(rstConsulta, _
                         "v2ee_colorytalla_lista WHERE Clave = '" & TextoSQL(prRegistro) & "' AND Tipo = " & mvQueEs.ToString, _
                         "Id, Clave") Then
                        If rstConsulta(0) <> intId Then
                            jlMsgBox("Ya existe una clave como la que intenta modificar (" & prRegistro & "). Favor de verificar", "Clave existente", Nothing, MessageBoxIcon.Information, 5, 1, 2, True)
                            e.Cancel = True
                            Exit Sub
                        End If
                    Else
                        deBdD.AddNewEdit()
                        deBdD.AgregaCampo("Clave", prRegistro, "'")
                        deBdD.ActualizarRegistro(pblDG.cnnBdD, "v2ee_colorytalla_lista", "Id = " & intId.ToString)
                        Editado = True
                        Exit Sub
                    End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' When the text changed, the link from list mvIdLista to the reference with the old text is
    ''' deleted. GrabarReferencia then returns the Id for the new text, and a link is inserted if
    ''' none exists. For example, changing list 4 from "ROJO" to "AZUL" drops the link (4, ROJO's
    ''' Id) and adds (4, AZUL's Id). Editado is not set on this path.
    ''' </summary>
    Private Sub ValidarDeColorTalla( _
                 ByVal e As DataGridViewCellValidatingEventArgs, _
                 ByVal elDtG As DataGridView)
        Dim rstDatos As OdbcDataReader = Nothing
        If e.ColumnIndex = 1 Then
            Dim ravVariadas As New ExistenciasVariadas
            Dim prRegistro As String
            Dim intId As Integer
            prRegistro = Microsoft.VisualBasic.Left( _
                    UCase(Trim(e.FormattedValue)), _
                    30)

            If prRegistro = Nothing Then
                e.Cancel = True
                Exit Sub
            End If
            If prRefAnterior <> prRegistro Then
                If AbrirConsulta(rstDatos, "v2ee_referencias WHERE Tipo = " & mvQueEs.ToString & CambXXX(" AND Referencia = 'XXX'", TextoSQL(prRefAnterior)), "Id") Then
                    deBdD.EjecutarSQL(deBdD, "DELETE FROM v2ee_colorytalla WHERE IdLista = " & _
                        mvIdLista.ToString & " AND IdReferencia = " & rstDatos(0).ToString, True)
                End If
            End If

            '-------- Sólo se modifica en el catálogo de referencias
            intId = ravVariadas.GrabarReferencia(mvQueEs, prRegistro)
            If Not AbrirConsulta(rstDatos, "v2ee_colorytalla WHERE IdLista = " & _
                mvIdLista.ToString & " AND IdReferencia = " & intId.ToString, "*") Then
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("IdLista", CStr(mvIdLista), Nothing)
                deBdD.AgregaCampo("IdReferencia", CStr(intId), Nothing)
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_colorytalla", True)
                ' Column 0 gets the reference Id only when the link is new. If the link already
                ' existed, column 0 keeps its previous value.
                elDtG(0, elDtG.CurrentCell.RowIndex).Value = intId
            End If
        End If
    End Sub

    Public Property Editado() As Boolean
        Get
            Editado = mvEditado
        End Get
        Set(ByVal Value As Boolean)
            mvEditado = Value
        End Set
    End Property
    ''' <summary>
    ''' 1 edits list keys, 2 or 3 edits the colour or size references of list IdLista, and 4 edits
    ''' stock links. Any other value makes ValidaEdicion and SiBorraRegistro do nothing.
    ''' </summary>
    Public WriteOnly Property EditandoQue() As Byte
        Set(ByVal Value As Byte)
            mvEditandoQue = Value
        End Set
    End Property
    Public WriteOnly Property IdLista() As Integer
        Set(ByVal Value As Integer)
            mvIdLista = Value
        End Set
    End Property
    Public WriteOnly Property QueEs() As Byte
        Set(ByVal Value As Byte)
            mvQueEs = Value
        End Set
    End Property
    Public Sub EditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
        Dim tb As DataGridViewTextBoxEditingControl
        ' Assumes the editing control is a text box. The grid reuses the same control across
        ' edits, so the handler is removed before it is added, which keeps a single subscription.
        tb = e.Control
        RemoveHandler tb.KeyPress, AddressOf dText_KeyPress
        AddHandler tb.KeyPress, AddressOf dText_KeyPress
    End Sub
    Public Sub FinalizaEdicion(ByVal elDtG As DataGridView, _
               ByVal e As DataGridViewCellEventArgs)
        Try
            ' ToString throws on a Nothing cell value. The empty Catch then skips the upper-casing
            ' and leaves byEstado unchanged, but blValidar is still cleared.
            Dim prValor As String = elDtG(e.ColumnIndex, e.RowIndex).Value.ToString
            prValor = UCase(prValor)
            elDtG(e.ColumnIndex, e.RowIndex).Value = prValor
            byEstado = 0
        Catch exc As Exception
        End Try
        blValidar = False
    End Sub
    Public Sub IniciaEdicion(ByVal e As DataGridViewCellCancelEventArgs, _
                             ByVal elDtG As DataGridView)
        Dim prValor As String
        ' Editado is reset at every edit start. Only column 1 sets blValidar; edits in other
        ' columns leave it as it was.
        Editado = False
        If e.ColumnIndex = 1 Then
            prValor = Nothing
            prRefAnterior = Nothing
            Try
                ' A Nothing cell throws here and counts as new (byEstado 1), as does empty text.
                ' prRefAnterior then holds Nothing.
                prValor = elDtG(e.ColumnIndex, e.RowIndex).Value.ToString
            Catch exc As Exception
                byEstado = 1
            End Try
            If prValor = Nothing Then
                byEstado = 1
            Else
                byEstado = 2
            End If
            prRefAnterior = prValor
            blValidar = True
        End If
    End Sub
    Public Sub TomarColor(ByVal elDTG As DataGridView)
        Dim dlg As New ColorDialog
        ' Stays -9 when the dialog is not confirmed, and then the cell and the stored colour are left as they are.
        Dim intCodigo As Integer = -9
        Dim byIndice As Byte
        Dim mvrColores(15) As Integer
        dlg.AllowFullOpen = True
        dlg.ShowHelp = True
        ' The dialog opens on column 2's current back colour.
        dlg.Color = elDTG(2, elDTG.CurrentCell.RowIndex).Style.BackColor
        dlg.AnyColor = True

        ' Each of the 16 palette slots v2EE_Color0 to v2EE_Color15 is passed QBColor(i) as its
        ' default through IniciaDato and then read into the dialog's custom colours.
        For byIndice = 0 To 15
            deBdD.IniciaDato("v2EE_Color" & byIndice.ToString, QBColor(byIndice), "N", "Color " & byIndice.ToString & " agregado a la paleta", _
                              pblDG.cnnBdD, "configura")
            mvrColores(byIndice) = deBdD.LeeDato("v2EE_Color" & byIndice.ToString, pblDG.cnnBdD, "configura", False)
        Next
        dlg.CustomColors = mvrColores

        If dlg.ShowDialog() = DialogResult.OK Then
            ' ToWin32 packs the colour as 0x00BBGGRR, so pure red (255, 0, 0) is stored as 255.
            intCodigo = ColorTranslator.ToWin32(dlg.Color)
        End If

        'Aprovecho para grabar la lista de colores...
        mvrColores = dlg.CustomColors
        ' The palette is saved back even when the dialog is cancelled, so custom colours edited
        ' there persist.
        For byIndice = 0 To mvrColores.Length - 1
            deBdD.GrabaDato("v2EE_Color" & byIndice.ToString, mvrColores(byIndice), pblDG.cnnBdD, "configura")
        Next
        If intCodigo <> -9 Then
            'El color seleccionado
            elDTG(2, elDTG.CurrentCell.RowIndex).Style.BackColor = ColorTranslator.FromWin32(intCodigo)
            'Grabo el código en la base de datos
            deBdD.EjecutarSQL(deBdD, "UPDATE v2ee_referencias SET MuestraColor = " & intCodigo.ToString & _
                " WHERE Id = " & elDTG(0, elDTG.CurrentCell.RowIndex).Value.ToString, True)
        End If
    End Sub
    Public Sub ValidaEdicion(ByVal e As DataGridViewCellValidatingEventArgs, _
                             ByVal elDtG As DataGridView)
        ' Validation runs only between IniciaEdicion on column 1 and FinalizaEdicion.
        If blValidar Then
            If mvEditandoQue = 1 Then
                Call ValidarDeClave(e, elDtG)
            End If
            If mvEditandoQue = 2 Or mvEditandoQue = 3 Then
                Call ValidarDeColorTalla(e, elDtG)
            End If
            If mvEditandoQue = 4 Then
                Call ValidarDeExE(e, elDtG)
            End If
        End If
    End Sub
    Public Sub xKeyDown(ByVal e As KeyEventArgs, ByVal elDtG As DataGridView)
        If (e.KeyCode = Keys.Enter) Then
            ' Enter is suppressed so the grid does not move to the next row; _AyudaKeyDown then
            ' starts editing the current cell instead.
            e.SuppressKeyPress = True
        End If
        _AyudaKeyDown(e.KeyCode, elDtG)
    End Sub
    ''' <summary>
    ''' Takes a raw key code, so Enter is not suppressed here.
    ''' </summary>
    Public Sub xKeyDown(ByVal eKeyCode As Integer, ByVal elDtG As DataGridView)
        _AyudaKeyDown(eKeyCode, elDtG)
    End Sub
    Public Sub xKeyPress(ByVal e As KeyPressEventArgs, _
                   ByVal elDtG As DataGridView)
        Dim ikey As Short

        ikey = Asc(e.KeyChar)
        ' Any key other than Return, on a non-empty grid, starts editing and re-sends the
        ' character upper-cased through TeclaParaSendKeys, so the first keystroke lands in the new
        ' editor.
        If ikey <> Keys.Return Then
            If elDtG.RowCount > 0 Then
                IniciarLaEdicion(elDtG)
                SendKeys.Send(TeclaParaSendKeys(UCase(Chr(ikey))))
            End If
        End If
    End Sub
End Class
