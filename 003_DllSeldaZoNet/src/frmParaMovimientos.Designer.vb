<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParaMovimientos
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
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.cmbColores = New System.Windows.Forms.ComboBox()
        Me.cmbTallas = New System.Windows.Forms.ComboBox()
        Me.chkColores = New System.Windows.Forms.CheckBox()
        Me.chkTallas = New System.Windows.Forms.CheckBox()
        Me.chkLotes = New System.Windows.Forms.CheckBox()
        Me.chkSeries = New System.Windows.Forms.CheckBox()
        Me.chkPedimentos = New System.Windows.Forms.CheckBox()
        Me.btnVerColores = New System.Windows.Forms.Button()
        Me.btnVerTallas = New System.Windows.Forms.Button()
        Me.btnVerLotes = New System.Windows.Forms.Button()
        Me.btnVerSeries = New System.Windows.Forms.Button()
        Me.btnVerPedimentos = New System.Windows.Forms.Button()
        Me.dtgReja = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSumaExist = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblExistencia = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDiferencia = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbAlmacenes = New System.Windows.Forms.ComboBox()
        Me.cmbPosiciones = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblEnLaReja = New System.Windows.Forms.Label()
        Me.btnReubicar = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        CType(Me.dtgReja, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Location = New System.Drawing.Point(1288, 12)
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
        Me.lblTitulo.Size = New System.Drawing.Size(1270, 38)
        Me.lblTitulo.TabIndex = 13
        Me.lblTitulo.Text = "Del producto"
        '
        'cmbColores
        '
        Me.cmbColores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColores.Enabled = False
        Me.cmbColores.FormattingEnabled = True
        Me.cmbColores.Location = New System.Drawing.Point(53, 113)
        Me.cmbColores.Name = "cmbColores"
        Me.cmbColores.Size = New System.Drawing.Size(416, 28)
        Me.cmbColores.TabIndex = 2
        '
        'cmbTallas
        '
        Me.cmbTallas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTallas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTallas.Enabled = False
        Me.cmbTallas.FormattingEnabled = True
        Me.cmbTallas.Location = New System.Drawing.Point(509, 113)
        Me.cmbTallas.Name = "cmbTallas"
        Me.cmbTallas.Size = New System.Drawing.Size(416, 28)
        Me.cmbTallas.TabIndex = 4
        '
        'chkColores
        '
        Me.chkColores.AutoSize = True
        Me.chkColores.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkColores.Location = New System.Drawing.Point(53, 70)
        Me.chkColores.Name = "chkColores"
        Me.chkColores.Size = New System.Drawing.Size(102, 29)
        Me.chkColores.TabIndex = 1
        Me.chkColores.Text = "Colores"
        Me.chkColores.UseVisualStyleBackColor = True
        '
        'chkTallas
        '
        Me.chkTallas.AutoSize = True
        Me.chkTallas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTallas.Location = New System.Drawing.Point(509, 70)
        Me.chkTallas.Name = "chkTallas"
        Me.chkTallas.Size = New System.Drawing.Size(87, 29)
        Me.chkTallas.TabIndex = 3
        Me.chkTallas.Text = "Tallas"
        Me.chkTallas.UseVisualStyleBackColor = True
        '
        'chkLotes
        '
        Me.chkLotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkLotes.AutoSize = True
        Me.chkLotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLotes.Location = New System.Drawing.Point(961, 69)
        Me.chkLotes.Name = "chkLotes"
        Me.chkLotes.Size = New System.Drawing.Size(82, 29)
        Me.chkLotes.TabIndex = 5
        Me.chkLotes.Text = "Lotes"
        Me.chkLotes.UseVisualStyleBackColor = True
        '
        'chkSeries
        '
        Me.chkSeries.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSeries.AutoSize = True
        Me.chkSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeries.Location = New System.Drawing.Point(1079, 69)
        Me.chkSeries.Name = "chkSeries"
        Me.chkSeries.Size = New System.Drawing.Size(90, 29)
        Me.chkSeries.TabIndex = 6
        Me.chkSeries.Text = "Series"
        Me.chkSeries.UseVisualStyleBackColor = True
        '
        'chkPedimentos
        '
        Me.chkPedimentos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPedimentos.AutoSize = True
        Me.chkPedimentos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPedimentos.Location = New System.Drawing.Point(1190, 70)
        Me.chkPedimentos.Name = "chkPedimentos"
        Me.chkPedimentos.Size = New System.Drawing.Size(137, 29)
        Me.chkPedimentos.TabIndex = 7
        Me.chkPedimentos.Text = "Pedimentos"
        Me.chkPedimentos.UseVisualStyleBackColor = True
        '
        'btnVerColores
        '
        Me.btnVerColores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVerColores.Location = New System.Drawing.Point(183, 70)
        Me.btnVerColores.Name = "btnVerColores"
        Me.btnVerColores.Size = New System.Drawing.Size(75, 31)
        Me.btnVerColores.TabIndex = 20
        Me.btnVerColores.Text = "Ver"
        Me.btnVerColores.UseVisualStyleBackColor = True
        '
        'btnVerTallas
        '
        Me.btnVerTallas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVerTallas.Location = New System.Drawing.Point(628, 70)
        Me.btnVerTallas.Name = "btnVerTallas"
        Me.btnVerTallas.Size = New System.Drawing.Size(75, 31)
        Me.btnVerTallas.TabIndex = 21
        Me.btnVerTallas.Text = "Ver"
        Me.btnVerTallas.UseVisualStyleBackColor = True
        '
        'btnVerLotes
        '
        Me.btnVerLotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerLotes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVerLotes.Location = New System.Drawing.Point(961, 110)
        Me.btnVerLotes.Name = "btnVerLotes"
        Me.btnVerLotes.Size = New System.Drawing.Size(75, 31)
        Me.btnVerLotes.TabIndex = 22
        Me.btnVerLotes.Text = "Ver"
        Me.btnVerLotes.UseVisualStyleBackColor = True
        '
        'btnVerSeries
        '
        Me.btnVerSeries.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVerSeries.Location = New System.Drawing.Point(1079, 110)
        Me.btnVerSeries.Name = "btnVerSeries"
        Me.btnVerSeries.Size = New System.Drawing.Size(75, 31)
        Me.btnVerSeries.TabIndex = 23
        Me.btnVerSeries.Text = "Ver"
        Me.btnVerSeries.UseVisualStyleBackColor = True
        '
        'btnVerPedimentos
        '
        Me.btnVerPedimentos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerPedimentos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVerPedimentos.Location = New System.Drawing.Point(1190, 111)
        Me.btnVerPedimentos.Name = "btnVerPedimentos"
        Me.btnVerPedimentos.Size = New System.Drawing.Size(75, 31)
        Me.btnVerPedimentos.TabIndex = 24
        Me.btnVerPedimentos.Text = "Ver"
        Me.btnVerPedimentos.UseVisualStyleBackColor = True
        '
        'dtgReja
        '
        Me.dtgReja.AllowUserToAddRows = False
        Me.dtgReja.AllowUserToDeleteRows = False
        Me.dtgReja.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dtgReja.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgReja.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dtgReja.Location = New System.Drawing.Point(18, 182)
        Me.dtgReja.Name = "dtgReja"
        Me.dtgReja.RowHeadersWidth = 51
        Me.dtgReja.RowTemplate.Height = 24
        Me.dtgReja.Size = New System.Drawing.Size(1291, 455)
        Me.dtgReja.TabIndex = 25
        Me.dtgReja.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 689)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(199, 54)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Suma de existencias totales:"
        '
        'lblSumaExist
        '
        Me.lblSumaExist.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumaExist.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSumaExist.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumaExist.Location = New System.Drawing.Point(313, 703)
        Me.lblSumaExist.Name = "lblSumaExist"
        Me.lblSumaExist.Size = New System.Drawing.Size(149, 40)
        Me.lblSumaExist.TabIndex = 27
        Me.lblSumaExist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(488, 689)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 56)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Existencia actual del producto:"
        '
        'lblExistencia
        '
        Me.lblExistencia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExistencia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExistencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExistencia.Location = New System.Drawing.Point(679, 703)
        Me.lblExistencia.Name = "lblExistencia"
        Me.lblExistencia.Size = New System.Drawing.Size(149, 40)
        Me.lblExistencia.TabIndex = 29
        Me.lblExistencia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(849, 703)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 25)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Diferencia:"
        '
        'lblDiferencia
        '
        Me.lblDiferencia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDiferencia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiferencia.Location = New System.Drawing.Point(962, 703)
        Me.lblDiferencia.Name = "lblDiferencia"
        Me.lblDiferencia.Size = New System.Drawing.Size(149, 40)
        Me.lblDiferencia.TabIndex = 31
        Me.lblDiferencia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 25)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Almacén"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(663, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 25)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Posición"
        Me.Label5.Visible = False
        '
        'cmbAlmacenes
        '
        Me.cmbAlmacenes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlmacenes.FormattingEnabled = True
        Me.cmbAlmacenes.Location = New System.Drawing.Point(108, 147)
        Me.cmbAlmacenes.Name = "cmbAlmacenes"
        Me.cmbAlmacenes.Size = New System.Drawing.Size(513, 28)
        Me.cmbAlmacenes.TabIndex = 34
        Me.cmbAlmacenes.Visible = False
        '
        'cmbPosiciones
        '
        Me.cmbPosiciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPosiciones.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosiciones.FormattingEnabled = True
        Me.cmbPosiciones.Location = New System.Drawing.Point(769, 148)
        Me.cmbPosiciones.Name = "cmbPosiciones"
        Me.cmbPosiciones.Size = New System.Drawing.Size(535, 28)
        Me.cmbPosiciones.TabIndex = 35
        Me.cmbPosiciones.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(31, 656)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(197, 25)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Suma de cantidades:"
        '
        'lblEnLaReja
        '
        Me.lblEnLaReja.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEnLaReja.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnLaReja.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnLaReja.Location = New System.Drawing.Point(313, 656)
        Me.lblEnLaReja.Name = "lblEnLaReja"
        Me.lblEnLaReja.Size = New System.Drawing.Size(149, 40)
        Me.lblEnLaReja.TabIndex = 38
        Me.lblEnLaReja.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnReubicar
        '
        Me.btnReubicar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReubicar.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnReubicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReubicar.Location = New System.Drawing.Point(1199, 672)
        Me.btnReubicar.Name = "btnReubicar"
        Me.btnReubicar.Size = New System.Drawing.Size(111, 40)
        Me.btnReubicar.TabIndex = 39
        Me.btnReubicar.Text = "Reubicar"
        Me.btnReubicar.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(488, 651)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(162, 25)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "INSERT: agregar"
        '
        'frmParaMovimientos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1334, 757)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnReubicar)
        Me.Controls.Add(Me.lblEnLaReja)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbPosiciones)
        Me.Controls.Add(Me.cmbAlmacenes)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblDiferencia)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblExistencia)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSumaExist)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtgReja)
        Me.Controls.Add(Me.btnVerPedimentos)
        Me.Controls.Add(Me.btnVerSeries)
        Me.Controls.Add(Me.btnVerLotes)
        Me.Controls.Add(Me.btnVerTallas)
        Me.Controls.Add(Me.btnVerColores)
        Me.Controls.Add(Me.chkPedimentos)
        Me.Controls.Add(Me.chkSeries)
        Me.Controls.Add(Me.chkLotes)
        Me.Controls.Add(Me.chkTallas)
        Me.Controls.Add(Me.chkColores)
        Me.Controls.Add(Me.cmbTallas)
        Me.Controls.Add(Me.cmbColores)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.btnCancelar)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmParaMovimientos"
        Me.Text = "Form1"
        CType(Me.dtgReja, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmbColores As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTallas As System.Windows.Forms.ComboBox
    Friend WithEvents chkColores As System.Windows.Forms.CheckBox
    Friend WithEvents chkTallas As System.Windows.Forms.CheckBox
    Friend WithEvents chkLotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkSeries As System.Windows.Forms.CheckBox
    Friend WithEvents chkPedimentos As System.Windows.Forms.CheckBox
    Friend WithEvents btnVerColores As System.Windows.Forms.Button
    Friend WithEvents btnVerTallas As System.Windows.Forms.Button
    Friend WithEvents btnVerLotes As System.Windows.Forms.Button
    Friend WithEvents btnVerSeries As System.Windows.Forms.Button
    Friend WithEvents btnVerPedimentos As System.Windows.Forms.Button
    Friend WithEvents dtgReja As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSumaExist As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblExistencia As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDiferencia As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbAlmacenes As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPosiciones As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblEnLaReja As System.Windows.Forms.Label
    Friend WithEvents btnReubicar As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
