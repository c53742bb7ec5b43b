' Converts strings to and from Base64 over their UTF-8 bytes and produces new random GUID strings.
Imports System.Text

Public Class ConversionCadenas
    Public Function StoBase64(ByVal Cadena As String) As String
        Dim ArrayBytes As Byte()
        ArrayBytes = System.Text.Encoding.UTF8.GetBytes(Cadena)
        StoBase64 = System.Convert.ToBase64String(ArrayBytes)
    End Function

    Public Function Base64toS(ByVal input As String) As String
        Dim Encoding As Encoding = System.Text.Encoding.UTF8
        ' Input that isn't valid Base64 makes FromBase64String throw a FormatException.
        Return Encoding.GetString(Convert.FromBase64String(input))
    End Function

    Function UUID() As String
        Return Guid.NewGuid.ToString
    End Function
End Class
