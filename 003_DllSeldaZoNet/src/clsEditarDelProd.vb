' Adds keyboard-driven editing and colour picking to a DataGridView of references. The first
' column holds the row's Id and the second holds the reference text. Insert, Delete and Enter
' arrive through xKeyDown, and typed characters through xKeyPress; both start cell editing.
' EditingControlShowing then attaches a keystroke filter chosen by a template. IniciaEdicion
' records whether a cell is being filled or changed, and FinalizaEdicion uppercases the text. For
' lots, series and customs entries, FinalizaEdicion also saves the reference and links it to the
' product in v2ee_existenciaexterna. EditandoQue and IdProducto must be set first, because those
' inserts and deletes are built from them.
Imports System.Windows.Forms

Public Class clsEditarDelProd
    Private blValidar As Boolean = False

    ''' <summary>
    ''' Set by IniciaEdicion from the cell content and reset to 0 at the end of FinalizaEdicion,
    ''' unless an exception cuts that method short.
    ''' </summary>
    Private byEstado As Byte = 0                  ' 0 sin Actividad, 1 "Agrega" 2 "Modifica" 
    Private prRefAnterior As String
    Private prPlantilla As String
    Private mvEditado As Boolean
    ''' <summary>
    ''' Editing mode: 3 lots, 4 series, 5 or more customs entries. Values below 3 make edits
    ''' text-only and deletes just beep.
    ''' </summary>
    Private mvEditandoQue As Byte
    Private mvIdProducto As Integer

    Private Sub dText_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        ' Template "9" accepts digits, '.' and '-'; "F" accepts digits and '/'; "!" passes any key
        ' but uppercases it. Backspace is always allowed.
        If prPlantilla = "9" Or prPlantilla = "F" Then
            Dim Acepta As String = "0123456789"
            If prPlantilla = "9" Then
                Acepta = Acepta & ".-"
            Else
                Acepta = Acepta & "/"
            End If
            If InStr(Acepta, CStr(e.KeyChar)) = 0 And e.KeyChar <> ControlChars.Back Then
                e.Handled = True
                Beep()
            Else

                Dim QueHay As Object = sender.text
                ' A second '-' or '.' is refused. With "3.5" already in the box, typing '.' beeps
                ' and is discarded.
                If CStr(e.KeyChar) = "-" Then
                    If InStr(QueHay, CStr(e.KeyChar)) <> 0 Then
                        e.Handled = True
                        Beep()
                    End If
                ElseIf CStr(e.KeyChar) = "." Then
                    If InStr(QueHay, CStr(e.KeyChar)) <> 0 Then
                        e.Handled = True
                        Beep()
                    End If
                End If

            End If

        ElseIf prPlantilla = "!" Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

    End Sub
    ''' <summary>
    ''' Insert, Delete and Enter are handled; Escape does nothing. Editado is
    ''' reset on every key and set only by a delete.
    ''' </summary>
    Public Sub _AyudaKeyDown(eKeyCode As Integer, elDtG As DataGridView)
        ' Para la referencia de productos 

        mvEditado = False
        If eKeyCode = Keys.Insert Then
            'Agregando
            If elDtG.RowCount > 0 Then
                ' A new row is not added while the last row's text is blank. Trim turns an empty
                ' cell into "", so the user is sent back to that blank row instead.
                If Trim(elDtG.Item(1, elDtG.RowCount - 1).Value) = "" Then
                    Beep()
                Else
                    elDtG.RowCount += 1
                End If
            Else
                elDtG.RowCount += 1
            End If
            elDtG.CurrentCell = elDtG.Item(1, elDtG.RowCount - 1)
            IniciarLaEdicion(elDtG)

        ElseIf eKeyCode = Keys.Delete Then
            'Borrando
            If elDtG.RowCount > 0 Then
                SiBorraRegistro(elDtG)
            Else
                Beep()
            End If

        ElseIf eKeyCode = Keys.Enter Then
            If elDtG.RowCount >= 1 Then
                IniciarLaEdicion(elDtG)
            End If

        ElseIf eKeyCode = Keys.Escape Then
            'Cancelando
            ' el escape

        End If

    End Sub
    Private Sub IniciarLaEdicion(elDtG As DataGridView)
        elDtG.BeginEdit(True)
    End Sub
    Private Sub SiBorraRegistro(elDtG As DataGridView)

        ' Only modes 3 and above delete, and what is deleted is the product's v2ee_existenciaexterna
        ' link to the reference whose Id sits in column 0. The grid row itself is not removed here. Modes 1 and 2 only
        ' beep.
        If mvEditandoQue >= 3 Then
            Dim lnIdRelacion As Integer = elDtG.Item(0, elDtG.CurrentRow.Index).Value
            ' Mode 3 picks IdRefLote, mode 4 IdRefSerie, and any higher mode IdRefPedimento.
            Dim elQueCampo As String = If(mvEditandoQue = 3, "IdRefLote", If(mvEditandoQue = 4, "IdRefSerie", "IdRefPedimento"))
            deBdD.EjecutarSQL(deBdD, "DELETE FROM v2ee_existenciaexterna WHERE IdProducto = " & mvIdProducto.ToString & " AND " & elQueCampo & " = " & lnIdRelacion.ToString & " AND CombinacionEE = 1", True)
            mvEditado = True
        Else
            Beep()
        End If

    End Sub
    Public Property Editado As Boolean
        ' Para saber si se dió un enter o escape
        Get
            Editado = mvEditado
        End Get
        Set(value As Boolean)
            mvEditado = value
        End Set
    End Property
    Public WriteOnly Property EditandoQue As Byte
        Set(value As Byte)
            mvEditandoQue = value
        End Set
    End Property
    Public WriteOnly Property IdProducto As Integer
        Set(value As Integer)
            mvIdProducto = value
        End Set
    End Property

    ''' <summary>
    ''' prPlantilla is a single shared field, so the template from the latest call governs every
    ''' keystroke until the next call.
    ''' </summary>
    Public Sub EditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs, Optional ByVal Plantilla As String = "9")
        Dim tb As DataGridViewTextBoxEditingControl = e.Control
        prPlantilla = Plantilla

        ' The handler is removed before it is added, so a reused editing control ends up with
        ' exactly one handler and each key is filtered once.
        RemoveHandler tb.KeyPress, AddressOf dText_KeyPress
        AddHandler tb.KeyPress, AddressOf dText_KeyPress

    End Sub
    Public Sub FinalizaEdicion(ByVal elDtG As DataGridView, ByVal e As DataGridViewCellEventArgs)
        ' la edición del valor de la celda

        Dim laRefLote As String
        Dim elCat As ExistenciasVariadas
        Dim cc As Byte
        Dim Idx As Integer
        Dim dr As Odbc.OdbcDataReader

        Try
            ' Any exception in this block, such as a cell with no value, ends it silently.
            ' byEstado then keeps its value, but blValidar is still cleared below.
            laRefLote = elDtG.Item(e.ColumnIndex, e.RowIndex).Value.ToString
            elCat = New ExistenciasVariadas()
            laRefLote = UCase(laRefLote)
            elDtG.Item(e.ColumnIndex, e.RowIndex).Value = laRefLote

            ' Only the text column is saved, in modes 3 and above, and only on a grid with exactly
            ' two columns.
            If e.ColumnIndex = 1 Then
                If mvEditandoQue >= 3 Then
                    'Referencias reales
                    If elDtG.Columns.Count = 2 Then
                        Dim elQueCampo As String
                        If mvEditandoQue = 3 Then
                            elQueCampo = "IdRefLote"

                        ElseIf mvEditandoQue = 4 Then
                            elQueCampo = "IdRefSerie"


                        Else
                            elQueCampo = "IdRefPedimento"

                        End If
                        Idx = elCat.GrabarReferencia(mvEditandoQue, laRefLote)
                        cc = 1
                        ' The loop looks for the product's link to this reference and inserts one
                        ' if it is missing. cc goes 1→2→3, so at most two inserts happen before
                        ' the loop stops.
                        Do While Not AbrirConsulta(dr, "v2ee_existenciaexterna WHERE IdProducto = " & mvIdProducto.ToString & " AND " & elQueCampo & " = " & Idx.ToString & " AND CombinacionEE = 1 LIMIT 1", "Id")

                            deBdD.AddNewEdit()
                            deBdD.AgregaCampo("IdProducto", mvIdProducto.ToString, Nothing)
                            deBdD.AgregaCampo(elQueCampo, Idx.ToString, Nothing)
                            deBdD.AgregaCampo("CombinacionEE", "1", Nothing)
                            deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_existenciaexterna", True)

                            cc += 1
                            If cc > 2 Then
                                Exit Do
                            End If
                        Loop
                        ' The reference Id is written into the hidden first column, which is where
                        ' SiBorraRegistro reads it for a later delete.
                        elDtG.Item(0, e.RowIndex).Value = Idx
                    End If

                End If
            End If
            byEstado = 0

        Catch ex As Exception

        End Try

        blValidar = False

    End Sub
    Public Sub IniciaEdicion(ByVal e As DataGridViewCellCancelEventArgs, elDtG As DataGridView)
        ' Al iniciar el modo de edición
        Dim linQuehay As String = Nothing
        Editado = False

        ' Only the text column is tracked. A cell with no value throws on ToString, and because ""
        ' = Nothing is True in VB an empty text also counts as inserting (1). Any other text means
        ' modifying (2).
        If e.ColumnIndex = 1 Then
            prRefAnterior = Nothing
            Try
                linQuehay = elDtG.Item(e.ColumnIndex, e.RowIndex).Value.ToString
            Catch ex As Exception
                byEstado = 1             ' insertando
            End Try

            If linQuehay = Nothing Then
                byEstado = 1             ' insertando
            Else
                byEstado = 2             ' Modificando
            End If

            prRefAnterior = linQuehay
            blValidar = True
        End If

    End Sub
    ''' <summary>
    ''' Opens a colour dialog for the current row's sample cell. It saves the dialog's 16-colour
    ''' custom palette and the chosen colour of the reference.
    ''' </summary>
    Public Sub TomarColor(elDTG As DataGridView)
        Dim dlg As New ColorDialog()
        Dim lnColor As Integer = -9
        dlg.AllowFullOpen = True
        dlg.ShowHelp = True

        dlg.Color = elDTG.Item(2, elDTG.CurrentCell.RowIndex).Style.BackColor
        dlg.AnyColor = True
        Dim lnColores(15) As Integer
        Dim i As Byte
        ' Each palette slot is first seeded with QBColor(i) through IniciaDato, then read back, so
        ' the dialog opens with the stored palette.
        For i = 0 To 15
            deBdD.IniciaDato("v2EE_Color" & i.ToString, QBColor(i), "N", "Color " & i.ToString & " agregado a la paleta", pblDG.cnnBdD, "configura")
            lnColores(i) = CInt(deBdD.LeeDato("v2EE_Color" & i.ToString, pblDG.cnnBdD, "configura", False))
        Next
        dlg.CustomColors = lnColores

        ' Mostrar ColorDialog y esperaar que el usuario oprimia el boton OK en el ColorDialog.
        If (dlg.ShowDialog() = DialogResult.OK) Then
            lnColor = ColorTranslator.ToWin32(dlg.Color)
        End If
        lnColores = dlg.CustomColors

        ' The palette is saved back even when the dialog is cancelled, because CustomColors can be
        ' changed without pressing OK.
        For i = 0 To lnColores.Length - 1
            deBdD.GrabaDato("v2EE_Color" & i.ToString, lnColores(i), pblDG.cnnBdD, "configura")

        Next
        ' On cancel lnColor stays -9 and the stored colour is left as it was.
        If lnColor <> -9 Then
            elDTG.Item(2, elDTG.CurrentCell.RowIndex).Style.BackColor = ColorTranslator.FromWin32(lnColor)
            ' The colour is stored in Win32 form, which is the same form ConsultaSusReferencias
            ' converts back with FromWin32.
            deBdD.EjecutarSQL(deBdD, "UPDATE v2ee_referencias SET MuestraColor = " & lnColor.ToString & " WHERE Id = " & elDTG.Item(0, elDTG.CurrentCell.RowIndex).Value.ToString, True)
        End If

    End Sub
    Public Sub xKeyDown(e As KeyEventArgs, elDtG As DataGridView)
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press for Enter stops the grid from moving to the next row and
            ' keeps xKeyPress from receiving it.
            e.SuppressKeyPress = True
        End If
        _AyudaKeyDown(e.KeyCode, elDtG)
    End Sub
    ''' <summary>
    ''' This overload is for callers that have only the key code, so there is no key press to
    ''' suppress.
    ''' </summary>
    Public Sub xKeyDown(eKeyCode As Integer, elDtG As DataGridView)
        _AyudaKeyDown(eKeyCode, elDtG)
    End Sub

    ''' <summary>
    ''' Any typed character other than Enter (code 13) opens the current cell for editing. The
    ''' character is then sent again in upper case, so it becomes the first thing typed into the
    ''' editor. Nothing happens on an empty grid.
    ''' </summary>
    Public Sub xKeyPress(e As KeyPressEventArgs, elDtG As DataGridView)
        Dim Tecla As Short = Asc(e.KeyChar)
        If Tecla <> Keys.Enter Then
            If elDtG.RowCount > 0 Then
                Me.IniciarLaEdicion(elDtG)
                SendKeys.Send(TeclaParaSendKeys(UCase(Chr(Tecla))))
            End If
        End If
    End Sub
End Class
