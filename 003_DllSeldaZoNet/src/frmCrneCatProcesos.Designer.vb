<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrneCatProcesos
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
        Me.dtgProcesos = New System.Windows.Forms.DataGridView
        Me.txtProceso = New System.Windows.Forms.TextBox
        Me.btnAgregar = New System.Windows.Forms.Button
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.btnCerrar = New System.Windows.Forms.Button
        CType(Me.dtgProcesos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 9)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(460, 30)
        Me.lblTitulo.Text = "Catálogo de procesos"
        '
        'dtgProcesos
        '
        Me.dtgProcesos.AllowUserToAddRows = False
        Me.dtgProcesos.AllowUserToDeleteRows = False
        Me.dtgProcesos.ReadOnly = True
        Me.dtgProcesos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgProcesos.Location = New System.Drawing.Point(12, 45)
        Me.dtgProcesos.Name = "dtgProcesos"
        Me.dtgProcesos.Size = New System.Drawing.Size(460, 300)
        Me.dtgProcesos.TabIndex = 0
        '
        'txtProceso
        '
        Me.txtProceso.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtProceso.Location = New System.Drawing.Point(12, 355)
        Me.txtProceso.MaxLength = 60
        Me.txtProceso.Name = "txtProceso"
        Me.txtProceso.Size = New System.Drawing.Size(250, 29)
        Me.txtProceso.TabIndex = 1
        '
        'btnAgregar
        '
        Me.btnAgregar.Location = New System.Drawing.Point(272, 355)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(95, 29)
        Me.btnAgregar.TabIndex = 2
        Me.btnAgregar.Text = "&Agregar"
        '
        'btnBorrar
        '
        Me.btnBorrar.Location = New System.Drawing.Point(377, 355)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(95, 29)
        Me.btnBorrar.TabIndex = 3
        Me.btnBorrar.Text = "&Borrar"
        '
        'btnCerrar
        '
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.Location = New System.Drawing.Point(377, 395)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(95, 29)
        Me.btnCerrar.TabIndex = 4
        Me.btnCerrar.Text = "&Cerrar"
        '
        'frmCrneCatProcesos
        '
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(484, 436)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.dtgProcesos)
        Me.Controls.Add(Me.txtProceso)
        Me.Controls.Add(Me.btnAgregar)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.btnCerrar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCrneCatProcesos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dtgProcesos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents dtgProcesos As System.Windows.Forms.DataGridView
    Friend WithEvents txtProceso As System.Windows.Forms.TextBox
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
End Class
