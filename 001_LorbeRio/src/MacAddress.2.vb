' Collects, through WMI, the MAC addresses of up to two IP-enabled network adapters when the
' object is constructed, and exposes them with colons replaced by hyphens. Adapters beyond the
' second are counted but ignored, and if fewer are found the unused property stays empty.
Imports System.Management

Public Class MacAddress
    Private VarMac1 As String = Space(0)
    Private VarMac2 As String = Space(0)
    Private Cont As Integer


    Private Sub LeerMac()
        Dim objMC As ManagementClass
        Dim colMO As ManagementObjectCollection
        Dim objMOAC As ManagementBaseObject


        objMC = New ManagementClass("Win32_NetworkAdapterConfiguration")
        colMO = objMC.GetInstances()
        Cont = 0
        For Each objMOAC In colMO
            ' Adapters are taken in the order WMI enumerates them, so the code does not choose
            ' which adapter becomes Mac1.
            If CType(objMOAC("IPenabled"), Boolean) = True Then
                If Cont = 0 Then
                    VarMac1 = CStr(objMOAC("MacAddress"))
                Else
                    If Cont = 1 Then
                        VarMac2 = CStr(objMOAC("MacAddress"))
                    End If
                End If
                Cont += 1
            End If
            objMOAC.Dispose()
        Next
        colMO.Dispose()
        objMC.Dispose()

    End Sub

    Public Sub New()
        LeerMac()

    End Sub

    Public ReadOnly Property Mac1() As String
        Get
            Mac1 = Replace(VarMac1, ":", "-")
        End Get
    End Property

    Public ReadOnly Property Mac2() As String
        Get
            Mac2 = Replace(VarMac2, ":", "-")
        End Get
    End Property
End Class
