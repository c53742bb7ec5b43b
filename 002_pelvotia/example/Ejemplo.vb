' Does the host's part for 002_pelvotia: asks the status of two invoices and of one without id.
Module Ejemplo
    Sub Main()
        Dim sopa As New pelvotia.sopafactura()
        Console.WriteLine(sopa.SoapAsync("AAA010101AAA", "XAXX010101000", "1160.00", "6F1C3A2B-1111-4A2B-9C3D-0123456789AB"))
        Console.WriteLine(sopa.SoapAsync("BBB020202BB1", "CCC030303CC2", "58.50", "0D4E5F60-2222-4B3C-8D4E-FEDCBA987654"))
        Console.WriteLine(sopa.SoapAsync("AAA010101AAA", "XAXX010101000", "1160.00", ""))
    End Sub
End Module
