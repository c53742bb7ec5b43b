Public Class deFormularios
End Class
