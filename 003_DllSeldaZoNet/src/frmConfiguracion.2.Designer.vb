<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfiguracion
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkColores = New System.Windows.Forms.CheckBox
        Me.chkTallas = New System.Windows.Forms.CheckBox
        Me.chkLotes = New System.Windows.Forms.CheckBox
        Me.chkSeries = New System.Windows.Forms.CheckBox
        Me.chkPedimentos = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkCadLotes = New System.Windows.Forms.CheckBox
        Me.chkCadSeries = New System.Windows.Forms.CheckBox
        Me.chkCadPedimentos = New System.Windows.Forms.CheckBox
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkPosiciones = New System.Windows.Forms.CheckBox
        Me.chkAlmacenes = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGrabar
        '
        Me.btnGrabar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGrabar.BackColor = System.Drawing.Color.Gray
        Me.btnGrabar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnGrabar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGrabar.Location = New System.Drawing.Point(932, 611)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(137, 55)
        Me.btnGrabar.TabIndex = 0
        Me.btnGrabar.Text = "Grabar"
        Me.btnGrabar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1128, 46)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Configuración de referencias y existencias externas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkColores
        '
        Me.chkColores.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkColores.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkColores.Location = New System.Drawing.Point(61, 142)
        Me.chkColores.Name = "chkColores"
        Me.chkColores.Size = New System.Drawing.Size(243, 33)
        Me.chkColores.TabIndex = 0
        Me.chkColores.Text = "Colores"
        Me.chkColores.UseVisualStyleBackColor = True
        '
        'chkTallas
        '
        Me.chkTallas.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTallas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTallas.Location = New System.Drawing.Point(61, 199)
        Me.chkTallas.Name = "chkTallas"
        Me.chkTallas.Size = New System.Drawing.Size(243, 33)
        Me.chkTallas.TabIndex = 1
        Me.chkTallas.Text = "Tallas"
        Me.chkTallas.UseVisualStyleBackColor = True
        '
        'chkLotes
        '
        Me.chkLotes.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLotes.Location = New System.Drawing.Point(61, 258)
        Me.chkLotes.Name = "chkLotes"
        Me.chkLotes.Size = New System.Drawing.Size(243, 33)
        Me.chkLotes.TabIndex = 2
        Me.chkLotes.Text = "Lotes"
        Me.chkLotes.UseVisualStyleBackColor = True
        '
        'chkSeries
        '
        Me.chkSeries.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeries.Location = New System.Drawing.Point(61, 318)
        Me.chkSeries.Name = "chkSeries"
        Me.chkSeries.Size = New System.Drawing.Size(243, 33)
        Me.chkSeries.TabIndex = 3
        Me.chkSeries.Text = "Series"
        Me.chkSeries.UseVisualStyleBackColor = True
        '
        'chkPedimentos
        '
        Me.chkPedimentos.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPedimentos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPedimentos.Location = New System.Drawing.Point(61, 374)
        Me.chkPedimentos.Name = "chkPedimentos"
        Me.chkPedimentos.Size = New System.Drawing.Size(243, 33)
        Me.chkPedimentos.TabIndex = 4
        Me.chkPedimentos.Text = "Pedimentos"
        Me.chkPedimentos.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(57, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(215, 30)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Tipo de referencia"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(278, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 30)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Usar"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(428, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(210, 30)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Maneja Caducidad"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCadLotes
        '
        Me.chkCadLotes.AutoSize = True
        Me.chkCadLotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCadLotes.Location = New System.Drawing.Point(469, 267)
        Me.chkCadLotes.Name = "chkCadLotes"
        Me.chkCadLotes.Size = New System.Drawing.Size(18, 17)
        Me.chkCadLotes.TabIndex = 5
        Me.chkCadLotes.UseVisualStyleBackColor = True
        '
        'chkCadSeries
        '
        Me.chkCadSeries.AutoSize = True
        Me.chkCadSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCadSeries.Location = New System.Drawing.Point(469, 327)
        Me.chkCadSeries.Name = "chkCadSeries"
        Me.chkCadSeries.Size = New System.Drawing.Size(18, 17)
        Me.chkCadSeries.TabIndex = 6
        Me.chkCadSeries.UseVisualStyleBackColor = True
        '
        'chkCadPedimentos
        '
        Me.chkCadPedimentos.AutoSize = True
        Me.chkCadPedimentos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCadPedimentos.Location = New System.Drawing.Point(469, 383)
        Me.chkCadPedimentos.Name = "chkCadPedimentos"
        Me.chkCadPedimentos.Size = New System.Drawing.Size(18, 17)
        Me.chkCadPedimentos.TabIndex = 7
        Me.chkCadPedimentos.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.Color.Gray
        Me.btnCancelar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Location = New System.Drawing.Point(585, 611)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(137, 55)
        Me.btnCancelar.TabIndex = 10
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(650, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(228, 25)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Se maneja por catálogos"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(650, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(228, 25)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Se maneja por catálogos"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(650, 263)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(157, 25)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Es lista dinámica"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(650, 323)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(157, 25)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Es lista dinámica"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(650, 379)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(157, 25)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Es lista dinámica"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(644, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(223, 30)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Tipo de lista"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPosiciones)
        Me.GroupBox1.Controls.Add(Me.chkAlmacenes)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(62, 451)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1007, 85)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ubicaciones de mercancía"
        '
        'chkPosiciones
        '
        Me.chkPosiciones.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPosiciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPosiciones.Location = New System.Drawing.Point(523, 26)
        Me.chkPosiciones.Name = "chkPosiciones"
        Me.chkPosiciones.Size = New System.Drawing.Size(255, 33)
        Me.chkPosiciones.TabIndex = 6
        Me.chkPosiciones.Text = "Posiciones/ubicaciones"
        Me.chkPosiciones.UseVisualStyleBackColor = True
        '
        'chkAlmacenes
        '
        Me.chkAlmacenes.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlmacenes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlmacenes.Location = New System.Drawing.Point(131, 26)
        Me.chkAlmacenes.Name = "chkAlmacenes"
        Me.chkAlmacenes.Size = New System.Drawing.Size(162, 33)
        Me.chkAlmacenes.TabIndex = 5
        Me.chkAlmacenes.Text = "Almacenes"
        Me.chkAlmacenes.UseVisualStyleBackColor = True
        '
        'frmConfiguracion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1133, 692)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.chkCadPedimentos)
        Me.Controls.Add(Me.chkCadSeries)
        Me.Controls.Add(Me.chkCadLotes)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkPedimentos)
        Me.Controls.Add(Me.chkSeries)
        Me.Controls.Add(Me.chkLotes)
        Me.Controls.Add(Me.chkTallas)
        Me.Controls.Add(Me.chkColores)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnGrabar)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfiguracion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
