Imports System.IO

''' <summary>
''' Each call opens the named file, which must already exist because FileMode.Open throws otherwise,
''' and copies its whole contents into a new MemoryStream.
''' </summary>
Module Modulo
    'La función recibe el nombre del archivo que se almacenará en memoria
    'La función retornará el Stream del archivo que se lee
    Public Function FileToMemory(ByVal Filename As String) As MemoryStream
        'Creamos un FileStream
        Dim FS As New FileStream(Filename, FileMode.Open)

        'Creamos un objeto MemoryStream
        Dim MS As New MemoryStream

        'Leemos los datos en un búfer de bytes
        Dim buffer(CInt(FS.Length - 1)) As Byte
        ' For an empty file FS.Length is 0, so the buffer has bounds 0 to -1 and zero length, and
        ' the result is an empty stream.
        FS.Read(buffer, 0, buffer.Length)

        'Cerramos el FileStream
        FS.Close()

        'Escribimos los datos del búfer en el MemoryStream
        MS.Write(buffer, 0, buffer.Length)

        'Regresamos el Stream del archivo
        Return MS
    End Function
End Module
