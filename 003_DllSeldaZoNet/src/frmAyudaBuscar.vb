' Search dialog for looking up products by words in their description, optionally narrowed to one
' product line, returning the chosen product's Clave in pbRetorno. Load opens the database,
' restores the window coordinates and, when pbQueBusca is 1, fills the line combo; Disposed closes
' the database and saves the coordinates. The search button builds the query text from the typed
' words and the combo, then fills the grid. Accepting a row by button, double-click or Enter
' stores column 0 of the current row and hides the form.
Imports System.Data.Odbc

Public Class frmAyudaBuscar
    ''' <summary>
    ''' Stays Nothing until a row is accepted; cancelling only hides the form and does not reset it.
    ''' </summary>
    Public pbRetorno As String = Nothing ' Devuelve al formulario cllamador lo requerido.-
    ''' <summary>
    ''' Only the value 1 is handled; with any other value no query text or field list is built.
    ''' </summary>
    Public pbQueBusca As Byte  '= 1 producto

    Private Sub frmAyudaBuscar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim oFo As New pelmeDex.deFormularios

        Label2.Text = Nothing
        Me.CancelButton = btnCancelar ' Pongo el botón Cancel como botón ESC
        AbrirBdD(True)
        CrearComun(txtBuscar, "!", True, "", Nothing)
        CrearComun(cmbDatos, "!", True, "", Nothing)
        oFo.LeerCoordenadas(Me, pblDG.cArchivoCoordenadas, Nothing, True)

        If pbQueBusca = 1 Then ' Es búsqueda de productos
            Label1.Text = "Descripción del producto"
            Label3.Text = "Línea:"
            Label3.Visible = True
            AbrirDataCombo(cmbDatos, "lineas ORDER BY Linea", "Linea")
            cmbDatos.Text = Nothing
            cmbDatos.Visible = True
        End If
    End Sub

    Private Sub frmAyudaBuscar_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ' Pairs with AbrirBdD in Load, so the connection lives as long as the form object, not
        ' just while it is visible.
        CierraBdD()
        ' Grabar coordenadas
        Dim oFo As New pelmeDex.deFormularios
        Dim vlpForm As Form

        vlpForm = Me
        oFo.GrabarCoordenadas(vlpForm, pblDG.cArchivoCoordenadas)
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Cierre del formulario
        Me.Hide()
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Dim vlTexto As String
        Dim vlWhere As String
        Dim vlSQLCam As String
        Dim x As Byte
        Dim vlTxtDiv() As String
        Dim vlLargo As Byte
        Dim drLinea As OdbcDataReader

        vlTexto = Trim(txtBuscar.Text)
        vlWhere = Nothing
        btnAceptar.Visible = False
        Label2.Text = Nothing

        ' Vamos a quitar espacios repetidos
        x = 1
        ' Each pass turns a run of n spaces into ceil(n/2), so five passes reduce runs of up to 32
        ' spaces to one (32→16→8→4→2→1).
        Do While x <= 5
            vlTexto = Replace(vlTexto, Space(2), Space(1))
            x = x + 1
        Loop
        vlTexto = Trim(vlTexto) ' Quito los espacios de la derecha e izquierda
        txtBuscar.Text = vlTexto ' Dejo depurado el texto buscado

        ' In VB an empty string equals Nothing, so blank input adds no word conditions.
        If vlTexto <> Nothing Then
            vlTxtDiv = Split(vlTexto, Space(1)) ' Dividir la frase ingresada
            ' vlLargo is a Byte, so more than 255 words raises an overflow here.
            vlLargo = vlTxtDiv.Length
            If vlLargo > 0 Then
                SumaWhereAnd(vlWhere, "")
                ' One LIKE condition per word, with AND only between words, so "tuerca 3/8"
                ' requires both substrings in any order.
                For x = 1 To vlLargo
                    If pbQueBusca = 1 Then ' Productos
                        vlWhere = vlWhere + CambXXX("Descrip LIKE '%XXX%'", LiteralSQL(vlTxtDiv(x - 1)))
                    End If
                    If x < vlLargo Then
                        vlWhere = vlWhere + " AND "
                    End If
                Next
            End If
        End If

        If pbQueBusca = 1 Then ' Producto
            If Trim(cmbDatos.Text) <> Nothing Then
                ' Products store the line by Id, so the typed line name is first looked up; if no
                ' line matches, no line filter is added.
                If AbrirConsulta(drLinea,
                                 "lineas WHERE Linea = '" & LiteralSQL(cmbDatos.Text) & "' LIMIT 1",
                                 "Id") = True Then
                    SumaWhereAnd(vlWhere, "P.Linea = " & drLinea(0).ToString)
                End If
                ' The reader is closed whether or not a row was found.
                If drLinea IsNot Nothing Then drLinea.Close()
            End If
            ' The table and join are put in front of the conditions, so vlWhere holds everything
            ' after the field list, with the ordering appended last.
            vlWhere = "productos AS P LEFT JOIN lineas AS L ON P.Linea = L.Id" & vlWhere
            vlWhere = vlWhere & " ORDER BY P.Descrip"
            vlSQLCam = "P.Clave, P.Descrip, L.Linea"
        End If

        If AbrirDataGrid(dtgBusqueda, vlWhere, vlSQLCam, Me.Name, 30, -9, -9, -9, Nothing) = True Then
            dtgBusqueda.Font = New System.Drawing.Font("Microsoft Sans Serif", 20)
            ' Estableciendo el color de fondo del grid
            dtgBusqueda.BackgroundColor = System.Drawing.ColorTranslator.FromWin32(pblDG.ColorFondo)
            ' Establece el color para las filas nones
            dtgBusqueda.RowsDefaultCellStyle.BackColor = Color.White
            ' Establece el color para las filas pares
            dtgBusqueda.AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

            dtgBusqueda.Visible = True
            btnAceptar.Visible = True
            Label2.Text = dtgBusqueda.Rows.Count.ToString & " registros encontrados"
            dtgBusqueda.Focus()
        Else
            Label2.Text = "No se localizaron registros"
        End If
    End Sub

    Private Function LiteralSQL(ByVal vlValor As String) As String
        ' Prepara el texto para ir dentro de una cadena SQL entre comillas simples
        vlValor = Replace(vlValor, "\", "\\")
        ' Backslashes are doubled, then single quotes, e.g. O'Neil\x becomes O''Neil\\x.
        Return Replace(vlValor, "'", "''")
    End Function

    Private Sub frmAyudaBuscar_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        Dim vlFo As New pelmeDex.deFormularios
        vlFo.Formulario = Me
        vlFo.MoverFormulario(e) ' Permite mover el formulario
    End Sub

    Private Sub dtgBusqueda_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dtgBusqueda.ColumnWidthChanged
        ' Runs on every width change and passes the form's name along with the grid.
        GrabaTamañoColumnaDGV(Me.Name, dtgBusqueda, e)
    End Sub

    Private Sub dtgBusqueda_DoubleClick(sender As Object, e As EventArgs) Handles dtgBusqueda.DoubleClick
        ' Prevents accepting from an empty grid.
        If dtgBusqueda.Rows.Count > 0 Then
            btnAceptar_Click(sender, e)
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If dtgBusqueda.Rows.Count > 0 Then
            ' Column 0 is P.Clave, the first field in the query's field list.
            pbRetorno = dtgBusqueda.Item(0, dtgBusqueda.CurrentCell.RowIndex).Value
            ' Reuses the cancel handler, which only hides the form, so the form and pbRetorno stay
            ' available.
            btnCancelar_Click(sender, e)
        End If
    End Sub

    Private Sub dtgBusqueda_KeyDown(sender As Object, e As KeyEventArgs) Handles dtgBusqueda.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the grid accepts the current row, the same as the Aceptar button.
            btnAceptar_Click(sender, e)
        End If
    End Sub

    Private Sub frmAyudaBuscar_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        Dim vlFo As New pelmeDex.deFormularios
        vlFo.Formulario = Me
        vlFo.Redimensionar(e) ' Permite redimensionar el formulario
    End Sub

End Class
