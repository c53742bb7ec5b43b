''' <summary>File helpers. AbreDocumento opens a file with the program the system has for it.</summary>
Public Class Archivos
    Public Sub AbreDocumento(ByVal stArchivo As String)
        Process.Start(New ProcessStartInfo(stArchivo) With {.UseShellExecute = True})
    End Sub
End Class
