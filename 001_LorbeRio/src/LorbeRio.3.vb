''' <summary>
''' Reports a fixed, hard-coded version string through a read-only property.
''' </summary>
Public Class LorbeRio

    Public ReadOnly Property Version() As String
        Get
            Version = "53"
        End Get
    End Property
End Class
