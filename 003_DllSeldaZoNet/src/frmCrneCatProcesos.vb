''' <summary>
''' Catalogue of the meat processes (crne_procesos) that frmCrneEnviarProducto sends products to:
''' lists them, adds the one typed and deletes the selected one.
''' </summary>
Public Class frmCrneCatProcesos
    Private Sub frmCrneCatProcesos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' pblDG.ColorFondo is stored as a Win32 colour value, so it is converted before use.
        Me.BackColor = ColorTranslator.FromWin32(pblDG.ColorFondo)
        CrearComun(txtProceso, "!", True, "", Nothing)
        ' Restores the window position saved in the coordinates file. Disposed writes it back.
        Call (New deFormularios).LeerCoordenadas(Me, pblDG.cArchivoCoordenadas, Nothing, True)
        Refrescar()
    End Sub
    Private Sub frmCrneCatProcesos_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        Call (New deFormularios).GrabarCoordenadas(Me, pblDG.cArchivoCoordenadas)
    End Sub
    Private Sub frmCrneCatProcesos_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        Call (New deFormularios With {.Formulario = Me}).MoverFormulario(e)
    End Sub
    Private Sub frmCrneCatProcesos_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        Call (New deFormularios With {.Formulario = Me}).Redimensionar(e)
    End Sub
    Private Sub dtgProcesos_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dtgProcesos.ColumnWidthChanged
        ' Saves the new width under this form's name, so later sessions keep it.
        GrabaTamañoColumnaDGV(Me.Name, dtgProcesos, e)
    End Sub

    Private Sub Refrescar()
        ' Id comes first so it can be hidden and still be used for deletes. The list is sorted by
        ' process name.
        AbrirDataGrid(dtgProcesos, "crne_procesos ORDER BY Proceso", "Id, Proceso", Me.Name, 30, pblDG.ColorFondo)
        ' The guard keeps an empty or failed load from indexing a missing column.
        If dtgProcesos.Columns.Count > 0 Then dtgProcesos.Columns(0).Visible = False
    End Sub

    Private Sub Ejecutar(ByVal stSQL As String, ByVal Valor As Object)
        ' When the database cannot be opened, the statement is skipped without notice and the list
        ' simply stays the same.
        If AbrirBdD() Then
            Dim cmd As New Odbc.OdbcCommand(stSQL, pblDG.cnnBdD)
            ' ODBC binds by position to the single "?", so the parameter's name has no effect.
            cmd.Parameters.AddWithValue("@v", Valor)
            cmd.ExecuteNonQuery()
        End If
    End Sub

    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        Dim stProceso As String = Trim(txtProceso.Text)
        ' Blank or spaces-only text inserts nothing.
        If stProceso = "" Then Exit Sub
        Ejecutar("INSERT INTO crne_procesos (Proceso) VALUES (?)", stProceso)
        txtProceso.Text = ""
        Refrescar()
    End Sub
    Private Sub btnBorrar_Click(sender As Object, e As EventArgs) Handles btnBorrar.Click
        If dtgProcesos.CurrentRow Is Nothing Then Exit Sub
        ' The confirmation shows the name from the visible column 1. The delete then uses the
        ' hidden Id in column 0.
        If Not SiOno(CambXXX("¿Borrar el proceso «XXX»?", dtgProcesos.CurrentRow.Cells(1).Value.ToString), "Procesos") Then Exit Sub
        Ejecutar("DELETE FROM crne_procesos WHERE Id = ?", dtgProcesos.CurrentRow.Cells(0).Value)
        Refrescar()
    End Sub
    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub
End Class
