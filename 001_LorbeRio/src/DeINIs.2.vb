' Reads and writes key values in INI files through the Win32 ANSI profile-string functions. Both
' public accessors first pass their arguments through TrataDatos, which normalizes section, key
' and file name in place. EscribeIni stores an empty value as a two-quote marker, and LeeIni turns
' that marker back into an empty string. LeerInicialesDelIni combines the two to seed a default
' the first time a key reads as empty.
Imports System.Runtime.InteropServices

Public Class DeINIs


    Private Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias _
       "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal _
       lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Int32

    Private Declare Ansi Function GetPrivateProfileString _
       Lib "kernel32" Alias "GetPrivateProfileStringA" _
       (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
        ByVal lpDefault As String, ByVal lpReturnedString As String, _
        ByVal nSize As Int32, ByVal lpFileName As String) As Int32


    ''' <summary>
    ''' The arguments are ByRef, so the caller's strings change too: section " [General] " becomes
    ''' "General" and file "config" becomes "config.ini". A name containing any dot, even only in a
    ''' folder name, gets no extension.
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
    Public Sub EscribeIni(ByRef stSeccion As String, ByRef stDatoLlave As String, ByVal stValor As String, ByRef stArchivo As String)
        TrataDatos(stSeccion, stDatoLlave, stArchivo)
        If stValor = Space(0) Then stValor = "''"
        WritePrivateProfileString(stSeccion, stDatoLlave, stValor, stArchivo)
    End Sub

    Public Function LeeIni(ByRef stSeccion As String, ByRef stDatoLlave As String, ByRef stArchivo As String) As String
        TrataDatos(stSeccion, stDatoLlave, stArchivo)

        Dim stBuffer As String
        Dim lngValor As Integer


        ' The API copies at most 254 characters plus a terminating null and returns the count
        ' copied, and Left$ uses that count to cut off the padding.
        stBuffer = New String(Chr(0), 255)
        lngValor = GetPrivateProfileString(stSeccion, stDatoLlave, Space(0), stBuffer, 255, stArchivo)
        If lngValor <> 0 Then
            stBuffer = Left$(stBuffer, lngValor)
        Else
            stBuffer = Space(0)
        End If

        If Left$(stBuffer, 1) = Chr(0) Then stBuffer = Space(0)
        If stBuffer = "''" Then stBuffer = Space(0)

        LeeIni = stBuffer
    End Function

    Public Function LeerInicialesDelIni(ByVal stSeccion As String, ByVal stDato As String, ByVal stDefault As String, ByVal stArchivoIni As String) As String

        Dim stDatoLeido As String
        'leemos de nuevo lo que puse
        stDatoLeido = LeeIni(stSeccion, stDato, stArchivoIni)
        ' This is also true for a key stored as the empty marker, so that key is overwritten with
        ' the default.
        If stDatoLeido = Space(0) Then
            'ponemos los datos default
            EscribeIni(stSeccion, stDato, stDefault, stArchivoIni)
            stDatoLeido = LeeIni(stSeccion, stDato, stArchivoIni)
        End If
        LeerInicialesDelIni = stDatoLeido
    End Function
End Class
