' Sends one text payload as UTF-8 over UDP to each configured destination, and passes every send a
' sequence number that advances once per call and cycles from 1 to 999.
Option Strict Off
Option Explicit On

Imports System.Net.Sockets
Imports System.Text
Imports KSPBAS1
Imports kspAsyncUDP
Module ModEcoKeeperUDP_OLD

    Dim G_UDPLocalPort As Integer = 50001
    Dim G_UDPSendIP(10) As String
    Dim G_UDPSendPort(10) As Integer
    Dim G_UDPSendCnt As Integer
    Const GC_SendCntMax = 10
    '---
    Dim Loc_UDPSeqNo As Integer = 1

    Public Sub DoEcoKeeperSendUDP_Entry(ByVal strData As String)

        Dim i As Integer

        ' Destinations come from slots 1 to G_UDPSendCnt, so slot 0 is never used, and every
        ' destination in one call gets the same sequence number.
        For i = 1 To G_UDPSendCnt
            EcoKeeperPrj_SendUDP(Loc_UDPSeqNo, G_UDPSendIP(i), G_UDPSendPort(i), strData)
        Next

        Loc_UDPSeqNo = Loc_UDPSeqNo + 1
        If Loc_UDPSeqNo > 999 Then Loc_UDPSeqNo = 1

    End Sub

    Private Sub EcoKeeperPrj_SendUDP(ByVal intSeqNo As Integer, ByVal sIP As String, ByVal intPort As Integer, ByVal strData As String)
        Dim enc As Encoding = Encoding.UTF8
        Dim remoteHostName As String = sIP
        Dim remotePort As Integer = intPort
        Dim localPort As Integer = 0
        ' Local port 0 lets the system pick a free port, and the client is disposed after a single
        ' send.
        Using udp As UdpClient = New UdpClient(localPort)

            Dim sendBytes As Byte()
            sendBytes = enc.GetBytes(strData)
            udp.Send(sendBytes, sendBytes.Length, remoteHostName, remotePort)
        End Using
    End Sub

End Module
