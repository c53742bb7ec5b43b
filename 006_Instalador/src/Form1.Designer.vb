<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ' Images are left blank: each picture is a plain coloured box. Tag holds its DameTexto number.
    Friend WithEvents grbAviso As GroupBox
    Friend WithEvents lblExplica As Label
    Friend WithEvents PictureBox1, PictureBox2, PictureBox3, PictureBox4, PictureBox5, PictureBox6,
        PictureBox7, PictureBox8, PictureBox9, PictureBox10, PictureBox11, PictureBox12 As PictureBox

    Private Function Caja(x As Integer, y As Integer, texto As Byte, visible As Boolean) As PictureBox
        Caja = New PictureBox With {.Location = New Point(x, y), .Size = New Size(48, 48), .Tag = texto,
            .Visible = visible, .BackColor = If(x < 80, Color.SteelBlue, Color.SeaGreen), .Cursor = Cursors.Hand}
        Controls.Add(Caja)
    End Function

    Private Sub InitializeComponent()
        ' Options column: start, server, terminal, install all, choose, auxiliary tool.
        PictureBox3 = Caja(20, 20, 3, True)
        PictureBox1 = Caja(20, 80, 1, False)
        PictureBox2 = Caja(20, 140, 2, False)
        PictureBox10 = Caja(20, 200, 4, False)
        PictureBox12 = Caja(20, 260, 12, False)
        PictureBox11 = Caja(20, 320, 5, False)
        ' Programs column: MySQL, SeldaZo, ODBC connector, Crystal Reports, CSD tool, PDFCreator.
        PictureBox4 = Caja(90, 20, 6, True)
        PictureBox5 = Caja(90, 80, 7, True)
        PictureBox6 = Caja(90, 140, 8, True)
        PictureBox7 = Caja(90, 200, 9, True)
        PictureBox8 = Caja(90, 260, 10, True)
        PictureBox9 = Caja(90, 320, 11, True)
        lblExplica = New Label With {.Location = New Point(160, 20), .Size = New Size(320, 100)}
        grbAviso = New GroupBox With {.Text = "Aviso", .Location = New Point(20, 385), .Size = New Size(460, 50), .Visible = False}
        grbAviso.Controls.Add(New Label With {.Text = "Instalando, espere a que termine...", .Location = New Point(10, 20), .AutoSize = True})
        Controls.AddRange({lblExplica, grbAviso})
        ClientSize = New Size(500, 450)
        Text = "Instalador"
    End Sub
End Class
