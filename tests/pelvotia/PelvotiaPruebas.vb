' Needs the stubs running (stubs/iniciar.sh): consulta_cfdi.py on 8850.
Public Class PelvotiaPruebas
    <Fact> Public Sub ConsultaEstadoDeFacturas()
        pelvotia.Properties.Settings.Default("ConsultaCFDIService") = "http://127.0.0.1:8850/ConsultaCFDIService.svc?wsdl"
        Dim sopa As New pelvotia.sopafactura()
        Assert.Contains("<Estado>Vigente</Estado>", sopa.SoapAsync("AAA010101AAA", "XAXX010101000", "1160.00", "6F1C3A2B-1111-4A2B-9C3D-0123456789AB"))
        Assert.Contains("<Estado>No Encontrado</Estado>", sopa.SoapAsync("AAA010101AAA", "XAXX010101000", "1160.00", ""))
    End Sub

    <Fact> Public Sub FalloDelServicioDevuelveTextoDeError()
        ' A failed post is retried once; the second failure comes back as "Error " plus the exception.
        pelvotia.Properties.Settings.Default("ConsultaCFDIService") = "http://127.0.0.1:8850/Otro.svc"
        Assert.StartsWith("Error System.Net.WebException", New pelvotia.sopafactura().SoapAsync("A", "B", "1", "x"))
    End Sub
End Class
