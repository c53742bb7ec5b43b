''' <summary>
''' Runs the installer's steps from picture-box clicks. PictureBox3 reveals the server choice
''' (PictureBox1), the terminal choice (PictureBox2) and PictureBox11. Choosing one records
''' blServidor and reveals PictureBox10 and PictureBox12. PictureBox10 runs the installers of
''' PictureBox4 to PictureBox9 in turn. Hovering over any picture box shows its text from DameTexto.
''' </summary>
Public Class Form1
    Private ReadOnly aux As New Auxiliar
    ''' <summary>
    ''' Stays False until PictureBox1 or PictureBox2 is clicked, so until then PictureBox10 skips
    ''' PictureBox4.
    ''' </summary>
    Private blServidor As Boolean
    ' Installers beside the program, in its folder Programas, by DameTexto number 5 to 11.
    Private ReadOnly Instaladores() As String = {"HerramientaBD.exe", "MySQL.msi", "SeldaZo.exe", "ConectorODBC.msi", "CrystalReports.msi", "OpenSSL.exe", "PDFCreator.exe"}

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        aux.LosProgsRestantes(False, False)
    End Sub

    Private Sub Explica(sender As Object, e As EventArgs) Handles PictureBox1.MouseEnter, PictureBox2.MouseEnter,
            PictureBox3.MouseEnter, PictureBox4.MouseEnter, PictureBox5.MouseEnter, PictureBox6.MouseEnter, PictureBox7.MouseEnter,
            PictureBox8.MouseEnter, PictureBox9.MouseEnter, PictureBox10.MouseEnter, PictureBox11.MouseEnter, PictureBox12.MouseEnter
        ' Both sender and its Tag are late bound; DameTexto receives both.
        lblExplica.Text = aux.DameTexto(sender.Tag, sender)
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        PictureBox1.Visible = True
        PictureBox2.Visible = True
        PictureBox11.Visible = True
    End Sub

    ' Server or terminal: the terminal leaves out the database engine.
    Private Sub Opcion_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click, PictureBox2.Click
        ' PictureBox1 means server; the other sender handled here, PictureBox2, means terminal.
        blServidor = sender Is PictureBox1
        PictureBox10.Visible = True
        PictureBox12.Visible = True
        aux.LosProgsRestantes(blServidor, False)
    End Sub

    Private Sub PictureBox12_Click(sender As Object, e As EventArgs) Handles PictureBox12.Click
        aux.LosProgsRestantes(blServidor, True)
    End Sub

    Private Sub PictureBox10_Click(sender As Object, e As EventArgs) Handles PictureBox10.Click
        For Each pb In {PictureBox4, PictureBox5, PictureBox6, PictureBox7, PictureBox8, PictureBox9}
            ' PictureBox4 runs only for a server; the other five run in the listed order either
            ' way.
            If pb IsNot PictureBox4 OrElse blServidor Then Instala(pb, Nothing)
        Next
    End Sub

    Private Sub Instala(sender As Object, e As EventArgs) Handles PictureBox4.Click, PictureBox5.Click, PictureBox6.Click,
            PictureBox7.Click, PictureBox8.Click, PictureBox9.Click, PictureBox11.Click
        ' Tag selects the installer as Tag − 5, for example Tag 6 gives MySQL.msi; a Tag outside 5
        ' to 11 throws.
        aux.Abrir(IO.Path.Combine(Application.StartupPath, "Programas", Instaladores(sender.Tag - 5)))
        ' After the MySQL installer, its instance is configured as a service on the system drive.
        If sender Is PictureBox4 Then aux.Configurar(aux.GetOSArchitecture().Contains("64"), Environ("SystemDrive") & "\")
    End Sub
End Class
