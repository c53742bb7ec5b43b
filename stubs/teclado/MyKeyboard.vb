' Stand-in for My.Computer.Keyboard.SendKeys of Visual Basic's runtime, compiled into 003_DllSeldaZoNet.
' Under Mono the runtime's SendKeys delivers {INSERT} and {DELETE} (also {INS}, {DEL}) as '-' and '.',
' so the catalogue and location grids never see those keys. This hands them to the focused control as
' the key press (WM_KEYDOWN) that Windows would deliver; every other string goes to the runtime's own
' SendKeys.
Namespace My
    Partial Friend Class MyComputer
        Private ReadOnly mvTeclado As New TecladoDeMono

        Public Shadows ReadOnly Property Keyboard As TecladoDeMono
            Get
                Return mvTeclado
            End Get
        End Property
    End Class

    Friend Class TecladoDeMono
        Inherits Microsoft.VisualBasic.Devices.Keyboard

        Public Shadows Sub SendKeys(ByVal keys As String)
            Dim tecla As Windows.Forms.Keys
            Select Case UCase(keys)
                Case "{INSERT}", "{INS}" : tecla = Windows.Forms.Keys.Insert
                Case "{DELETE}", "{DEL}" : tecla = Windows.Forms.Keys.Delete
                Case Else
                    MyBase.SendKeys(keys)
                    Exit Sub
            End Select
            Dim elControl As Control = ConFoco(Application.OpenForms)
            If elControl IsNot Nothing Then
                elControl.WindowTarget.OnMessage(Message.Create(elControl.Handle, &H100, New IntPtr(tecla), IntPtr.Zero))
            End If
        End Sub

        Private Function ConFoco(ByVal losControles As IEnumerable) As Control
            For Each c As Control In losControles
                If c.Focused Then Return c
                Dim elHijo As Control = ConFoco(c.Controls)
                If elHijo IsNot Nothing Then Return elHijo
            Next
            Return Nothing
        End Function
    End Class
End Namespace
