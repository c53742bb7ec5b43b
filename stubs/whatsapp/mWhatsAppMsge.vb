''' <summary>
''' Stand-in for the WhatsApp message sender that frmMostrarCampos uses (the real one drives the
''' WhatsApp desktop program, which is not here). SendMsg leaves the message in an outbox folder
''' instead: the folder named by stEscritorio (the CT-WA-Desktop setting), or %TEMP%\whatsapp when
''' empty, gets one subfolder per phone number with the caption in mensaje.txt and every image as
''' imagen_N.png.
''' </summary>
Public Class mWhatsAppMsge
    Public ReadOnly Images As New List(Of System.Drawing.Image)

    Public Sub SendMsg(ByVal stTelefono As String, ByVal stMensaje As String, ByVal inEspera As Integer, ByVal stEscritorio As String)
        Dim stCarpeta As String = IO.Path.Combine(If(String.IsNullOrEmpty(stEscritorio), IO.Path.Combine(IO.Path.GetTempPath(), "whatsapp"), stEscritorio), stTelefono)
        IO.Directory.CreateDirectory(stCarpeta)
        IO.File.WriteAllText(IO.Path.Combine(stCarpeta, "mensaje.txt"), stMensaje)
        For i As Integer = 0 To Images.Count - 1
            If Images(i) IsNot Nothing Then Images(i).Save(IO.Path.Combine(stCarpeta, "imagen_" & (i + 1).ToString & ".png"), System.Drawing.Imaging.ImageFormat.Png)
        Next
    End Sub
End Class
