Public Class BasesDD
End Class
