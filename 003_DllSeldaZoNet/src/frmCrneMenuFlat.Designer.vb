<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrneMenuFlat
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
        Me.panelCompleto = New System.Windows.Forms.Panel
        Me.pnlContenedor = New System.Windows.Forms.Panel
        Me.pnlPrincipal = New System.Windows.Forms.Panel
        Me.pnlLogo = New System.Windows.Forms.Panel
        Me.lblTitulo = New System.Windows.Forms.Label
        Me.panelCompleto.SuspendLayout()
        Me.pnlPrincipal.SuspendLayout()
        Me.pnlLogo.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelCompleto
        '
        Me.panelCompleto.Controls.Add(Me.pnlContenedor)
        Me.panelCompleto.Controls.Add(Me.pnlPrincipal)
        Me.panelCompleto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelCompleto.Name = "panelCompleto"
        '
        'pnlContenedor
        '
        Me.pnlContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContenedor.Name = "pnlContenedor"
        '
        'pnlPrincipal
        '
        Me.pnlPrincipal.BackColor = System.Drawing.Color.FromArgb(45, 45, 48)
        Me.pnlPrincipal.Controls.Add(Me.pnlLogo)
        Me.pnlPrincipal.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPrincipal.Name = "pnlPrincipal"
        Me.pnlPrincipal.Size = New System.Drawing.Size(220, 794)
        '
        'pnlLogo
        '
        Me.pnlLogo.Controls.Add(Me.lblTitulo)
        Me.pnlLogo.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogo.Name = "pnlLogo"
        Me.pnlLogo.Size = New System.Drawing.Size(220, 60)
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Text = "Procesos de carne"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmCrneMenuFlat
        '
        Me.ClientSize = New System.Drawing.Size(1424, 794)
        Me.Controls.Add(Me.panelCompleto)
        Me.Name = "frmCrneMenuFlat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Procesos de carne"
        Me.panelCompleto.ResumeLayout(False)
        Me.pnlPrincipal.ResumeLayout(False)
        Me.pnlLogo.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents panelCompleto As System.Windows.Forms.Panel
    Friend WithEvents pnlContenedor As System.Windows.Forms.Panel
    Friend WithEvents pnlPrincipal As System.Windows.Forms.Panel
    Friend WithEvents pnlLogo As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
End Class
