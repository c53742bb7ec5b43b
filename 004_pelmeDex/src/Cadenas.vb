''' <summary>
''' Text helpers: CambXXX puts a value in place of the "XXX" of a message, jlVal reads a number
''' from text that may carry a currency sign, thousands separators or spaces (empty text gives 0),
''' and SumaWhereAnd adds a condition to a filter with WHERE the first time and AND after that.
''' </summary>
Public Class Cadenas
    Public Function CambXXX(ByVal stMensaje As String, ByVal stValor As String) As String
        Return Replace(stMensaje, "XXX", If(stValor, ""))
    End Function

    Public Function jlVal(ByVal stCantidad As String) As Double
        If stCantidad Is Nothing Then Return 0
        Return Val(stCantidad.Replace("$", "").Replace(",", "").Replace(" ", ""))
    End Function

    Public Sub SumaWhereAnd(ByRef Filtro As String, Optional ByVal stAconcatenar As String = "")
        If Trim(Filtro) = "" Then
            Filtro = " WHERE " & stAconcatenar
        Else
            Filtro &= " AND " & stAconcatenar
        End If
    End Sub
End Class
