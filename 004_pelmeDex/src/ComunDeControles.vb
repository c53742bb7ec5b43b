Public Class ComunDeControles
End Class
