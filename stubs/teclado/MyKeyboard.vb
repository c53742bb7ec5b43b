' Stand-in for My.Computer.Keyboard.SendKeys of Visual Basic's runtime, compiled into 003_DllSeldaZoNet.
' Under Mono the runtime's SendKeys delivers {INSERT} and {DELETE} (also {INS}, {DEL}) as '-' and '.',
' so the catalogue and location grids never see those keys; and Mono's DataGridView goes on with its own
' handling of a key even when a KeyDown handler has marked it handled, so an {ENTER} whose handler starts
' an edit ends that edit at once. This hands {INSERT} and {DELETE} to the focused control as the key
' press (WM_KEYDOWN) that Windows would deliver, and {ENTER} to a focused grid as Windows does: its
' KeyDown handlers first, the grid's own handling only when they leave the key unhandled. Every other
' string goes to the runtime's own SendKeys.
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
                Case "{ENTER}"
                    Dim laReja = TryCast(ConFoco(Application.OpenForms), DataGridView)
                    If laReja Is Nothing Then
                        MyBase.SendKeys(keys)
                    Else
                        AlGrid(laReja, New KeyEventArgs(Windows.Forms.Keys.Enter))
                    End If
                    Exit Sub
                Case Else
                    MyBase.SendKeys(keys)
                    Exit Sub
            End Select
            Dim elControl As Control = ConFoco(Application.OpenForms)
            If elControl IsNot Nothing Then
                elControl.WindowTarget.OnMessage(Message.Create(elControl.Handle, &H100, New IntPtr(tecla), IntPtr.Zero))
            End If
        End Sub

        Private Sub AlGrid(ByVal laReja As DataGridView, ByVal e As KeyEventArgs)
            Const Privado = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static
            ' Mono keeps the KeyDown handlers under the key Control.KeyDownEvent of Control.Events.
            Dim losEventos = CType(GetType(Control).GetProperty("Events", Privado).GetValue(laReja), ComponentModel.EventHandlerList)
            Dim elManejador = losEventos(GetType(Control).GetField("KeyDownEvent", Privado).GetValue(Nothing))
            If elManejador IsNot Nothing Then elManejador.DynamicInvoke(laReja, e)
            If Not e.Handled Then GetType(DataGridView).GetMethod("ProcessDataGridViewKey", Privado).Invoke(laReja, {e})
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
