<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCatalogo
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitulo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtgListaClaves = New System.Windows.Forms.DataGridView
        Me.btnAgregar1 = New System.Windows.Forms.Button
        Me.btnModificar1 = New System.Windows.Forms.Button
        Me.btnBorrar1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnCerrar = New System.Windows.Forms.Button
        Me.pnlColores = New System.Windows.Forms.Panel
        Me.dtgSusReferenciasColors = New System.Windows.Forms.DataGridView
        Me.pnlTallas = New System.Windows.Forms.Panel
        Me.dtgSusReferenciasTallas = New System.Windows.Forms.DataGridView
        Me.btnSecuencia = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtInicial = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFinal = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtIncremento = New System.Windows.Forms.TextBox
        Me.btnCrear = New System.Windows.Forms.Button
        Me.btnAgregar2 = New System.Windows.Forms.Button
        Me.btnModificar2 = New System.Windows.Forms.Button
        Me.btnBorrar2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Location = New System.Drawing.Point(10, 5)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(760, 30)
        Me.lblTitulo.Text = "Catálogo de "
        Me.Controls.Add(Me.lblTitulo)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(370, 25)
        Me.Label1.Text = "Lista de "
        Me.Controls.Add(Me.Label1)
        '
        'dtgListaClaves
        '
        Me.dtgListaClaves.Location = New System.Drawing.Point(10, 70)
        Me.dtgListaClaves.Name = "dtgListaClaves"
        Me.dtgListaClaves.Size = New System.Drawing.Size(370, 400)
        Me.dtgListaClaves.AllowUserToAddRows = False
        Me.dtgListaClaves.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dtgListaClaves.RowHeadersVisible = False
        Me.Controls.Add(Me.dtgListaClaves)
        '
        'btnAgregar1
        '
        Me.btnAgregar1.Location = New System.Drawing.Point(10, 480)
        Me.btnAgregar1.Name = "btnAgregar1"
        Me.btnAgregar1.Size = New System.Drawing.Size(120, 35)
        Me.btnAgregar1.Text = "Agregar"
        Me.Controls.Add(Me.btnAgregar1)
        '
        'btnModificar1
        '
        Me.btnModificar1.Location = New System.Drawing.Point(135, 480)
        Me.btnModificar1.Name = "btnModificar1"
        Me.btnModificar1.Size = New System.Drawing.Size(120, 35)
        Me.btnModificar1.Text = "Modificar"
        Me.Controls.Add(Me.btnModificar1)
        '
        'btnBorrar1
        '
        Me.btnBorrar1.Location = New System.Drawing.Point(260, 480)
        Me.btnBorrar1.Name = "btnBorrar1"
        Me.btnBorrar1.Size = New System.Drawing.Size(120, 35)
        Me.btnBorrar1.Text = "Borrar"
        Me.Controls.Add(Me.btnBorrar1)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(390, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(300, 25)
        Me.Label2.Text = "Referencias"
        Me.Controls.Add(Me.Label2)
        '
        'btnCerrar
        '
        Me.btnCerrar.Location = New System.Drawing.Point(700, 38)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(70, 28)
        Me.btnCerrar.Text = "Cerrar"
        Me.Controls.Add(Me.btnCerrar)
        '
        'pnlColores
        '
        Me.pnlColores.Location = New System.Drawing.Point(390, 70)
        Me.pnlColores.Name = "pnlColores"
        Me.pnlColores.Size = New System.Drawing.Size(380, 400)
        Me.Controls.Add(Me.pnlColores)
        '
        'dtgSusReferenciasColors
        '
        Me.dtgSusReferenciasColors.Location = New System.Drawing.Point(0, 0)
        Me.dtgSusReferenciasColors.Name = "dtgSusReferenciasColors"
        Me.dtgSusReferenciasColors.Size = New System.Drawing.Size(380, 400)
        Me.dtgSusReferenciasColors.AllowUserToAddRows = False
        Me.dtgSusReferenciasColors.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dtgSusReferenciasColors.RowHeadersVisible = False
        Me.pnlColores.Controls.Add(Me.dtgSusReferenciasColors)
        '
        'pnlTallas
        '
        Me.pnlTallas.Location = New System.Drawing.Point(390, 70)
        Me.pnlTallas.Name = "pnlTallas"
        Me.pnlTallas.Size = New System.Drawing.Size(380, 400)
        Me.Controls.Add(Me.pnlTallas)
        '
        'dtgSusReferenciasTallas
        '
        Me.dtgSusReferenciasTallas.Location = New System.Drawing.Point(0, 0)
        Me.dtgSusReferenciasTallas.Name = "dtgSusReferenciasTallas"
        Me.dtgSusReferenciasTallas.Size = New System.Drawing.Size(380, 290)
        Me.dtgSusReferenciasTallas.AllowUserToAddRows = False
        Me.dtgSusReferenciasTallas.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dtgSusReferenciasTallas.RowHeadersVisible = False
        Me.pnlTallas.Controls.Add(Me.dtgSusReferenciasTallas)
        '
        'btnSecuencia
        '
        Me.btnSecuencia.Location = New System.Drawing.Point(0, 295)
        Me.btnSecuencia.Name = "btnSecuencia"
        Me.btnSecuencia.Size = New System.Drawing.Size(150, 30)
        Me.btnSecuencia.Text = "Secuencia"
        Me.pnlTallas.Controls.Add(Me.btnSecuencia)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(0, 335)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 25)
        Me.Label3.Text = "Inicial"
        Me.pnlTallas.Controls.Add(Me.Label3)
        '
        'txtInicial
        '
        Me.txtInicial.Location = New System.Drawing.Point(0, 362)
        Me.txtInicial.Name = "txtInicial"
        Me.txtInicial.Size = New System.Drawing.Size(70, 25)
        Me.pnlTallas.Controls.Add(Me.txtInicial)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(80, 335)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 25)
        Me.Label4.Text = "Final"
        Me.pnlTallas.Controls.Add(Me.Label4)
        '
        'txtFinal
        '
        Me.txtFinal.Location = New System.Drawing.Point(80, 362)
        Me.txtFinal.Name = "txtFinal"
        Me.txtFinal.Size = New System.Drawing.Size(70, 25)
        Me.pnlTallas.Controls.Add(Me.txtFinal)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(160, 335)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 25)
        Me.Label5.Text = "Incremento"
        Me.pnlTallas.Controls.Add(Me.Label5)
        '
        'txtIncremento
        '
        Me.txtIncremento.Location = New System.Drawing.Point(160, 362)
        Me.txtIncremento.Name = "txtIncremento"
        Me.txtIncremento.Size = New System.Drawing.Size(90, 25)
        Me.pnlTallas.Controls.Add(Me.txtIncremento)
        '
        'btnCrear
        '
        Me.btnCrear.Location = New System.Drawing.Point(260, 358)
        Me.btnCrear.Name = "btnCrear"
        Me.btnCrear.Size = New System.Drawing.Size(110, 30)
        Me.btnCrear.Text = "Crear"
        Me.pnlTallas.Controls.Add(Me.btnCrear)
        '
        'btnAgregar2
        '
        Me.btnAgregar2.Location = New System.Drawing.Point(390, 480)
        Me.btnAgregar2.Name = "btnAgregar2"
        Me.btnAgregar2.Size = New System.Drawing.Size(120, 35)
        Me.btnAgregar2.Text = "Agregar"
        Me.Controls.Add(Me.btnAgregar2)
        '
        'btnModificar2
        '
        Me.btnModificar2.Location = New System.Drawing.Point(515, 480)
        Me.btnModificar2.Name = "btnModificar2"
        Me.btnModificar2.Size = New System.Drawing.Size(120, 35)
        Me.btnModificar2.Text = "Modificar"
        Me.Controls.Add(Me.btnModificar2)
        '
        'btnBorrar2
        '
        Me.btnBorrar2.Location = New System.Drawing.Point(640, 480)
        Me.btnBorrar2.Name = "btnBorrar2"
        Me.btnBorrar2.Size = New System.Drawing.Size(120, 35)
        Me.btnBorrar2.Text = "Borrar"
        Me.Controls.Add(Me.btnBorrar2)
        '
        'frmCatalogo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 525)
        Me.Name = "frmCatalogo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Catálogo"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtgListaClaves As System.Windows.Forms.DataGridView
    Friend WithEvents btnAgregar1 As System.Windows.Forms.Button
    Friend WithEvents btnModificar1 As System.Windows.Forms.Button
    Friend WithEvents btnBorrar1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
    Friend WithEvents pnlColores As System.Windows.Forms.Panel
    Friend WithEvents dtgSusReferenciasColors As System.Windows.Forms.DataGridView
    Friend WithEvents pnlTallas As System.Windows.Forms.Panel
    Friend WithEvents dtgSusReferenciasTallas As System.Windows.Forms.DataGridView
    Friend WithEvents btnSecuencia As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtInicial As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFinal As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtIncremento As System.Windows.Forms.TextBox
    Friend WithEvents btnCrear As System.Windows.Forms.Button
    Friend WithEvents btnAgregar2 As System.Windows.Forms.Button
    Friend WithEvents btnModificar2 As System.Windows.Forms.Button
    Friend WithEvents btnBorrar2 As System.Windows.Forms.Button
End Class
