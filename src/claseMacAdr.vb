Imports System.Net.NetworkInformation

Namespace SelraRix
''' <summary>
''' Direcciones físicas de las tarjetas de red de la pc en modLicMacAdr(1..10), sin separadores,
''' en mayúsculas; las posiciones que sobran quedan en "".
''' </summary>
Public Class claseMacAdr
    Public Sub Licencia_MacAdr()
        Dim intN As Integer = 0
        For intI As Integer = 1 To 10
            modLicMacAdr(intI) = ""
        Next
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim strMac As String = nic.GetPhysicalAddress().ToString()
            If strMac <> "" AndAlso Not strMac.Trim("0"c) = "" AndAlso intN < 10 Then
                intN += 1
                modLicMacAdr(intN) = strMac.ToUpper()
            End If
        Next
    End Sub
End Class

''' <summary>Igual que claseMacAdr para las versiones de Windows desde Vista (6 en adelante).</summary>
Public Class claseMacAdrVista
    Public Sub Licencia_MacAdrVista()
        Dim claMac As New claseMacAdr
        claMac.Licencia_MacAdr()
    End Sub
End Class
End Namespace
