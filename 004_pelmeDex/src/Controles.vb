''' <summary>
''' Behaviour shared by the program's controls. LeerTamañosDGV applies the column widths that
''' GrabaTamañoColumnaDGV saved (section "window - grid", key "Columna N"). jlEnter makes Enter
''' move to the next control and filters keys by template: "9" lets through digits, point and
''' minus only, "!" turns letters to upper case. Teclas moves the focus with Enter, Down and Up.
''' </summary>
Public Class Controles
    Public Sub LeerTamañosDGV(ByVal NombreVentana As String, ByVal dgv As DataGridView, ByVal stArchivo As String)
        Dim ini As New DeINIs, stAncho As String
        For Each col As DataGridViewColumn In dgv.Columns
            stAncho = ini.LeeIni(NombreVentana & " - " & dgv.Name, "Columna " & col.Index.ToString, stArchivo)
            If IsNumeric(stAncho) AndAlso CInt(stAncho) > 0 Then col.Width = CInt(stAncho)
        Next
    End Sub

    Public Sub jlEnter(ByVal e As KeyPressEventArgs, Optional ByVal stPlantilla As String = "")
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Not Char.IsControl(e.KeyChar) Then
            Select Case stPlantilla
                Case "9" : e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "."c OrElse e.KeyChar = "-"c)
                Case "!" : e.KeyChar = Char.ToUpper(e.KeyChar)
            End Select
        End If
    End Sub

    Public Sub Teclas(ByVal KeyCode As Integer)
        Select Case KeyCode
            Case Keys.Enter, Keys.Down : SendKeys.Send("{TAB}")
            Case Keys.Up : SendKeys.Send("+{TAB}")
        End Select
    End Sub
End Class
