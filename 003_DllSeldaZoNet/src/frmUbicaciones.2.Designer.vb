<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUbicaciones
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
    'Se puede modificar en el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUbicaciones))
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnModificar1 = New System.Windows.Forms.Button()
        Me.btnBorrar1 = New System.Windows.Forms.Button()
        Me.btnAgregar1 = New System.Windows.Forms.Button()
        Me.dtgAlmacenes = New System.Windows.Forms.DataGridView()
        Me.dtgPosiciones = New System.Windows.Forms.DataGridView()
        Me.btnVerPosic = New System.Windows.Forms.Button()
        Me.btnModificar2 = New System.Windows.Forms.Button()
        Me.btnBorrar2 = New System.Windows.Forms.Button()
        Me.btnAgregar2 = New System.Windows.Forms.Button()
        Me.btnCerrar = New System.Windows.Forms.Button()
        CType(Me.dtgAlmacenes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgPosiciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Location = New System.Drawing.Point(994, 12)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(34, 35)
        Me.btnCancelar.TabIndex = 12
        Me.btnCancelar.Text = "X"
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(948, 38)
        Me.lblTitulo.TabIndex = 14
        Me.lblTitulo.Text = "Ubicaciones de productos"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(45, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 25)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Almacenes"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(539, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(196, 25)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Posiciones/ubicación"
        '
        'btnModificar1
        '
        Me.btnModificar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnModificar1.BackColor = System.Drawing.Color.Gray
        Me.btnModificar1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnModificar1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModificar1.Image = CType(resources.GetObject("btnModificar1.Image"), System.Drawing.Image)
        Me.btnModificar1.Location = New System.Drawing.Point(209, 697)
        Me.btnModificar1.Name = "btnModificar1"
        Me.btnModificar1.Size = New System.Drawing.Size(55, 40)
        Me.btnModificar1.TabIndex = 24
        Me.btnModificar1.UseVisualStyleBackColor = False
        Me.btnModificar1.Visible = False
        '
        'btnBorrar1
        '
        Me.btnBorrar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBorrar1.BackColor = System.Drawing.Color.Gray
        Me.btnBorrar1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBorrar1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBorrar1.Image = CType(resources.GetObject("btnBorrar1.Image"), System.Drawing.Image)
        Me.btnBorrar1.Location = New System.Drawing.Point(130, 697)
        Me.btnBorrar1.Name = "btnBorrar1"
        Me.btnBorrar1.Size = New System.Drawing.Size(55, 40)
        Me.btnBorrar1.TabIndex = 23
        Me.btnBorrar1.UseVisualStyleBackColor = False
        Me.btnBorrar1.Visible = False
        '
        'btnAgregar1
        '
        Me.btnAgregar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAgregar1.BackColor = System.Drawing.Color.Gray
        Me.btnAgregar1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAgregar1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAgregar1.Image = CType(resources.GetObject("btnAgregar1.Image"), System.Drawing.Image)
        Me.btnAgregar1.Location = New System.Drawing.Point(50, 697)
        Me.btnAgregar1.Name = "btnAgregar1"
        Me.btnAgregar1.Size = New System.Drawing.Size(55, 40)
        Me.btnAgregar1.TabIndex = 22
        Me.btnAgregar1.UseVisualStyleBackColor = False
        Me.btnAgregar1.Visible = False
        '
        'dtgAlmacenes
        '
        Me.dtgAlmacenes.AllowUserToAddRows = False
        Me.dtgAlmacenes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgAlmacenes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgAlmacenes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgAlmacenes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dtgAlmacenes.Location = New System.Drawing.Point(31, 107)
        Me.dtgAlmacenes.Name = "dtgAlmacenes"
        Me.dtgAlmacenes.RowHeadersWidth = 51
        Me.dtgAlmacenes.RowTemplate.Height = 24
        Me.dtgAlmacenes.Size = New System.Drawing.Size(456, 558)
        Me.dtgAlmacenes.TabIndex = 25
        '
        'dtgPosiciones
        '
        Me.dtgPosiciones.AllowUserToAddRows = False
        Me.dtgPosiciones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgPosiciones.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgPosiciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgPosiciones.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dtgPosiciones.Location = New System.Drawing.Point(544, 107)
        Me.dtgPosiciones.Name = "dtgPosiciones"
        Me.dtgPosiciones.RowHeadersWidth = 51
        Me.dtgPosiciones.RowTemplate.Height = 24
        Me.dtgPosiciones.Size = New System.Drawing.Size(456, 558)
        Me.dtgPosiciones.TabIndex = 26
        '
        'btnVerPosic
        '
        Me.btnVerPosic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnVerPosic.BackColor = System.Drawing.Color.Gray
        Me.btnVerPosic.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnVerPosic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVerPosic.Image = CType(resources.GetObject("btnVerPosic.Image"), System.Drawing.Image)
        Me.btnVerPosic.Location = New System.Drawing.Point(432, 697)
        Me.btnVerPosic.Name = "btnVerPosic"
        Me.btnVerPosic.Size = New System.Drawing.Size(55, 40)
        Me.btnVerPosic.TabIndex = 27
        Me.btnVerPosic.UseVisualStyleBackColor = False
        Me.btnVerPosic.Visible = False
        '
        'btnModificar2
        '
        Me.btnModificar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnModificar2.BackColor = System.Drawing.Color.Gray
        Me.btnModificar2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnModificar2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModificar2.Image = CType(resources.GetObject("btnModificar2.Image"), System.Drawing.Image)
        Me.btnModificar2.Location = New System.Drawing.Point(703, 697)
        Me.btnModificar2.Name = "btnModificar2"
        Me.btnModificar2.Size = New System.Drawing.Size(55, 40)
        Me.btnModificar2.TabIndex = 30
        Me.btnModificar2.UseVisualStyleBackColor = False
        Me.btnModificar2.Visible = False
        '
        'btnBorrar2
        '
        Me.btnBorrar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBorrar2.BackColor = System.Drawing.Color.Gray
        Me.btnBorrar2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBorrar2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBorrar2.Image = CType(resources.GetObject("btnBorrar2.Image"), System.Drawing.Image)
        Me.btnBorrar2.Location = New System.Drawing.Point(624, 697)
        Me.btnBorrar2.Name = "btnBorrar2"
        Me.btnBorrar2.Size = New System.Drawing.Size(55, 40)
        Me.btnBorrar2.TabIndex = 29
        Me.btnBorrar2.UseVisualStyleBackColor = False
        Me.btnBorrar2.Visible = False
        '
        'btnAgregar2
        '
        Me.btnAgregar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAgregar2.BackColor = System.Drawing.Color.Gray
        Me.btnAgregar2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAgregar2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAgregar2.Image = CType(resources.GetObject("btnAgregar2.Image"), System.Drawing.Image)
        Me.btnAgregar2.Location = New System.Drawing.Point(544, 697)
        Me.btnAgregar2.Name = "btnAgregar2"
        Me.btnAgregar2.Size = New System.Drawing.Size(55, 40)
        Me.btnAgregar2.TabIndex = 28
        Me.btnAgregar2.UseVisualStyleBackColor = False
        Me.btnAgregar2.Visible = False
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.BackColor = System.Drawing.Color.Gray
        Me.btnCerrar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.Location = New System.Drawing.Point(945, 697)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(55, 40)
        Me.btnCerrar.TabIndex = 31
        Me.btnCerrar.Text = "X"
        Me.btnCerrar.UseVisualStyleBackColor = False
        Me.btnCerrar.Visible = False
        '
        'frmUbicaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1040, 761)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.btnModificar2)
        Me.Controls.Add(Me.btnBorrar2)
        Me.Controls.Add(Me.btnAgregar2)
        Me.Controls.Add(Me.btnVerPosic)
        Me.Controls.Add(Me.dtgPosiciones)
        Me.Controls.Add(Me.dtgAlmacenes)
        Me.Controls.Add(Me.btnModificar1)
        Me.Controls.Add(Me.btnBorrar1)
        Me.Controls.Add(Me.btnAgregar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.btnCancelar)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmUbicaciones"
        Me.Text = "Ubicación de productos"
        CType(Me.dtgAlmacenes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgPosiciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
