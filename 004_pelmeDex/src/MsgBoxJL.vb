''' <summary>
''' Message box with the program's own buttons. AgregarBoton adds buttons in order ("&amp;Aceptar"
''' alone when none is added); BotonDefault and BotonCancel are 1-based button numbers for Enter
''' and Escape; Segundos above 0 closes the box after that many seconds as if the default button
''' were pressed. Mostrar returns the text of the button pressed and NumeroBoton its number.
''' </summary>
Public Class MsgBoxJL
    Private ReadOnly Botones As New List(Of String)
    Public Property Titulo As String = ""
    Public Property Mensaje As String = ""
    Public Property Icono As MessageBoxIcon = MessageBoxIcon.None
    Public Property Segundos As Byte
    Public Property BotonDefault As Byte = 1
    Public Property BotonCancel As Byte = 2
    Public ReadOnly Property NumeroBoton As Integer

    Public Sub AgregarBoton(ByVal stTexto As String)
        Botones.Add(stTexto)
    End Sub

    Public Function Mostrar() As String
        If Botones.Count = 0 Then Botones.Add("&Aceptar")
        Dim frm As New Form With {.Text = Titulo, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen,
                                  .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
        Dim pnlBotones As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        Dim lbl As New Label With {.Text = Mensaje, .AutoSize = True, .MaximumSize = New Size(500, 0), .Padding = New Padding(10), .Dock = DockStyle.Fill}
        Dim imagen = IconoDe(Icono)
        If imagen IsNot Nothing Then frm.Controls.Add(New PictureBox With {.Image = imagen.ToBitmap, .Size = New Size(52, 52), .SizeMode = PictureBoxSizeMode.CenterImage, .Dock = DockStyle.Left})
        frm.Controls.Add(lbl)
        frm.Controls.Add(pnlBotones)
        lbl.BringToFront()
        _NumeroBoton = 0
        For i As Integer = Botones.Count To 1 Step -1
            Dim inBoton As Integer = i
            Dim btn As New Button With {.Text = Botones(i - 1), .AutoSize = True}
            AddHandler btn.Click, Sub()
                                      _NumeroBoton = inBoton
                                      frm.Close()
                                  End Sub
            pnlBotones.Controls.Add(btn)
            If i = BotonDefault Then frm.AcceptButton = btn : frm.ActiveControl = btn
            If i = BotonCancel Then frm.CancelButton = btn
        Next
        Dim tmr As New Timer With {.Interval = Math.Max(1, CInt(Segundos)) * 1000}
        AddHandler tmr.Tick, Sub()
                                 tmr.Stop()
                                 _NumeroBoton = If(BotonDefault >= 1 AndAlso BotonDefault <= Botones.Count, BotonDefault, 1)
                                 frm.Close()
                             End Sub
        If Segundos > 0 Then tmr.Start()
        frm.ShowDialog()
        tmr.Dispose()
        frm.Dispose()
        ' Closing the box any other way counts as the cancel button.
        If _NumeroBoton = 0 AndAlso BotonCancel >= 1 AndAlso BotonCancel <= Botones.Count Then _NumeroBoton = BotonCancel
        Return If(_NumeroBoton = 0, "", Botones(_NumeroBoton - 1))
    End Function

    Private Function IconoDe(ByVal elIcono As MessageBoxIcon) As Icon
        Select Case elIcono
            Case MessageBoxIcon.Error : Return SystemIcons.Error
            Case MessageBoxIcon.Question : Return SystemIcons.Question
            Case MessageBoxIcon.Exclamation : Return SystemIcons.Exclamation
            Case MessageBoxIcon.Information : Return SystemIcons.Information
        End Select
        Return Nothing
    End Function
End Class
