Namespace My
    ' The VB application framework starts the program with Form1 as its main window.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Instalador.Form1
        End Sub
    End Class
End Namespace
