' Listens for UDP datagrams on a fixed local port and forwards each new payload to
' DoSetQueueNAMADATA_CheckMax. DoUDP_RecvAsync binds the receive client and starts an asynchronous
' receive. DoUDP_RecvCallback decodes each datagram as UTF-8 and ignores payloads of four
' characters or fewer. It reads the first four characters as a sequence number, forwards the rest
' only when that number differs from the previous one, and then re-arms the receive. DoUDP_Close
' closes both clients, after which the callback's exception handlers end the receive chain.
Imports System
Imports System.Net.Sockets
Imports System.Net
Imports System.Text

Module ModUDP_RCV
    Const C_MAX_RCVLEN As Integer = 1024
    Const C_PhaseNoReceived As Integer = 100
    Const C_SEQ_LEN As Integer = 4
    Const C_STX As Integer = 2
    Const C_ETX As Integer = 3

    Dim udpClient As UdpClient = Nothing
    Dim udpClientRecv As UdpClient = Nothing
    Dim Loc_UDPSeqNoFormer As Int32 = -1
    Dim Loc_UDPSeqNoFormer2 As Int32 = -1
    Dim Loc_Recv As String = ""
    Dim Loc_Phase As Integer = 0


    ''Do receiving UDP package
    Public Sub DoUDP_RecvAsync()
        ' A second call does nothing while a receive client exists, so the port is bound only
        ' once.
        If udpClientRecv IsNot Nothing Then Exit Sub
        Dim ipLocal As IPEndPoint = New IPEndPoint(IPAddress.Any, KSPAsyncUDP.KSD_UDPRecvPort)
        udpClientRecv = New UdpClient(ipLocal)

        Loc_Recv = ""
        Loc_Phase = 0
        udpClientRecv.BeginReceive( _
                New AsyncCallback(AddressOf DoUDP_RecvCallback), _
                udpClientRecv)
    End Sub
    Private Sub DoUDP_RecvCallback(ByVal ar As IAsyncResult)
        Dim RcvUDPDATA() As Byte
        Dim RcvDATA As String
        Dim IPEP As IPEndPoint
        Dim udp As UdpClient

        udp = CType(ar.AsyncState, UdpClient)
        IPEP = Nothing
        Try
            RcvUDPDATA = udp.EndReceive(ar, IPEP)
        Catch ex As SocketException
            'Do Nothing
            Exit Sub
        Catch ex As ObjectDisposedException
            Exit Sub
        End Try

        RcvDATA = Encoding.UTF8.GetString(RcvUDPDATA)
        ''Second process
        If RcvDATA.Length > C_SEQ_LEN Then
            Dim intUDPSeqNo As Integer = Convert.ToInt32(Val(RcvDATA.Substring(0, C_SEQ_LEN)))
            ' Only consecutive repeats are dropped. For example, sequence numbers 5, 5, 6, 5
            ' forward 5, 6 and 5.
            If Loc_UDPSeqNoFormer <> intUDPSeqNo Then
                Loc_UDPSeqNoFormer = intUDPSeqNo
                DoSetQueueNAMADATA_CheckMax(RcvDATA.Substring(C_SEQ_LEN, RcvDATA.Length - C_SEQ_LEN))
            End If
        End If

        udp.BeginReceive(New AsyncCallback( _
             AddressOf DoUDP_RecvCallback), _
             udp)
    End Sub
    Public Sub DoUDP_Close()
        Try
            If udpClient IsNot Nothing Then
                udpClient.Close()
            End If
            If udpClientRecv IsNot Nothing Then
                udpClientRecv.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Module
