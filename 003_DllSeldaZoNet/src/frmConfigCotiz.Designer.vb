<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigCotiz
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkWADsk = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtClave = New System.Windows.Forms.TextBox()
        Me.txtDescrip = New System.Windows.Forms.TextBox()
        Me.txtExistencia = New System.Windows.Forms.TextBox()
        Me.txtCosto = New System.Windows.Forms.TextBox()
        Me.txtPrecio1 = New System.Windows.Forms.TextBox()
        Me.txtPrecio2 = New System.Windows.Forms.TextBox()
        Me.txtPrecio3 = New System.Windows.Forms.TextBox()
        Me.txtPrecio4 = New System.Windows.Forms.TextBox()
        Me.txtPrecio5 = New System.Windows.Forms.TextBox()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.txtMedida = New System.Windows.Forms.TextBox()
        Me.txtUbicacion = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.txtElPrecio = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.chkUsarDatos = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(940, 46)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Configuración para cotizaciones"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGrabar
        '
        Me.btnGrabar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGrabar.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnGrabar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGrabar.Location = New System.Drawing.Point(782, 559)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(137, 55)
        Me.btnGrabar.TabIndex = 3
        Me.btnGrabar.Text = "Grabar"
        Me.btnGrabar.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Location = New System.Drawing.Point(550, 559)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(137, 55)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(510, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Datos a mostrar. Indique el orden (CERO = el dato no se muestra):"
        '
        'chkWADsk
        '
        Me.chkWADsk.AutoSize = True
        Me.chkWADsk.CheckAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkWADsk.Location = New System.Drawing.Point(608, 477)
        Me.chkWADsk.Name = "chkWADsk"
        Me.chkWADsk.Size = New System.Drawing.Size(247, 24)
        Me.chkWADsk.TabIndex = 18
        Me.chkWADsk.Text = "Usar WhatsApp de escritorio"
        Me.chkWADsk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkWADsk.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(104, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 20)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Clave:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(104, 202)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 20)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Descripción:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(104, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(141, 20)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Existencia actual:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(104, 290)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 20)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Costo:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(104, 341)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 20)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Precio de venta 1:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(104, 389)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 20)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Precio de venta 2:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(104, 437)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 20)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Precio de venta 3:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(104, 490)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 20)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Precio de venta 4:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(106, 541)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 20)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Precio de venta 5:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(604, 164)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 20)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Marca:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(604, 202)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(148, 20)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Unidad de medida:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(604, 240)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 20)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Ubicación:"
        '
        'txtClave
        '
        Me.txtClave.Location = New System.Drawing.Point(292, 161)
        Me.txtClave.MaxLength = 2
        Me.txtClave.Name = "txtClave"
        Me.txtClave.Size = New System.Drawing.Size(54, 27)
        Me.txtClave.TabIndex = 31
        Me.txtClave.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescrip
        '
        Me.txtDescrip.Location = New System.Drawing.Point(292, 199)
        Me.txtDescrip.MaxLength = 2
        Me.txtDescrip.Name = "txtDescrip"
        Me.txtDescrip.Size = New System.Drawing.Size(54, 27)
        Me.txtDescrip.TabIndex = 32
        Me.txtDescrip.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExistencia
        '
        Me.txtExistencia.Location = New System.Drawing.Point(292, 237)
        Me.txtExistencia.MaxLength = 2
        Me.txtExistencia.Name = "txtExistencia"
        Me.txtExistencia.Size = New System.Drawing.Size(54, 27)
        Me.txtExistencia.TabIndex = 33
        Me.txtExistencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCosto
        '
        Me.txtCosto.Location = New System.Drawing.Point(292, 287)
        Me.txtCosto.MaxLength = 2
        Me.txtCosto.Name = "txtCosto"
        Me.txtCosto.Size = New System.Drawing.Size(54, 27)
        Me.txtCosto.TabIndex = 34
        Me.txtCosto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrecio1
        '
        Me.txtPrecio1.Location = New System.Drawing.Point(292, 338)
        Me.txtPrecio1.MaxLength = 2
        Me.txtPrecio1.Name = "txtPrecio1"
        Me.txtPrecio1.Size = New System.Drawing.Size(54, 27)
        Me.txtPrecio1.TabIndex = 35
        Me.txtPrecio1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrecio2
        '
        Me.txtPrecio2.Location = New System.Drawing.Point(292, 386)
        Me.txtPrecio2.MaxLength = 2
        Me.txtPrecio2.Name = "txtPrecio2"
        Me.txtPrecio2.Size = New System.Drawing.Size(54, 27)
        Me.txtPrecio2.TabIndex = 36
        Me.txtPrecio2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrecio3
        '
        Me.txtPrecio3.Location = New System.Drawing.Point(292, 434)
        Me.txtPrecio3.MaxLength = 2
        Me.txtPrecio3.Name = "txtPrecio3"
        Me.txtPrecio3.Size = New System.Drawing.Size(54, 27)
        Me.txtPrecio3.TabIndex = 37
        Me.txtPrecio3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrecio4
        '
        Me.txtPrecio4.Location = New System.Drawing.Point(292, 487)
        Me.txtPrecio4.MaxLength = 2
        Me.txtPrecio4.Name = "txtPrecio4"
        Me.txtPrecio4.Size = New System.Drawing.Size(54, 27)
        Me.txtPrecio4.TabIndex = 38
        Me.txtPrecio4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrecio5
        '
        Me.txtPrecio5.Location = New System.Drawing.Point(292, 538)
        Me.txtPrecio5.MaxLength = 2
        Me.txtPrecio5.Name = "txtPrecio5"
        Me.txtPrecio5.Size = New System.Drawing.Size(54, 27)
        Me.txtPrecio5.TabIndex = 39
        Me.txtPrecio5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMarca
        '
        Me.txtMarca.Location = New System.Drawing.Point(782, 157)
        Me.txtMarca.MaxLength = 2
        Me.txtMarca.Name = "txtMarca"
        Me.txtMarca.Size = New System.Drawing.Size(54, 27)
        Me.txtMarca.TabIndex = 40
        Me.txtMarca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMedida
        '
        Me.txtMedida.Location = New System.Drawing.Point(782, 195)
        Me.txtMedida.MaxLength = 2
        Me.txtMedida.Name = "txtMedida"
        Me.txtMedida.Size = New System.Drawing.Size(54, 27)
        Me.txtMedida.TabIndex = 41
        Me.txtMedida.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUbicacion
        '
        Me.txtUbicacion.Location = New System.Drawing.Point(782, 237)
        Me.txtUbicacion.MaxLength = 2
        Me.txtUbicacion.Name = "txtUbicacion"
        Me.txtUbicacion.Size = New System.Drawing.Size(54, 27)
        Me.txtUbicacion.TabIndex = 42
        Me.txtUbicacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(604, 290)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(149, 20)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "Cantidad a vender:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(604, 341)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(130, 20)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "Precio de venta:"
        '
        'txtCantidad
        '
        Me.txtCantidad.Location = New System.Drawing.Point(782, 287)
        Me.txtCantidad.MaxLength = 2
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.Size = New System.Drawing.Size(54, 27)
        Me.txtCantidad.TabIndex = 45
        Me.txtCantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtElPrecio
        '
        Me.txtElPrecio.Location = New System.Drawing.Point(782, 334)
        Me.txtElPrecio.MaxLength = 2
        Me.txtElPrecio.Name = "txtElPrecio"
        Me.txtElPrecio.Size = New System.Drawing.Size(54, 27)
        Me.txtElPrecio.TabIndex = 46
        Me.txtElPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(604, 389)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 20)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "Importe:"
        '
        'txtImporte
        '
        Me.txtImporte.Location = New System.Drawing.Point(782, 386)
        Me.txtImporte.MaxLength = 2
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(54, 27)
        Me.txtImporte.TabIndex = 48
        Me.txtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkUsarDatos
        '
        Me.chkUsarDatos.AutoSize = True
        Me.chkUsarDatos.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkUsarDatos.Location = New System.Drawing.Point(110, 116)
        Me.chkUsarDatos.Name = "chkUsarDatos"
        Me.chkUsarDatos.Size = New System.Drawing.Size(359, 24)
        Me.chkUsarDatos.TabIndex = 49
        Me.chkUsarDatos.Text = "Mostrar datos de productos en cotizaciones"
        Me.chkUsarDatos.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkUsarDatos.UseVisualStyleBackColor = True
        '
        'frmConfigCotiz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(967, 626)
        Me.Controls.Add(Me.chkUsarDatos)
        Me.Controls.Add(Me.txtImporte)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtElPrecio)
        Me.Controls.Add(Me.txtCantidad)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtUbicacion)
        Me.Controls.Add(Me.txtMedida)
        Me.Controls.Add(Me.txtMarca)
        Me.Controls.Add(Me.txtPrecio5)
        Me.Controls.Add(Me.txtPrecio4)
        Me.Controls.Add(Me.txtPrecio3)
        Me.Controls.Add(Me.txtPrecio2)
        Me.Controls.Add(Me.txtPrecio1)
        Me.Controls.Add(Me.txtCosto)
        Me.Controls.Add(Me.txtExistencia)
        Me.Controls.Add(Me.txtDescrip)
        Me.Controls.Add(Me.txtClave)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkWADsk)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfigCotiz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración para cotizaciones"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkWADsk As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtClave As System.Windows.Forms.TextBox
    Friend WithEvents txtDescrip As System.Windows.Forms.TextBox
    Friend WithEvents txtExistencia As System.Windows.Forms.TextBox
    Friend WithEvents txtCosto As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecio1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecio2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecio3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecio4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecio5 As System.Windows.Forms.TextBox
    Friend WithEvents txtMarca As System.Windows.Forms.TextBox
    Friend WithEvents txtMedida As System.Windows.Forms.TextBox
    Friend WithEvents txtUbicacion As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents txtElPrecio As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents chkUsarDatos As System.Windows.Forms.CheckBox
End Class
