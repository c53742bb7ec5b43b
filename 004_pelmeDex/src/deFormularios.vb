''' <summary>
''' Position and size of the program's borderless forms. LeerCoordenadas/GrabarCoordenadas keep
''' Top, Left, Width and Height in the INI file under the form's name. Redimensionar (on MouseDown)
''' starts a drag; MoverFormulario (on MouseMove with the left button held) then moves the form,
''' or resizes it when the drag began in its bottom-right corner.
''' </summary>
Public Class deFormularios
    Private Const Esquina As Integer = 12
    Private Shared ptAnterior As Point
    Private Shared blRedimensionando As Boolean

    Public Property Formulario As Form

    Public Sub LeerCoordenadas(ByVal frm As Form, ByVal stArchivo As String, Optional ByVal stSeccion As String = Nothing,
                               Optional ByVal LeerTamaños As Boolean = True)
        Dim ini As New DeINIs, stValor As String
        If String.IsNullOrEmpty(stSeccion) Then stSeccion = frm.Name
        For Each stLlave As String In If(LeerTamaños, {"Top", "Left", "Width", "Height"}, {"Top", "Left"})
            stValor = ini.LeeIni(stSeccion, stLlave, stArchivo)
            If IsNumeric(stValor) Then
                Select Case stLlave
                    Case "Top" : frm.Top = CInt(stValor)
                    Case "Left" : frm.Left = CInt(stValor)
                    Case "Width" : frm.Width = CInt(stValor)
                    Case "Height" : frm.Height = CInt(stValor)
                End Select
            End If
        Next
    End Sub

    Public Sub GrabarCoordenadas(ByVal frm As Form, ByVal stArchivo As String)
        Dim ini As New DeINIs
        If frm.WindowState <> FormWindowState.Normal Then Exit Sub
        ini.EscribeIni(frm.Name, "Top", frm.Top.ToString, stArchivo)
        ini.EscribeIni(frm.Name, "Left", frm.Left.ToString, stArchivo)
        ini.EscribeIni(frm.Name, "Width", frm.Width.ToString, stArchivo)
        ini.EscribeIni(frm.Name, "Height", frm.Height.ToString, stArchivo)
    End Sub

    Public Sub Redimensionar(ByVal e As MouseEventArgs)
        ptAnterior = Control.MousePosition
        blRedimensionando = e.Button = MouseButtons.Left AndAlso e.X >= Formulario.ClientSize.Width - Esquina AndAlso
                            e.Y >= Formulario.ClientSize.Height - Esquina
    End Sub

    Public Sub MoverFormulario(ByVal e As MouseEventArgs)
        Dim ptAhora As Point = Control.MousePosition
        If e.Button = MouseButtons.Left Then
            If blRedimensionando Then
                Formulario.Size = New Size(Formulario.Width + ptAhora.X - ptAnterior.X, Formulario.Height + ptAhora.Y - ptAnterior.Y)
            Else
                Formulario.Location = New Point(Formulario.Left + ptAhora.X - ptAnterior.X, Formulario.Top + ptAhora.Y - ptAnterior.Y)
            End If
        Else
            blRedimensionando = False
        End If
        ptAnterior = ptAhora
    End Sub
End Class
