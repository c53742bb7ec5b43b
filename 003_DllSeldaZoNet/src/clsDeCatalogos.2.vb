' Drives a catalogue form for five kinds of list, chosen by QueEs: colours, sizes, lots, series
' and customs entries. The caller must set elForm and QueEs, then call _Load, which styles the
' form and, for colours and sizes only, builds the grids and fills the list of keys. Choosing a
' list row in ControlLista stores its Id in inIdLista. That Id then drives ConsultaSusReferencias,
' which shows the references linked to the list, and CrearSecuencia, which generates numeric size
' references and links them to it.
Imports System.Data.Odbc
Imports System.Windows.Forms

Public Class clsDeCatalogos
    ''' <summary>
    ''' Id of the list row last chosen in ControlLista. It stays 0 until then, and every join and
    ''' insert on v2ee_colorytalla filters by it.
    ''' </summary>
    Private inIdLista As Integer
    ''' <summary>
    ''' Catalogue kind: 1 colours, 2 sizes, 3 lots, 4 series, 5 customs entries. It is also the Tipo
    ''' value used to filter lists and to tag new references.
    ''' </summary>
    Public QueEs As Byte
    Public elForm As frmCatalogo

    ''' <summary>
    ''' Shows or hides, all together, the labels, text boxes and button used to generate a size
    ''' sequence. IniciaCrearSecuencia reads Label3's visibility as the on/off state of this group.
    ''' </summary>
    Private Sub DeSaltoTallas(Valor As Boolean)
        With elForm
            .Label3.Visible = Valor
            .Label4.Visible = Valor
            .Label5.Visible = Valor
            .txtInicial.Visible = Valor
            .txtFinal.Visible = Valor
            .txtIncremento.Visible = Valor
            .btnCrear.Visible = Valor

        End With

    End Sub
    Public Sub AbrirConsultaDeLista()
        Dim dr As OdbcDataReader = Nothing
        Dim cc As Integer
        Dim Idx As Short

        ' The delete and modify buttons are hidden first and shown again only when the query
        ' succeeds, so an empty or failed query leaves them hidden.
        elForm.dtgListaClaves.Rows.Clear()
        elForm.btnBorrar1.Visible = False
        elForm.btnModificar1.Visible = False

        If AbrirConsulta(dr, "v2ee_colorytalla_lista WHERE Tipo = " & QueEs.ToString & " ORDER BY Clave", "Id, Clave") Then
            elForm.btnBorrar1.Visible = True
            elForm.btnModificar1.Visible = True

            Do While dr.Read
                With elForm.dtgListaClaves
                    .RowCount += 1
                    Idx = .RowCount - 1
                    ' Only the first two columns (Id and Clave) are copied from the reader. The
                    ' third grid column is the button column, and its caption comes from the
                    ' column itself.
                    For cc = 0 To 1
                        elForm.dtgListaClaves.Item(cc, Idx).Value = dr.Item(cc)
                    Next

                End With

            Loop
        End If

    End Sub
    Public Sub _Load()
        With elForm
            ' The database is opened before anything else, because the rest of the setup and
            ' AbrirConsultaDeLista query it.
            AbrirBdD(True)
            Dim clsFun As New pelmeDex.deFormularios
            .BackColor = ColorTranslator.FromWin32(pblDG.ColorFondo)

            .btnCerrar.BackColor = .BackColor
            .dtgSusReferenciasColors.BackgroundColor = .BackColor
            .dtgSusReferenciasTallas.BackgroundColor = .BackColor
            .btnSecuencia.BackColor = .BackColor
            .btnCrear.BackColor = .BackColor

            .btnAgregar1.BackColor = .BackColor
            .btnBorrar1.BackColor = .BackColor
            .btnModificar1.BackColor = .BackColor

            .btnAgregar2.BackColor = .BackColor
            .btnBorrar2.BackColor = .BackColor
            .btnModificar2.BackColor = .BackColor
            ' The three sequence boxes are set up with the "9" template. CrearSecuencia reads them
            ' through jlVal.
            CrearComun(.txtInicial, "9", True, "", Nothing)
            CrearComun(.txtFinal, "9", True, "", Nothing)
            CrearComun(.txtIncremento, "9", True, "", Nothing)

            DeSaltoTallas(False)
            clsFun.LeerCoordenadas(elForm, pblDG.cArchivoCoordenadas, Nothing, True)
            .pnlColores.BorderStyle = BorderStyle.None
            .pnlTallas.BorderStyle = BorderStyle.None

            ' The sizes panel is placed exactly over the colours panel so both take the same spot;
            ' ControlLista makes only one of them visible.
            .pnlTallas.Top = .pnlColores.Top
            .pnlTallas.Left = .pnlColores.Left
            ApagaPanels()

            Select Case QueEs
                Case 1
                    .lblTitulo.Text = .lblTitulo.Text & "colores"
                Case 2
                    .lblTitulo.Text = .lblTitulo.Text & "tallas"
                Case 3
                    .lblTitulo.Text = .lblTitulo.Text & "lotes"
                Case 4
                    .lblTitulo.Text = .lblTitulo.Text & "series"
                Case 5
                    .lblTitulo.Text = .lblTitulo.Text & "pedimentos"
            End Select
            ' Only colours and sizes use the list grids. Kinds 3 to 5 hide the list and just show
            ' a notice.
            If QueEs <= 2 Then
                .Label1.Text += IIf(QueEs = 1, "colores", "tallas")
                .Label1.Visible = True
                elForm.dtgListaClaves.Visible = True

                With elForm.dtgListaClaves
                    ComunDeDTGs(elForm.dtgListaClaves)
                    .Columns.Add("ColId", "Id")
                    .Columns.Add("ColClave", "Clave")
                    .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns("ColClave").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' _____ Propio 
                    Dim btn = New DataGridViewButtonColumn
                    btn.Name = "colBoton"
                    btn.Text = "Lista"
                    btn.UseColumnTextForButtonValue = True
                    .Columns.Add(btn)
                    ' The button column needs no header, and the Id column is hidden. ControlLista
                    ' still reads the Id from column 0 of the clicked row.
                    .Columns(2).HeaderText = Nothing
                    .Columns("ColId").Visible = False

                End With

                With elForm.dtgSusReferenciasColors

                    .RowTemplate.Height = 50
                    .Font = New Font("Microsoft Sans Serif", 20)

                    .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
                    .RowsDefaultCellStyle.BackColor = Color.White
                    .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

                    .Columns.Add("ColId", "Id")
                    .Columns.Add("ColColor", "Color")
                    .Columns.Add("ColMuestra", "Muestra")
                    .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns("ColId").Visible = False
                    .Columns("ColColor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                End With

                With elForm.dtgSusReferenciasTallas

                    .RowTemplate.Height = 50
                    .Font = New Font("Microsoft Sans Serif", 20)

                    .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
                    .RowsDefaultCellStyle.BackColor = Color.White
                    .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

                    .Columns.Add("ColId", "Id")
                    .Columns.Add("ColTalla", "Talla")
                    .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns("ColTalla").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns("ColId").Visible = False

                End With
                Dim clsCtrl As pelmeDex.Controles = New pelmeDex.Controles
                ' Saved column sizes are applied to the three grids only after all their columns
                ' exist, so each stored width has a column to land on.
                clsCtrl.LeerTamañosDGV(elForm.Name, elForm.dtgListaClaves, pblDG.cElINI)
                clsCtrl.LeerTamañosDGV(elForm.Name, elForm.dtgSusReferenciasColors, pblDG.cElINI)
                clsCtrl.LeerTamañosDGV(elForm.Name, elForm.dtgSusReferenciasTallas, pblDG.cElINI)

                AbrirConsultaDeLista()

                elForm.dtgListaClaves.Focus()


            Else
                ' For lots, series and customs entries nothing is queried here; the message names
                ' the table those values come from.
                .Label1.Visible = False
                .dtgListaClaves.Visible = False
                MsgBox("Tomará valores directo desde «v2ee_existenciaexterna»")


            End If


        End With

    End Sub
    Private Sub ApagaPanels()
        elForm.pnlColores.Visible = False
        elForm.pnlTallas.Visible = False
        elForm.Label2.Visible = False
        elForm.btnCerrar.Visible = False
        elForm.btnAgregar2.Visible = False
        elForm.btnBorrar2.Visible = False
        elForm.btnModificar2.Visible = False

    End Sub

    ''' <summary>
    ''' Styling shared by the grids: 50-pixel rows, a 20-point font, the configured background and
    ''' white/light-grey alternating rows. Only dtgListaClaves uses it; the two reference grids
    ''' repeat the same settings inline.
    ''' </summary>
    Private Sub ComunDeDTGs(elDTG As DataGridView)
        With elDTG

            .RowTemplate.Height = 50
            .Font = New Font("Microsoft Sans Serif", 20)
            .BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

        End With


    End Sub
    Public Sub CerrarPanels()
        ApagaPanels()
    End Sub
    ''' <summary>
    ''' Refills elDTG with the references linked to the list in inIdLista, sorted by reference text.
    ''' The add button is always shown, while delete and modify appear only when the query succeeds.
    ''' </summary>
    Public Sub ConsultaSusReferencias(elDTG As DataGridView)
        Dim dr As OdbcDataReader = Nothing
        Dim cc As Byte
        Dim Idx As Short
        Dim QueDatos As String = "Ref.Id, Ref.Referencia"

        elDTG.Rows.Clear()
        ' For colours a third field, the colour sample, is fetched. It is painted as the
        ' background of the grid's third cell rather than written as a value.
        If QueEs = 1 Then
            QueDatos = QueDatos & ", Ref.MuestraColor"

        End If

        elForm.btnAgregar2.Visible = True
        elForm.btnBorrar2.Visible = False
        elForm.btnModificar2.Visible = False

        If AbrirConsulta(dr, "v2ee_colorytalla AS CyT JOIN v2ee_referencias AS Ref ON CyT.IdReferencia = Ref.Id WHERE CyT.IdLista = " & inIdLista.ToString & " ORDER BY Ref.Referencia", QueDatos) Then

            elForm.btnBorrar2.Visible = True
            elForm.btnModificar2.Visible = True

            With elDTG
                Do While dr.Read
                    .RowCount += 1
                    Idx = .RowCount - 1
                    ' Columns 0 and 1 receive Ref.Id and Ref.Referencia, matching the hidden Id
                    ' column and the visible text column.
                    For cc = 0 To 1
                        elDTG.Item(cc, Idx).Value = dr.Item(cc)

                    Next
                    If QueEs = 1 Then
                        ' -9 marks a reference with no stored colour; TomarColor uses the same
                        ' value for a cancelled pick. Any other value is a Win32 colour, so 255
                        ' (0x0000FF) is drawn as pure red.
                        If dr.Item(2) <> -9 Then
                            elDTG.Item(2, Idx).Style.BackColor = ColorTranslator.FromWin32(dr.Item(2))

                        End If
                    End If
                Loop
                Dim clsCtrl As pelmeDex.Controles = New pelmeDex.Controles
                clsCtrl.LeerTamañosDGV(elForm.Name, elDTG, pblDG.cElINI)

            End With


        End If

    End Sub

    ''' <summary>
    ''' Handles a click on a list row: it stores the row's Id and shows its Clave in Label2's title.
    ''' It then opens the colours or sizes panel according to QueEs and loads the linked references
    ''' into elDTG.
    ''' </summary>
    Public Sub ControlLista(e As DataGridViewCellEventArgs, elDTG As DataGridView)

        ' inIdLista must be set before ConsultaSusReferencias runs, because that query filters on
        ' it.
        inIdLista = elForm.dtgListaClaves.Item(0, e.RowIndex).Value
        elForm.Label2.Text = CambXXX("Referencias de «XXX»", elForm.dtgListaClaves.Item(1, e.RowIndex).Value)

        If QueEs = 1 Then
            elForm.pnlColores.Visible = True

        Else
            elForm.pnlTallas.Visible = True

        End If

        elForm.Label2.Visible = True
        elForm.btnCerrar.Visible = True
        ConsultaSusReferencias(elDTG)

        elDTG.Focus()

    End Sub
    ''' <summary>
    ''' Builds the numeric sequence typed in the three boxes. For each value it finds or creates the
    ''' size reference, then links it to the current list.
    ''' </summary>
    Public Sub CrearSecuencia()
        Dim lnInicial As Double = jlVal(elForm.txtInicial.Text)
        Dim lnFinal As Double = jlVal(elForm.txtFinal.Text)
        Dim lnIncremento As Double = jlVal(elForm.txtIncremento.Text)
        ' A zero or negative step is refused; with it the For loop could never reach the final
        ' value.
        If lnIncremento <= 0 Then
            jlMsgBox("El INCREMENTO tiene un valor incorrecto", "ERROR", Nothing, MessageBoxIcon.None, vbOKOnly, 1, 2, True)
            elForm.txtIncremento.Focus()
            Exit Sub
        End If
        ' The final value must be greater than the initial one, so at least two values are
        ' generated. For example, 10 to 12 with step 0.5 gives 10, 10.5, 11, 11.5 and 12.
        If lnFinal <= lnInicial Then
            jlMsgBox("El valor FINAL conttiene un valor igual o menor al inicial", "ERROR", Nothing, MessageBoxIcon.None, vbOKOnly, 1, 2, True)
            elForm.txtFinal.Focus()
            Exit Sub
        End If

        If SiOno("¿Generar la secuencia de tallas?", "Atención", True) Then
            Dim cc As Byte
            Dim dr As OdbcDataReader = Nothing
            Dim i As Double
            Dim Idx As Integer = 0

            For i = lnInicial To lnFinal Step lnIncremento

                ' There are at most two passes. The first looks the reference up, and if it is
                ' missing it is inserted. The second pass then looks it up again to read the Id of
                ' the row just added.
                For cc = 1 To 2
                    ' The reference text is i.ToString, so it follows the current culture's
                    ' decimal separator; 10.5 may be stored as "10,5".
                    If AbrirConsulta(dr, "v2ee_referencias WHERE Referencia = '" & i.ToString & "' AND Tipo = " & QueEs.ToString, "Id") Then
                        Idx = dr.Item(0)
                        Exit For
                    End If
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("Tipo", QueEs, Nothing)
                    deBdD.AgregaCampo("Referencia", i.ToString, "'")
                    deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_referencias", True)

                Next

                ' The list–reference link is added only when LastRec reports 0 for this list and
                ' Id, so running the same sequence twice adds no second link.
                If deBdD.LastRec(pblDG.cnnBdD, "v2ee_colorytalla WHERE IdLista = " & inIdLista.ToString & " AND IdReferencia = " & Idx.ToString) = 0 Then
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("IdLista", inIdLista, Nothing)
                    deBdD.AgregaCampo("IdReferencia", Idx, Nothing)
                    deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_colorytalla", True)

                End If

            Next i
            ' The sizes grid is reloaded to show the new links, and the sequence controls are
            ' hidden again.
            ConsultaSusReferencias(elForm.dtgSusReferenciasTallas)
            DeSaltoTallas(False)

        End If

    End Sub
    Public Sub IniciaCrearSecuencia()
        With elForm
            ' Toggles the sequence controls. When they have just been shown, the three boxes are
            ' cleared and the cursor goes to the initial value.
            DeSaltoTallas(Not .Label3.Visible)

            If .Label3.Visible Then
                .txtInicial.Text = Nothing
                .txtFinal.Text = Nothing
                .txtIncremento.Text = Nothing
                .txtInicial.Focus()
            End If

        End With


    End Sub
    Public Sub PintarMuestra(elDTG As DataGridView)

    End Sub
    ''' <summary>
    ''' Agregar, Borrar and Editar give the grid focus first, so the Insert, Delete or Enter
    ''' keystroke sent next lands on it and goes through the grid's own key handling.
    ''' </summary>
    Public Sub Agregar(laReja As DataGridView)
        laReja.Focus()
        My.Computer.Keyboard.SendKeys("{INSERT}")
    End Sub
    Public Sub Borrar(laReja As DataGridView)
        laReja.Focus()
        My.Computer.Keyboard.SendKeys("{DELETE}")
    End Sub
    Public Sub Editar(laReja As DataGridView)
        laReja.Focus()
        My.Computer.Keyboard.SendKeys("{ENTER}")
    End Sub

End Class
