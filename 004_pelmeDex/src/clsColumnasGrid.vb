''' <summary>
''' Holds only public fields with no logic, so each value stays at its type default (zero or
''' Nothing) until a caller assigns it.
''' </summary>
Friend Class clsColumnasGrid
    Public Columna As Short
    Public TipoControl As Short
    Public Plantilla As String
    ''' <summary>
    ''' Being a Byte, this holds only 0 through 255.
    ''' </summary>
    Public Longitud As Byte
    Public Formato As String
    Public FormatoFecha As String
    Public Mascara As String
    Public Validador As String
    Public ShiftF1 As String
    Public LlenarCombos As String
    Public TamañoFuenteCheckBox As Single
    Public DespuesDeEditar As String
End Class
