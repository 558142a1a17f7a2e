Imports System.Net.NetworkInformation

''' <summary>
''' Llena modLicMacAdr(1 a 10) con las direcciones MAC de las tarjetas de red del equipo, en el
''' formato 00-1A-2B-3C-4D-5E; las posiciones sobrantes quedan en "".
''' </summary>
Public Class ClaseMacAdr

    Public Sub Licencia_MacAdr()
        Llena_MacAdr("-")
    End Sub

    Friend Shared Sub Llena_MacAdr(ByVal strSep As String)
        Dim intI As Integer
        For intI = 1 To 10
            modLicMacAdr(intI) = ""
        Next
        intI = 0
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim bytMac() As Byte = nic.GetPhysicalAddress().GetAddressBytes()
            If intI < 10 And bytMac.Length = 6 And nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                intI += 1
                modLicMacAdr(intI) = BitConverter.ToString(bytMac).Replace("-", strSep)
            End If
        Next
    End Sub

End Class
