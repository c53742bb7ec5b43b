Public Class Archivos
End Class
