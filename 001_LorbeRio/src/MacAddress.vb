Imports System.Management


Public Class MacAddress
    ''' <summary>
    ''' Both addresses start empty and stay empty when fewer than two adapters qualify.
    ''' </summary>
    Dim VarMac1 As String = Space$(0), VarMac2 As String = Space$(0), Cont As Integer
    Public ReadOnly Property Mac1 As String
        Get
            ' Windows reports ":" as the separator, and callers receive "-" instead.
            Mac1 = Replace(VarMac1, ":", "-")
        End Get
    End Property

    Public ReadOnly Property Mac2 As String
        Get
            Mac2 = Replace(VarMac2, ":", "-")
        End Get
    End Property

    ''' <summary>
    ''' Runs a WMI query over the adapter configurations and keeps the first two with IPEnabled set,
    ''' in enumeration order. Further adapters are counted but not stored. It runs once, from the
    ''' constructor, so the values are not refreshed later.
    ''' </summary>
    Private Sub LeerMac()
        Using mc As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Using moc As ManagementObjectCollection = mc.GetInstances()
        Dim adaptador As ManagementBaseObject
        Cont = 0
        For Each adaptador In moc
            Using adaptador
            If CBool(adaptador.Item("IPenabled")) = True Then
                'Se obtiene información del mac.
                If Cont = 0 Then
                    VarMac1 = CStr(adaptador.Item("MacAddress"))
                ElseIf Cont = 1 Then
                    VarMac2 = CStr(adaptador.Item("MacAddress"))
                End If
                Cont += 1
            End If
            End Using
        Next
        End Using
        End Using
    End Sub

    Public Sub New()
        LeerMac()
    End Sub


End Class
