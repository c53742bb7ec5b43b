' Checks pelmeDex helpers that need no server: number parsing, placeholder replacement and WHERE
' building, then INI round trips for form placement and grid column widths. Fresh objects read
' what another object wrote, so the values must come from the file.
Imports System.Windows.Forms
Imports pelmeDex

' The pelmeDex helpers that 003's screens and SQL rest on.
Public Class AyudasPruebas
    <Fact> Public Sub CadenasDeFiltrosYCantidades()
        Dim c As New Cadenas
        ' The currency sign, space and thousands separator are dropped, so "$ 1,234.50" gives
        ' 1234.5.
        Assert.Equal(1234.5, c.jlVal("$ 1,234.50"))
        Assert.Equal(0.0, c.jlVal(Nothing))
        Assert.Equal("almacén «A»", c.CambXXX("almacén «XXX»", "A"))
        ' filtro is passed ByRef: the first call prefixes " WHERE ", and later calls add " AND ".
        Dim filtro As String = ""
        c.SumaWhereAnd(filtro, "A = 1")
        c.SumaWhereAnd(filtro, "B = 2")
        Assert.Equal(" WHERE A = 1 AND B = 2", filtro)
    End Sub

    <Fact> Public Sub CoordenadasYColumnasSeGuardanEnElIni()
        Dim ini = IO.Path.Combine(IO.Path.GetTempPath(), "coord_" & Guid.NewGuid().ToString("N") & ".ini")
        Using f As New Form With {.Name = "frmPrueba", .StartPosition = FormStartPosition.Manual, .Left = 40, .Top = 30, .Width = 321, .Height = 222}
            Call New deFormularios().GrabarCoordenadas(f, ini)
        End Using
        Using g As New Form With {.Name = "frmPrueba", .StartPosition = FormStartPosition.Manual}
            ' With False only the location is restored; the default call restores the size too.
            Call New deFormularios().LeerCoordenadas(g, ini, Nothing, False)
            Assert.Equal(New Drawing.Point(40, 30), g.Location)
            Assert.NotEqual(321, g.Width)
            Call New deFormularios().LeerCoordenadas(g, ini)
            Assert.Equal(New Drawing.Size(321, 222), g.Size)
        End Using
        Dim dgv As New DataGridView With {.Name = "dtgLista"}
        dgv.Columns.Add("a", "A") : dgv.Columns.Add("b", "B")
        ' The section is the form name, " - ", then the grid name. "Columna 1" is the zero-based
        ' index of column b, and column a keeps the default of 100.
        Call New DeINIs().EscribeIni("frmPrueba - dtgLista", "Columna 1", "77", ini)
        Call New Controles().LeerTamañosDGV("frmPrueba", dgv, ini)
        Assert.Equal(77, dgv.Columns(1).Width)
        Assert.Equal(100, dgv.Columns(0).Width)
    End Sub
End Class
