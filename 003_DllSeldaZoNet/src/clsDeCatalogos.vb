' Drives a catalog form that keeps lists of colors or sizes and shows lot, series and pedimento
' references, with QueEs choosing the mode and elForm naming the form whose controls are changed.
' _Load has to run first. It opens the database, styles the form and grids, then fills
' dtgListaClaves from v2ee_colorytalla_lista for modes 1 and 2, or from the existence table joined
' to v2ee_referencias for modes 3 to 5. In list modes, ControlLista stores the clicked list's Id
' in inIdLista and shows the references linked to it. CrearSecuencia later adds a numeric run of
' sizes to that same list.
Imports System.Drawing
Imports System.Windows.Forms

Public Class clsDeCatalogos
    ''' <summary>
    ''' Id of the list whose row was last clicked in dtgListaClaves. ControlLista sets it, and
    ''' ConsultaSusReferencias and CrearSecuencia read it, so both use 0 until a row has been
    ''' chosen.
    ''' </summary>
    Private inIdLista As Integer
    ''' <summary>
    ''' Table named in the FROM of AbrirConsultaDeExE. The setter below replaces this default and
    ''' must be called before _Load to affect the first fill.
    ''' </summary>
    Private mvTablaExistencias As String = "v2ee_existenciaexterna"
    ''' <summary>
    ''' Mode read by every query and layout choice. _Load's titles map 1 to colors, 2 to sizes, 3 to
    ''' lots, 4 to series and 5 to pedimentos. In modes 1 and 2 it is also the Tipo value filtered
    ''' on and written to the tables.
    ''' </summary>
    Public QueEs As Byte
    ''' <summary>
    ''' Form whose controls every method reads or changes; it must be assigned before _Load or any
    ''' other member is called.
    ''' </summary>
    Public elForm As frmCatalogo
    ''' <summary>
    ''' Shows or hides the size-sequence inputs (three labels, three text boxes and the create
    ''' button) as one group, so they never appear partly.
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
    Public WriteOnly Property TablaExistencias As String
        Set(value As String)
            mvTablaExistencias = value
        End Set
    End Property
    ''' <summary>
    ''' Fills the list grid with Id and Clave for lists of the current Tipo. The grid is cleared and
    ''' the delete and modify buttons are hidden first, so they come back only when AbrirConsulta
    ''' returns True.
    ''' </summary>
    Public Sub AbrirConsultaDeLista()
        Dim rsConsulta As Odbc.OdbcDataReader = Nothing
        Dim inFila As Short
        Dim inColumna As Integer
        elForm.dtgListaClaves.Rows.Clear()
        elForm.btnBorrar1.Visible = False
        elForm.btnModificar1.Visible = False
        If AbrirConsulta(rsConsulta, "v2ee_colorytalla_lista WHERE Tipo = " & QueEs.ToString & _
                " ORDER BY Clave", "Id, Clave") = True Then
            elForm.btnBorrar1.Visible = True
            elForm.btnModificar1.Visible = True
            Do While rsConsulta.Read
                ' Raising RowCount by one adds an empty row at index RowCount - 1, which is then
                ' filled cell by cell.
                elForm.dtgListaClaves.RowCount += 1
                inFila = elForm.dtgListaClaves.RowCount - 1
                ' Reader columns 0 and 1 go into the hidden Id column and the Clave column. Column
                ' 2 is the button column and gets no data.
                For inColumna = 0 To 1
                    elForm.dtgListaClaves(inColumna, inFila).Value = rsConsulta(inColumna)
                Next
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Fills the list grid with existence Id, reference text and expiry, matching the three columns
    ''' _Load creates for modes 3 to 5.
    ''' </summary>
    Friend Sub AbrirConsultaDeExE(elCampo As String)
        Dim vtDato As String
        Dim rsConsulta As Odbc.OdbcDataReader = Nothing
        Dim inFila As Short
        Dim inColumna As Integer
        elForm.dtgListaClaves.Rows.Clear()
        elForm.btnBorrar1.Visible = False
        elForm.btnModificar1.Visible = False
        ' elCampo and mvTablaExistencias go into the SQL text as they are, so only fixed table and
        ' column names belong here. _Load passes IdRefLote, IdRefSerie or IdRefPedimento, and the
        ' join and the WHERE keep only rows linked through that column.
        If AbrirConsulta(rsConsulta, mvTablaExistencias & " AS ExE" & _
                " RIGHT JOIN v2ee_referencias AS Ref" & _
                " ON ExE." & elCampo & " = Ref.Id WHERE " & elCampo & " <> 0" & _
                " ORDER BY Ref.Referencia", "ExE.Id, Ref.Referencia, ExE.Caducidad") = True Then
            elForm.btnBorrar1.Visible = True
            elForm.btnModificar1.Visible = True
            Do While rsConsulta.Read
                elForm.dtgListaClaves.RowCount += 1
                inFila = elForm.dtgListaClaves.RowCount - 1
                For inColumna = 0 To 2
                    vtDato = rsConsulta(inColumna)
                    ' Only the third column is reformatted. Values IsDate accepts are shown as
                    ' day/abbreviated month/four-digit year, and anything else stays as it was
                    ' read.
                    If inColumna = 2 Then
                        If IsDate(vtDato) Then vtDato = Format(DateValue(vtDato), "dd/MMM/yyyy")
                    End If
                    elForm.dtgListaClaves(inColumna, inFila).Value = vtDato
                Next
            Loop
        End If
    End Sub
    Public Sub _Load()
        ' {evento _Load}
        Dim frm As frmCatalogo = elForm

        ' The database is opened before any query below, since both grid fills and the expiry
        ' setting read from it.
        AbrirBdD(True)

        With New pelmeDex.deFormularios
            ' Form, buttons and grids take one background color from the Win32 value in
            ' pblDG.ColorFondo, so they all match.
            elForm.BackColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            elForm.btnCerrar.BackColor = elForm.BackColor
            frm.dtgSusReferenciasColors.BackgroundColor = elForm.BackColor
            frm.dtgSusReferenciasTallas.BackgroundColor = elForm.BackColor
            frm.btnSecuencia.BackColor = elForm.BackColor
            frm.btnCrear.BackColor = elForm.BackColor
            frm.btnAgregar1.BackColor = elForm.BackColor
            frm.btnBorrar1.BackColor = elForm.BackColor
            frm.btnModificar1.BackColor = elForm.BackColor
            frm.btnAgregar2.BackColor = elForm.BackColor
            frm.btnBorrar2.BackColor = elForm.BackColor
            frm.btnModificar2.BackColor = elForm.BackColor
            ' The three sequence boxes are prepared here, then hidden until btnSecuencia shows
            ' them.
            CrearComun(frm.txtInicial, "9", True, "", Nothing)
            CrearComun(frm.txtFinal, "9", True, "", Nothing)
            CrearComun(frm.txtIncremento, "9", True, "", Nothing)
            DeSaltoTallas(False)
            ' Saved coordinates are applied before the panels are moved, so the lines below decide
            ' where pnlTallas ends up.
            .LeerCoordenadas(elForm, pblDG.cArchivoCoordenadas, Nothing, True)
            frm.pnlColores.BorderStyle = BorderStyle.None
            frm.pnlTallas.BorderStyle = BorderStyle.None
            ' pnlTallas is placed exactly over pnlColores, and ControlLista shows only one of
            ' them, so both use the same spot.
            frm.pnlTallas.Top = frm.pnlColores.Top
            frm.pnlTallas.Left = frm.pnlColores.Left
        End With
        ' Both reference panels and their buttons start hidden until a list is chosen.
        ApagaPanels()

        ' Appends the mode's word to the title; a value outside 1 to 5 leaves the title unchanged.
        Select Case QueEs
            Case 1 : frm.lblTitulo.Text &= "colores"
            Case 2 : frm.lblTitulo.Text &= "tallas"
            Case 3 : frm.lblTitulo.Text &= "lotes"
            Case 4 : frm.lblTitulo.Text &= "series"
            Case 5 : frm.lblTitulo.Text &= "pedimentos"
        End Select

        ' Modes 1 and 2 use the list grid with a button column plus the two reference grids. The
        ' other modes use only the list grid, with an expiry column.
        If QueEs <= 2 Then
            frm.Label1.Text += IIf(QueEs = 1, "colores", "tallas")
            frm.Label1.Visible = True
            elForm.dtgListaClaves.Visible = True

            With elForm.dtgListaClaves
                ComunDeDTGs(elForm.dtgListaClaves)
                .Columns.Add("ColId", "Id")
                .Columns.Add("ColClave", "Clave")
                .Columns("ColId").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("ColClave").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' The "Lista" button column sits at index 2 with no header. ControlLista, noted as
                ' the CellContentClick handler, reads the hidden Id from column 0 of the same row.
                Dim boton As New DataGridViewButtonColumn
                boton.Name = "colBoton"
                boton.Text = "Lista"
                boton.UseColumnTextForButtonValue = True
                .Columns.Add(boton)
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
                ' Muestra gets no text. ConsultaSusReferencias paints its cell background with the
                ' stored color instead.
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

            With New pelmeDex.Controles
                ' Saved column widths are read only after the columns exist, so there is something
                ' to apply them to.
                .LeerTamañosDGV(elForm.Name, elForm.dtgListaClaves, pblDG.cElINI)
                .LeerTamañosDGV(elForm.Name, elForm.dtgSusReferenciasColors, pblDG.cElINI)
                .LeerTamañosDGV(elForm.Name, elForm.dtgSusReferenciasTallas, pblDG.cElINI)
            End With
            AbrirConsultaDeLista()
            elForm.dtgListaClaves.Focus()
        Else 'Que es 3. 4. 5
            Dim laCampo, laCaducidad As String
            ' Each mode picks the link column for AbrirConsultaDeExE and the configura key that
            ' decides whether expiry shows. For example, QueEs 4 gives IdRefSerie and
            ' V2EESeriesCaduca.
            If QueEs = 3 Then
                frm.Label1.Text &= "Lotes"
                laCampo = "IdRefLote"
                laCaducidad = "V2EELotesCaduca"
            ElseIf QueEs = 4 Then
                frm.Label1.Text &= "Series"
                laCampo = "IdRefSerie"
                laCaducidad = "V2EESeriesCaduca"
            Else
                frm.Label1.Text &= "Pedimentos"
                laCampo = "IdRefPedimento"
                laCaducidad = "V2EEPedimentosCaduca"
            End If
            frm.Label1.Visible = True
            elForm.dtgListaClaves.Visible = True

            With elForm.dtgListaClaves
                ComunDeDTGs(elForm.dtgListaClaves)
                .Columns.Add("ColId", "Id")
                .Columns.Add("ColReferencia", "Referencia")
                .Columns.Add("ColCaducidad", "Caducidad")
                .Columns("ColCaducidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' The expiry column is visible or not according to the value read from configura
                ' under this mode's key.
                .Columns("ColCaducidad").Visible = deBdD.LeeDato(laCaducidad, pblDG.cnnBdD, "configura", False)
                .Columns("ColId").Visible = False
            End With

            With New pelmeDex.Controles
                .LeerTamañosDGV(elForm.Name, elForm.dtgListaClaves, pblDG.cElINI)
            End With
            AbrirConsultaDeExE(elCampo:=laCampo)
            elForm.dtgListaClaves.Focus()
        End If

        frm = Nothing
    End Sub
    ''' <summary>
    ''' Hands the mouse arguments to the form resizer, with elForm set as its Formulario before
    ''' Redimensionar runs.
    ''' </summary>
    Public Sub _Resize(e As System.Windows.Forms.MouseEventArgs)
        ' {evento _Resize}
        With New pelmeDex.deFormularios
            .Formulario = elForm
            .Redimensionar(e)
        End With
    End Sub
    ''' <summary>
    ''' Hides both reference panels with their caption, close button and second-row buttons; _Load
    ''' and CerrarPanels both use it.
    ''' </summary>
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
    ''' Shared look for the list grid: tall rows, large font and white and light gray banding.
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
        ' {evento _Recupera}
        ApagaPanels()
    End Sub
    ''' <summary>
    ''' Lists the references linked to inIdLista through v2ee_colorytalla in the given grid. The add
    ''' button always shows, while delete and modify show only when AbrirConsulta returns True. In
    ''' color mode MuestraColor is fetched as a third field.
    ''' </summary>
    Public Sub ConsultaSusReferencias(elDTG As DataGridView)
        Dim stCampos As String
        Dim rsConsulta As Odbc.OdbcDataReader = Nothing
        Dim bnColumna As Byte
        Dim inFila As Short
        elDTG.Rows.Clear()

        stCampos = "Ref.Id, Ref.Referencia"
        If QueEs = 1 Then stCampos &= ", Ref.MuestraColor"
        elForm.btnAgregar2.Visible = True
        elForm.btnBorrar2.Visible = False
        elForm.btnModificar2.Visible = False
        If AbrirConsulta(rsConsulta, "v2ee_colorytalla AS CyT" & _
                " JOIN v2ee_referencias AS Ref" & _
                " ON CyT.IdReferencia = Ref.Id" & _
                " WHERE CyT.IdLista = " & inIdLista.ToString & _
                " ORDER BY Ref.Referencia", stCampos) = True Then
            elForm.btnBorrar2.Visible = True
            elForm.btnModificar2.Visible = True
            With elDTG
                Do While rsConsulta.Read
                    .RowCount += 1
                    inFila = .RowCount - 1
                    For bnColumna = 0 To 1
                        .Item(bnColumna, inFila).Value = rsConsulta(bnColumna)
                    Next

                    If QueEs = 1 Then
                        ' A stored value of -9 leaves the cell at default. Any other value is
                        ' taken as a Win32 color and painted as the cell's background.
                        If rsConsulta(2) <> -9 Then
                            .Item(2, inFila).Style.BackColor = ColorTranslator.FromWin32(rsConsulta(2))
                        End If
                    End If
                Loop
                ' Widths are read after the rows are filled.
                With New pelmeDex.Controles
                    .LeerTamañosDGV(elForm.Name, elDTG, pblDG.cElINI)
                End With
            End With
        End If
    End Sub
    ''' <summary>
    ''' Reads the list Id from hidden column 0 and the key from column 1 of the clicked row, and
    ''' sets inIdLista before the refresh below uses it. It puts the key into Label2, then opens the
    ''' colors panel in mode 1 and the sizes panel otherwise.
    ''' </summary>
    Public Sub ControlLista(e As DataGridViewCellEventArgs,
            elDTG As DataGridView)
        ' {evento dtgListaClaves_CellContentClick}
        With elForm
            inIdLista = .dtgListaClaves.Item(0, e.RowIndex).Value
            .Label2.Text = CambXXX("Referencias de «XXX»",
                    .dtgListaClaves.Item(1, e.RowIndex).Value)
            If QueEs = 1 Then
                .pnlColores.Visible = True
            Else
                .pnlTallas.Visible = True
            End If
            .Label2.Visible = True
            .btnCerrar.Visible = True
        End With
        Call ConsultaSusReferencias(elDTG:=elDTG)
        elDTG.Focus()
    End Sub
    ''' <summary>
    ''' Adds one size reference per step from Inicial to Final to the current list. For example, 20,
    ''' 26 and 2 give 20, 22, 24 and 26, since Final is included when a step reaches it exactly.
    ''' </summary>
    Public Sub CrearSecuencia()
        ' {evento btnCrear_Click}
        Dim inInicial As Double = jlVal(elForm.txtInicial.Text)
        Dim inFinal As Double = jlVal(elForm.txtFinal.Text)
        Dim inIncremento As Double = jlVal(elForm.txtIncremento.Text)
        ' The increment must be positive and Final must exceed Inicial, or a message shows and
        ' nothing is written.
        If inIncremento <= 0 Then
            jlMsgBox("El INCREMENTO tiene un valor incorrecto", "ERROR", Nothing, MessageBoxIcon.None, 0, 1, 2, True)
            elForm.txtIncremento.Focus()
            Exit Sub
        ElseIf inFinal <= inInicial Then
            jlMsgBox("El valor FINAL conttiene un valor igual o menor al inicial", "ERROR", Nothing, MessageBoxIcon.None, 0, 1, 2, True)
            elForm.txtIncremento.Focus()
            Exit Sub
        End If
        If Not SiOno("¿Generar la secuencia de tallas?", "Atención", True) Then Exit Sub

        Dim i As Double
        Dim byIntento As Byte
        Dim inIdTalla As Integer = 0
        Dim rsConsulta As Odbc.OdbcDataReader = Nothing

        For i = inInicial To inFinal Step inIncremento
            'Resolver id de la talla
            For byIntento = 1 To 2
                If AbrirConsulta(rsConsulta, "v2ee_referencias WHERE" & _
                        " Referencia = '" & i.ToString & "'" & _
                        " AND Tipo = " & QueEs.ToString, "Id") = True Then
                    inIdTalla = rsConsulta(0)
                    Exit For
                Else
                    deBdD.AddNewEdit()
                    deBdD.AgregaCampo("Tipo", QueEs, Nothing)
                    deBdD.AgregaCampo("Referencia", i.ToString, "'")
                    deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_referencias", True)
                End If
            Next
            'Resolver la presencia de la talla
            If deBdD.LastRec(pblDG.cnnBdD, "v2ee_colorytalla WHERE" & _
                    " IdLista = " & inIdLista.ToString & _
                    " AND IdReferencia = " & inIdTalla.ToString) = 0 Then
                ' Agregar la talla a la lista
                deBdD.AddNewEdit()
                deBdD.AgregaCampo("IdLista", inIdLista, Nothing)
                deBdD.AgregaCampo("IdReferencia", inIdTalla, Nothing)
                deBdD.AgregarRegistro(pblDG.cnnBdD, "v2ee_colorytalla", True)
            End If
        Next
        ' Refreshes the sizes grid so the new links appear, then hides the sequence inputs again.
        Call ConsultaSusReferencias(elDTG:=elForm.dtgSusReferenciasTallas)
        DeSaltoTallas(False)
    End Sub
    Public Sub IniciaCrearSecuencia()
        ' {evento btnSecuencia_Click}
        With elForm
            ' Toggles the sequence inputs, passing True when they are hidden now. When they have
            ' just been shown, the boxes are cleared and focus goes to the first one.
            DeSaltoTallas(.Label3.Visible = False)
            If .Label3.Visible Then
                .txtInicial.Text = Nothing
                .txtFinal.Text = Nothing
                .txtIncremento.Text = Nothing
                .txtInicial.Focus()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Focuses the grid first so the sent Insert key reaches it. What follows depends on the grid's
    ''' own key handling.
    ''' </summary>
    Public Sub Agregar(laReja As DataGridView)
        With laReja
            .Focus()
            My.Computer.Keyboard.SendKeys("{INSERT}")
        End With
    End Sub
    ''' <summary>
    ''' Same pattern with the Delete key, sent to the grid given.
    ''' </summary>
    Public Sub Borrar(laReja As DataGridView)
        With laReja
            .Focus()
            My.Computer.Keyboard.SendKeys("{DELETE}")
        End With
    End Sub
    ''' <summary>
    ''' Same pattern with the Enter key, sent to the grid given.
    ''' </summary>
    Public Sub Editar(laReja As DataGridView)
        With laReja
            .Focus()
            My.Computer.Keyboard.SendKeys("{ENTER}")
        End With
    End Sub
End Class
