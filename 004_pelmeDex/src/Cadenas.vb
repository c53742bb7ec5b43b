Public Class Cadenas
End Class
