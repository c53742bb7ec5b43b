''' <summary>
''' Turns literal JSON-style escape text for Spanish accented vowels, Ñ and Ü back into the
''' characters they name, rewriting the caller's string in place.
''' </summary>
Module Globalis


    ''' <summary>
    ''' ByRef makes the caller's own variable receive the result; VB string literals keep the
    ''' backslash, so each pattern is six literal characters rather than an escape.
    ''' </summary>
    Public Sub DesUTF8cizar(ByRef responseString As String)
        responseString = Replace(responseString, "\u00c1", "Á")
        responseString = Replace(responseString, "\u00c9", "É")
        responseString = Replace(responseString, "\u00cd", "Í")
        responseString = Replace(responseString, "\u00d3", "Ó")
        responseString = Replace(responseString, "\u00da", "Ú")
        responseString = Replace(responseString, "\u00e1", "á")
        responseString = Replace(responseString, "\u00e9", "é")
        responseString = Replace(responseString, "\u00ed", "í")
        responseString = Replace(responseString, "\u00f3", "ó")
        responseString = Replace(responseString, "\u00fa", "ú")
        responseString = Replace(responseString, "\u00d1", "Ñ")
        responseString = Replace(responseString, "\u00f1", "ñ")
        responseString = Replace(responseString, "\u00dc", "Ü")
        responseString = Replace(responseString, "\u00fc", "ü")
    End Sub
End Module
