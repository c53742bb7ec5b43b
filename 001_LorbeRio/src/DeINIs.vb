Public Class DeINIs

    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Normalises the three arguments in place, and because they are ByRef the caller's variables
    ''' change too: " [General] " becomes "General", and "config" becomes "config.ini". A name with
    ''' any dot, even one in a folder such as "C:\a.b\config", gets no ".ini" added.
    ''' </summary>
    Private Sub TrataDatos(ByRef stSeccion As String, ByRef stDatoLlave As String, ByRef stArchivo As String)
        stSeccion = Trim(stSeccion)
        stDatoLlave = Trim(stDatoLlave)
        stArchivo = Trim(stArchivo)

        stSeccion = Replace(stSeccion, "[", Space(0))
        stSeccion = Replace(stSeccion, "]", Space(0))
        If InStr(stArchivo, ".") = 0 Then
            stArchivo = stArchivo & ".ini"
        End If
    End Sub

    ''' <summary>
    ''' An empty value is stored as two single quotes rather than as nothing, and LeeIni turns that
    ''' marker back into an empty string, so empty values survive a round trip.
    ''' </summary>
    Public Sub EscribeIni(ByRef stSeccion As String, ByRef stDatoLlave As String, ByVal stValor As String, ByRef stArchivo As String)
        TrataDatos(stSeccion, stDatoLlave, stArchivo)
        If stValor = Space(0) Then
            stValor = "''"
        End If
        WritePrivateProfileString(stSeccion, stDatoLlave, stValor, stArchivo)
    End Sub

    Public Function LeeIni(ByRef stSeccion As String, ByRef stDatoLlave As String, ByRef stArchivo As String) As String
        Dim stBuffer As String
        Dim nLong As Integer
        Dim nTamanioMaxCadena As Integer
        TrataDatos(stSeccion, stDatoLlave, stArchivo)

        ' The buffer is 255 characters, so the API copies at most 254 characters of the value plus
        ' its terminating null, and longer values come back cut short.
        stBuffer = New String(Chr(0), 255)
        nTamanioMaxCadena = 255
        ' The default is empty, so a missing key, a missing section and an empty value all return
        ' a count of 0 and end up as an empty string.
        nLong = GetPrivateProfileString(stSeccion, stDatoLlave, Space(0), stBuffer, nTamanioMaxCadena, stArchivo)
        If nLong <> 0 Then
            stBuffer = Left(stBuffer, nLong)
        Else
            stBuffer = Space(0)
        End If
        If Left(stBuffer, 1) = Chr(0) Then
            stBuffer = Space(0)
        End If
        ' Undoes the marker that EscribeIni writes for empty values.
        If stBuffer = "''" Then
            stBuffer = Space(0)
        End If
        LeeIni = stBuffer
    End Function
    ''' <summary>
    ''' Reads the key and, if it reads back empty, writes stDefault and reads it once more. The
    ''' result can still be empty when stDefault is empty or the file cannot be written.
    ''' </summary>
    Public Function LeerInicialesDelIni(stSeccion As String, stDato As String, ByVal stDefault As String, stArchivoIni As String) As String
        Dim stRes As String
        stRes = LeeIni(stSeccion, stDato, stArchivoIni)
        If stRes = Space(0) Then
            EscribeIni(stSeccion, stDato, stDefault, stArchivoIni)
            stRes = LeeIni(stSeccion, stDato, stArchivoIni)
        End If
        LeerInicialesDelIni = stRes

    End Function
End Class
