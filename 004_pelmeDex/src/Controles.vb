Public Class Controles
End Class
