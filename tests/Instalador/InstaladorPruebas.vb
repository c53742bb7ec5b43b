' Needs a display (xvfb-run -a). Auxiliar drives the default instance of Form1, reached by reflection.
Public Class InstaladorPruebas
    ''' <summary>
    ''' The designer's controls are non-public instance properties, so they are read by reflection.
    ''' An unknown name makes GetProperty return Nothing and GetValue throw.
    ''' </summary>
    Private Shared Function C(f As Object, nombre As String) As Windows.Forms.Control
        Return f.GetType().GetProperty(nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    <Fact> Public Sub AuxiliarManejaLaVentana()
        Dim aux As New Instalador.Auxiliar()
        ' My.MyProject is Friend, so its Forms default instances are read by reflection. This
        ' gives the same Form1 object that Auxiliar works on.
        Dim forms = GetType(Instalador.Auxiliar).Assembly.GetType("Instalador.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Dim f As Windows.Forms.Form = forms.GetType().GetProperty("Form1").GetValue(forms)
        f.Show()
        aux.LosProgsRestantes(False, True)
        Assert.False(C(f, "PictureBox4").Visible)
        Assert.True(C(f, "PictureBox9").Visible)
        aux.LosProgsRestantes(True, True)
        Assert.True(C(f, "PictureBox4").Visible)
        Dim pb = C(f, "PictureBox8")
        Assert.Equal("Instala el motor de bases de datos, MySQL.", aux.DameTexto(6, pb))
        ' DameTexto must also move the explanation label to the height of the picture it was
        ' given.
        Assert.Equal(pb.Top, C(f, "lblExplica").Top)
        Assert.Null(aux.DameTexto(13, pb))
        ' GetTempFileName creates the file, so deleting it leaves a fresh path that does not exist
        ' yet.
        Dim marca = IO.Path.GetTempFileName()
        IO.File.Delete(marca)
        aux.Abrir("/bin/sh", "-c ""sleep 1; touch " & marca & """")
        ' The file appears only after a one-second sleep, so this passes only if Abrir or
        ' HayArchivo waits for it.
        Assert.True(aux.HayArchivo(marca))
    End Sub

    ' GetOSArchitecture reads WMI; under Mono it needs the stand-in stubs/wmi (MONO_PATH=stubs/wmi).
    <Fact> Public Sub ArquitecturaDelSistema()
        Assert.Contains("bits", (New Instalador.Auxiliar()).GetOSArchitecture())
    End Sub
End Class
