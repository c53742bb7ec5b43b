' A search dialog that lets the user pick a record and hands its key back through pbRetorno.
' Loading opens the database, prepares the controls and restores the window position. When
' pbQueBusca is 1, it sets up a product search by description with an optional line filter. The
' search button turns the typed words into a query and fills the grid. Accepting a row stores its
' first column and hides the form, and disposing it closes the database and saves the position.
Imports System.Data.Odbc
Imports pelmeDex

Public Class frmAyudaBuscar
    Public pbRetorno As String = Nothing
    Public pbQueBusca As Byte
    Private Sub frmAyudaBuscar_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim cDF As New deFormularios

        Label2.Text = Nothing

        Me.CancelButton = btnCancelar

        AbrirBdD(True)
        'Busca
        CrearComun(txtBuscar, "!", True, "", Nothing)
        CrearComun(cmbDatos, "!", True, "", Nothing)

        cDF.LeerCoordenadas(Me, pblDG.cArchivoCoordenadas, Nothing, False)

        ' Only mode 1 relabels the form and loads the combo with line names, leaving it empty so
        ' no filter is chosen by default.
        If pbQueBusca = 1 Then
            Label1.Text = "Descripción del producto"
            Label3.Text = "Línea:"
            Label3.Visible = True
            Call AbrirDataCombo(cmbDatos, "lineas ORDER BY Linea", "Linea")
            cmbDatos.Text = Nothing
            cmbDatos.Visible = True
        End If

    End Sub

    Private Sub frmAyudaBuscar_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        Call CierraBdD()
        Dim cDF As New deFormularios
        cDF.GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Hide()
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value can sit inside a quoted SQL literal, e.g.
    ''' O'Ne\x becomes O''Ne\\x.
    ''' </summary>
    Private Function EscaparSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    Private Sub btnBuscar_Click(sender As System.Object, e As System.EventArgs) Handles btnBuscar.Click
        'Lista lo que contiene el campo buscar
        Dim W_cCampos As String, W_nUx As Byte
        Dim W_Where As String = Nothing, W_BuscarEs As String = Trim(txtBuscar.Text)
        Dim Rs As OdbcDataReader
        Dim ListoA() As String

        btnAceptar.Visible = False
        Label2.Text = Nothing

        ' Each pass replaces every double space, halving runs of blanks, so five passes collapse
        ' runs of up to 32 spaces into one (32, 16, 8, 4, 2, 1).
        For W_nUx = 1 To 5
            W_BuscarEs = Replace(W_BuscarEs, Space(2), Space(1), 1)
        Next
        W_BuscarEs = Trim(W_BuscarEs)
        txtBuscar.Text = W_BuscarEs

        If W_BuscarEs <> Nothing Then
            ListoA = Split(W_BuscarEs, Space(1))
            If ListoA.Length > 0 Then
                SumaWhereAnd(W_Where, "")
                ' Every word must appear somewhere in the description, e.g. "tornillo acero" gives
                ' Descrip LIKE '%tornillo%' AND Descrip LIKE '%acero%'.
                For W_nUx = 1 To ListoA.Length
                    If pbQueBusca = 1 Then
                        W_Where &= CambXXX("Descrip LIKE '%XXX%'", EscaparSql(ListoA(W_nUx - 1)))
                    End If
                    If W_nUx < ListoA.Length Then
                        W_Where &= " AND "
                    End If
                Next
            End If
        End If

        If pbQueBusca = 1 Then
            If Trim(cmbDatos.Text) <> Nothing Then
                ' The combo shows line names, so the name is looked up to get its Id; the filter
                ' is added only when that line exists.
                If AbrirConsulta(Rs, "lineas WHERE Linea = '" & EscaparSql(cmbDatos.Text) & "' LIMIT 1", "Id") Then
                    SumaWhereAnd(W_Where, "P.Linea = " & Rs(0).ToString)
                End If
                ' The reader is closed whether or not a row was found.
                If Rs IsNot Nothing Then Rs.Close()
            End If
            ' The join is prefixed to the conditions built above, so they apply to the joined
            ' products and lines.
            W_Where = "productos AS P LEFT JOIN lineas AS L ON P.Linea = L.Id" & W_Where
            W_Where &= " ORDER BY P.Descrip"
            ' P.Clave is listed first because accepting a row returns column 0.
            W_cCampos = "P.Clave, P.Descrip, L.Linea"
        End If

        If AbrirDataGrid(dtgBusqueda, W_Where, W_cCampos, Me.Name, 30, -9, -9, -9, Nothing) Then
            dtgBusqueda.Font = New Font("Microsoft Sans Serif", 20)
            dtgBusqueda.BackgroundColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
            dtgBusqueda.RowsDefaultCellStyle.BackColor = Color.White
            dtgBusqueda.AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
            dtgBusqueda.Visible = True
            btnAceptar.Visible = True
            Label2.Text = dtgBusqueda.Rows.Count.ToString & " registros encontrados"
            dtgBusqueda.Focus()
        Else
            Label2.Text = "No se localizaron registros"
        End If
    End Sub

    Private Sub frmAyudaBuscar_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim cDF As New deFormularios
        cDF.Formulario = Me
        cDF.MoverFormulario(e)
    End Sub

    Private Sub dtgBusqueda_ColumnWidthChanged(sender As Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dtgBusqueda.ColumnWidthChanged
        GrabaTamañoColumnaDGV(Me.Name, dtgBusqueda, e)
    End Sub

    Private Sub dtgBusqueda_DoubleClick(sender As Object, e As System.EventArgs) Handles dtgBusqueda.DoubleClick
        If dtgBusqueda.Rows.Count > 0 Then
            Call btnAceptar_Click(sender, e)
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles btnAceptar.Click
        If dtgBusqueda.Rows.Count > 0 Then
            ' Returns the key from the current row, then hides rather than closes the form so
            ' pbRetorno can still be read.
            pbRetorno = CStr(dtgBusqueda.Item(0, dtgBusqueda.CurrentCell.RowIndex).Value)
            Call btnCancelar_Click(sender, e)
        End If
    End Sub

    Private Sub dtgBusqueda_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dtgBusqueda.KeyDown
        ' Enter and double-click both go through the same accept path as the button.
        If e.KeyCode = Keys.Enter Then Call btnAceptar_Click(sender, e)
    End Sub

End Class
