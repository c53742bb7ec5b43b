' Checks that MacAddress.Mac1 matches the first interface .NET reports as non-loopback, up and
' holding an IPv4 address. It must be written as six upper-case hex pairs joined by hyphens.
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports LorbeRio

' MacAddress reads WMI; under Mono it needs the stand-in stubs/wmi (MONO_PATH=stubs/wmi).
Public Class MacAddressPruebas
    <Fact> Public Sub MacAddressDaLaPrimeraInterfazActiva()
        ' First throws, and the test fails, when no interface meets all three conditions.
        Dim primera = NetworkInterface.GetAllNetworkInterfaces().First(Function(n) n.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso
            n.OperationalStatus = OperationalStatus.Up AndAlso n.GetIPProperties().UnicastAddresses.Any(Function(u) u.Address.AddressFamily = AddressFamily.InterNetwork))
        Dim mac As New MacAddress
        Assert.Equal(String.Join("-", primera.GetPhysicalAddress().GetAddressBytes().Select(Function(b) b.ToString("X2"))), mac.Mac1)
        Assert.Matches("^([0-9A-F]{2}-){5}[0-9A-F]{2}$", mac.Mac1)
    End Sub
End Class
