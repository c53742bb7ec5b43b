Public Class LorbeRio
    Public ReadOnly Property Version As String
        Get
            ' The version is a fixed string set here and is not read from the assembly.
            Dim lnVer As String = "53"

            Return lnVer
        End Get
    End Property

End Class
