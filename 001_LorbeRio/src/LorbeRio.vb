Public Class LorbeRio
    Public ReadOnly Property Version As String
        Get
            ' The version is a fixed string set here and is not read from the assembly.
            Return "53"
        End Get
    End Property

End Class
