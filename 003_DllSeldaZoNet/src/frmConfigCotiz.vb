Public Class frmConfigCotiz
    ''' <summary>
    ''' Paints the background from the shared colour value, registers each control through
    ''' CrearComun, then fills every control from its "CT-" key in the "configura" store.
    ''' ColorTranslator.FromWin32 reads the value as a Win32 COLORREF, with red in the low byte.
    ''' </summary>
    Private Sub frmConfigCotiz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = ColorTranslator.FromWin32(Principal.pblDG.ColorFondo)

        ' The text boxes all pass "9" here, while the two check boxes pass an empty string. The
        ' designer limits each box to two characters, so an order can run from 0 to 99.
        CrearComun(txtClave, "9", True, "", Nothing)
        CrearComun(txtDescrip, "9", True, "", Nothing)
        CrearComun(txtExistencia, "9", True, "", Nothing)
        CrearComun(txtCosto, "9", True, "", Nothing)
        CrearComun(txtPrecio1, "9", True, "", Nothing)
        CrearComun(txtPrecio2, "9", True, "", Nothing)
        CrearComun(txtPrecio3, "9", True, "", Nothing)
        CrearComun(txtPrecio4, "9", True, "", Nothing)
        CrearComun(txtPrecio5, "9", True, "", Nothing)
        CrearComun(txtMarca, "9", True, "", Nothing)
        CrearComun(txtMedida, "9", True, "", Nothing)
        CrearComun(txtUbicacion, "9", True, "", Nothing)
        CrearComun(txtCantidad, "9", True, "", Nothing)
        CrearComun(txtElPrecio, "9", True, "", Nothing)
        CrearComun(txtImporte, "9", True, "", Nothing)
        CrearComun(chkWADsk, "", True, "", Nothing)
        CrearComun(chkUsarDatos, "", True, "", Nothing)

        ' CBool needs the stored text to convert to Boolean, such as "True", "False" or a number.
        ' Any other text raises InvalidCastException.
        chkUsarDatos.Checked = CBool(LeeDato("CT-DatosProd", "configura"))

        txtClave.Text = LeeDato("CT-Clave", "configura")
        txtCosto.Text = LeeDato("CT-Costo", "configura")
        txtDescrip.Text = LeeDato("CT-Descrip", "configura")
        txtExistencia.Text = LeeDato("CT-Existencia", "configura")
        txtPrecio1.Text = LeeDato("CT-Precio1", "configura")
        txtPrecio2.Text = LeeDato("CT-Precio2", "configura")
        txtPrecio3.Text = LeeDato("CT-Precio3", "configura")
        txtPrecio4.Text = LeeDato("CT-Precio4", "configura")
        txtPrecio5.Text = LeeDato("CT-Precio5", "configura")
        txtMarca.Text = LeeDato("CT-Marca", "configura")
        txtMedida.Text = LeeDato("CT-Medida", "configura")
        txtUbicacion.Text = LeeDato("CT-Ubicacion", "configura")
        txtCantidad.Text = LeeDato("CT-Cantidad", "configura")
        txtElPrecio.Text = LeeDato("CT-ElPrecio", "configura")
        txtImporte.Text = LeeDato("CT-Importe", "configura")
        chkWADsk.Checked = CBool(LeeDato("CT-WA-Desktop", "configura"))

        txtClave.Focus()
    End Sub

    ''' <summary>
    ''' Writes back every key the Load handler reads, under the same names, so a new field needs a
    ''' matching read and write. Text passes through jlVal before storage. The check boxes store
    ''' their Boolean state, which Load reads back through CBool.
    ''' </summary>
    Private Sub btnGrabar_Click(sender As Object, e As EventArgs) Handles btnGrabar.Click
        GrabaDato("CT-Clave", jlVal(txtClave.Text), "configura")
        GrabaDato("CT-Descrip", jlVal(txtDescrip.Text), "configura")
        GrabaDato("CT-Existencia", jlVal(txtExistencia.Text), "configura")
        GrabaDato("CT-Precio1", jlVal(txtPrecio1.Text), "configura")
        GrabaDato("CT-Precio2", jlVal(txtPrecio2.Text), "configura")
        GrabaDato("CT-Precio3", jlVal(txtPrecio3.Text), "configura")
        GrabaDato("CT-Precio4", jlVal(txtPrecio4.Text), "configura")
        GrabaDato("CT-Precio5", jlVal(txtPrecio5.Text), "configura")
        GrabaDato("CT-Marca", jlVal(txtMarca.Text), "configura")
        GrabaDato("CT-Medida", jlVal(txtMedida.Text), "configura")
        GrabaDato("CT-Ubicacion", jlVal(txtUbicacion.Text), "configura")
        GrabaDato("CT-Costo", jlVal(txtCosto.Text), "configura")
        GrabaDato("CT-Cantidad", jlVal(txtCantidad.Text), "configura")
        GrabaDato("CT-ElPrecio", jlVal(txtElPrecio.Text), "configura")
        GrabaDato("CT-Importe", jlVal(txtImporte.Text), "configura")
        GrabaDato("CT-WA-Desktop", chkWADsk.Checked, "configura")
        GrabaDato("CT-DatosProd", chkUsarDatos.Checked, "configura")
        ' Dispose closes the window without setting a DialogResult.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Closes the window without writing anything, so the stored values stay as they were.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Dispose()
    End Sub
End Class
