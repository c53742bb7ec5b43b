''' <summary>
''' Shows the search dialog modally in mode 1 and returns its pbRetorno text after disposing of it.
''' </summary>
Public Class AyudaBuscar
    Function BuscarProducto() As String
        Dim frmBuscar As New frmAyudaBuscar With {
            .pbQueBusca = 1
        }
        frmBuscar.ShowDialog()
        Dim stRegreso As String = frmBuscar.pbRetorno
        frmBuscar.Dispose()
        Return stRegreso
    End Function
End Class
