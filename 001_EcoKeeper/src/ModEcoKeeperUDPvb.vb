' Sends one message, prefixed with a sequence number from KSPMakeUDPSeqNo zero-padded to four
' digits, through KSPUDP_SendBroadcast and to the addresses in KSD_UDPSendIP1 and KSD_UDPSendIP2,
' repeating each send KSD_UDP_SNDCNT times.
Option Strict Off
Option Explicit On

Imports kspAsyncUDP
Module ModEcoKeeperUDPvb

    Public Sub DoUDPSendCmdBroadcast(ByVal sALLDataWithDateTime As String)

        Dim Loc_SeqNo As Integer
        Dim s As String
        Dim ix As Integer

        Loc_SeqNo = KSPMakeUDPSeqNo()
        s = Loc_SeqNo.ToString("0000") & sALLDataWithDateTime
        ' Each target has its own Try with an empty Catch, so a failed send is dropped without
        ' stopping the other targets, and an empty address setting skips that target.
        Try
            If KSD_UDPBroadcastSendIP <> "" Then
                For ix = 1 To KSD_UDP_SNDCNT
                    KSPUDP_SendBroadcast(s)
                Next
            End If
        Catch ex As Exception
        End Try

        Try
            If KSD_UDPSendIP1 <> "" Then
                For ix = 1 To KSD_UDP_SNDCNT
                    KSPUDP_Send1(s, KSD_UDPSendIP1)
                Next
            End If
        Catch ex As Exception
        End Try

        Try
            If KSD_UDPSendIP2 <> "" Then
                For ix = 1 To KSD_UDP_SNDCNT
                    KSPUDP_Send2(s, KSD_UDPSendIP2)
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub

End Module
