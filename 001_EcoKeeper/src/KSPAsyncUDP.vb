Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Net
Imports System.Net.Sockets
Module KSPAsyncUDP
    '// ##################################################################
    '// UDP Listener
    '// Name        : KSPAsyncUDP
    '// ##################################################################
    '// 特記事項
    ' UDPを利用して、サーバへのデータの送信、及び受信を行う。
    '　　         *** バックグラウンドタスクで送受信を行う ***
    '//##################################################################

    Public Const KSDC_UDP_SNDCNT As Integer = 5 '繰り返し送信数
    Public GC_UDPSENDINI As String = "UDP.INI"
    Public KSD_UDP_SNDCNT As Integer = KSDC_UDP_SNDCNT '送信回数

    ''' <summary>
    ''' The receive callback acts only on messages whose decoded text is exactly 18 or exactly 20
    ''' characters long and ignores every other length. Each of the two lengths keeps its own
    ''' duplicate check.
    ''' </summary>
    Public Const KSPC_UDP_MSGLEN1 As Integer = 18 'UDP メッセージ長(標準)
    Public Const KSPC_UDP_MSGLEN2 As Integer = 20 'UDP メッセージ長(レベル追加分)
    '//-----------------------------------------------------------
    Private Loc_UDPSeqNo As Integer = 0  '送信順序カウンタ
    ''' <summary>
    ''' Last sequence number accepted for 18-character messages. Starting at -1 lets the first
    ''' message with any positive number through. A message that repeats the number just seen is
    ''' dropped, but only consecutive repeats are caught.
    ''' </summary>
    Private Loc_UDPSeqNoFormer As Integer = -1
    ''' <summary>
    ''' Same duplicate tracker for 20-character messages, kept apart so the two message kinds never
    ''' suppress each other.
    ''' </summary>
    Private Loc_UDPSeqNoFormer2 As Integer = -1

    '送信先
    Public KSD_UDPSendIP As String = "127.0.0.1"
    ''' <summary>
    ''' Limited broadcast address used by KSPUDP_SendBroadcast. Every send method in this module,
    ''' this one included, targets KSD_UDPSendPort.
    ''' </summary>
    Public KSD_UDPBroadcastSendIP As String = "255.255.255.255"
    ''' <summary>
    ''' Empty by default. KSPUDP_Send1 and KSPUDP_Send2 take their target IP as a parameter and
    ''' return without sending when it is empty.
    ''' </summary>
    Public KSD_UDPSendIP1 As String = ""
    Public KSD_UDPSendIP2 As String = ""
    Public KSD_UDPSendPort As Integer = 50001

    '受信先
    Public KSD_UDPRecvPort As Integer = 50001

    '//-----------------------------------------------------------
    Dim udpClientSend As UdpClient = Nothing
    ''' <summary>
    ''' Each send path has its own client. KSPUDP_Send1 and KSPUDP_Send2 close and clear theirs
    ''' after every message, while udpClientSend is kept open between calls.
    ''' </summary>
    Dim udpClientSend1 As UdpClient = Nothing
    Dim udpClientSend2 As UdpClient = Nothing

    ''' <summary>
    ''' Listening socket. Once set it stays set, because KSPUDP_Close closes it without clearing the
    ''' field.
    ''' </summary>
    Dim udpClientRecv As UdpClient = Nothing

    ''' <summary>
    ''' Text of the last broadcast, kept so the receive callback can compare incoming messages
    ''' against what this process itself sent.
    ''' </summary>
    Private Loc_UDPSent As String = ""

    Dim KSD_UDP_DummyCmd As String = "#####0000#####$$"

    '//単純受信の場合
    Public Sub KSPUDP_RecvAsync()
        ' Only the first call binds the port and later calls return here. A call after
        ' KSPUDP_Close also returns here, because the field still holds the closed client.
        If udpClientRecv IsNot Nothing Then
            Exit Sub
        End If
        '最初の呼び出し時にインスタンスを作成
        Dim ipEndPoint As New IPEndPoint(IPAddress.Any, KSD_UDPRecvPort)
        ' Binding to IPAddress.Any accepts datagrams on every local interface at KSD_UDPRecvPort.
        ' The constructor throws if another socket already holds that port.
        udpClientRecv = New UdpClient(ipEndPoint)
        ' The client is passed as the async state so the callback can end this receive and start
        ' the next one on the same socket.
        udpClientRecv.BeginReceive(AddressOf KSPUDP_RecvCallback, udpClientRecv)
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread for each datagram and re-arms itself at the end, forming a
    ''' receive loop that lasts until the socket fails or is closed.
    ''' </summary>
    Private Sub KSPUDP_RecvCallback(ByVal ar As IAsyncResult)
        Dim udp As UdpClient = CType(ar.AsyncState, UdpClient)
        Dim remoteEP As IPEndPoint = Nothing

        Dim Local_RecvBytes As Byte()
        Dim Local_strRecv As String
        ' A socket error or a disposed client leaves here without calling BeginReceive again. That
        ' ends the receive loop, which is how KSPUDP_Close stops listening.
        Try
            'データを受信した時に呼ばれます
            Local_RecvBytes = udp.EndReceive(ar, remoteEP)
        Catch ex As System.Net.Sockets.SocketException
            'エラー（ソケットが閉じられた場合など）が発生した場合
            Exit Sub
        Catch ex As System.ObjectDisposedException
            'エラー（ソケットが閉じられた場合など）が発生した場合
            Exit Sub
        End Try
        'Local_RecvBytesは受信したデータを格納したバイト型配列
        Local_strRecv = System.Text.Encoding.UTF8.GetString(Local_RecvBytes)
        Try
            ' The first four characters carry the sequence number. Val reads the leading digits,
            ' so "0012..." gives 12, while a non-numeric prefix gives 0 and the message is
            ' skipped.
            If Local_strRecv.Length = KSPC_UDP_MSGLEN1 Then
                Dim Local_UDPSeqNo As Integer = CInt(Val(Local_strRecv.Substring(0, 4)))
                If Local_UDPSeqNo > 0 Then
                    ' Only a number different from the previous one is taken, so a message sent
                    ' several times in a row is handled once.
                    If Not Loc_UDPSeqNoFormer = Local_UDPSeqNo Then
                        Loc_UDPSeqNoFormer = Local_UDPSeqNo
                        '送信されたと同じメッセージなら受け取りを断る
                        If Not Local_strRecv = Loc_UDPSent Then

                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            ' Same sequence and duplicate check for 20-character messages, using
            ' Loc_UDPSeqNoFormer2.
            If Local_strRecv.Length = KSPC_UDP_MSGLEN2 Then
                Dim Local_UDPSeqNo2 As Integer = CInt(Val(Local_strRecv.Substring(0, 4)))
                If Local_UDPSeqNo2 > 0 Then
                    If Not Loc_UDPSeqNoFormer2 = Local_UDPSeqNo2 Then
                        Loc_UDPSeqNoFormer2 = Local_UDPSeqNo2
                        '送信されたと同じメッセージなら受け取りを断る
                        If Not Local_strRecv = Loc_UDPSent Then

                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try


        '再びReceiveメソッドを呼ぶことで次のデータを受信する
        udp.BeginReceive(AddressOf KSPUDP_RecvCallback, udp)
    End Sub

    '//単純送信の場合
    Public Sub KSPUDP_SendAsync(ByVal sSendData As String)

        Dim ipStr As String
        Dim iPort As Integer

        '送信先の設定
        ipStr = KSD_UDPSendIP
        iPort = KSD_UDPSendPort

        '送信するメッセージ
        Dim msg As String = sSendData
        ' UTF-8 is used both here and in the receive callback, so the length checks there count
        ' decoded characters, not bytes.
        Dim sendBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(msg)

        ' The client is created on first use and kept. Unlike KSPUDP_SendBroadcast, this path does
        ' not record the text in Loc_UDPSent.
        If udpClientSend Is Nothing Then
            udpClientSend = New UdpClient()
        End If
        '非同期メソッドでデータ送信
        udpClientSend.BeginSend(sendBytes, sendBytes.Length, ipStr, iPort, AddressOf KSPUDP_SendCallback, udpClientSend)

    End Sub

    'データ送信後呼ばれるコールバック
    Private Sub KSPUDP_SendCallback(ByVal ar As IAsyncResult)
        ' Completes the BeginSend started by KSPUDP_SendAsync. Socket errors are swallowed here,
        ' so the caller is never told that a send failed.
        Dim udp As UdpClient = CType(ar.AsyncState, UdpClient)

        Try
            'Sendメソッドが終わった時に呼ばれます
            udp.EndSend(ar)

        Catch ex As System.Net.Sockets.SocketException
            'エラー（ソケットが閉じられた場合など）が発生した場合

            Exit Sub
        Catch ex As System.ObjectDisposedException
            'エラー（ソケットが閉じられた場合など）が発生した場合
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Sends synchronously on the same client as KSPUDP_SendAsync. Exceptions from Send reach the
    ''' caller because there is no Try here.
    ''' </summary>
    Public Sub KSPUDP_SendBroadcast(ByVal sSendData As String)

        ' Recorded before sending, so it is already set by the time the datagram can come back to
        ' this process's listener.
        Loc_UDPSent = sSendData
        If udpClientSend Is Nothing Then
            udpClientSend = New UdpClient()
        End If

        '送信するデータの読み込み
        Dim sendBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(sSendData)

        udpClientSend.Send(sendBytes, sendBytes.Length, KSD_UDPBroadcastSendIP, KSD_UDPSendPort) '送信するデータ,送信するデータの長さ,送信先のホスト名,送信先のポート番号
    End Sub

    '送信１
    Public Sub KSPUDP_Send1(ByVal sSendData As String, ByVal sSendIP As String)

        Try
            ' An empty IP means no target is configured, so the call is skipped silently.
            If sSendIP = "" Then
                Exit Sub
            End If

            If udpClientSend1 Is Nothing Then
                udpClientSend1 = New UdpClient()
            End If

            '送信するデータの読み込み
            Dim sendBytes As Byte()
            sendBytes = System.Text.Encoding.UTF8.GetBytes(sSendData)
            udpClientSend1.Send(sendBytes, sendBytes.Length, sSendIP, KSD_UDPSendPort) '送信するデータ,送信するデータの長さ,送信先のホスト名,送信先のポート番号
            ' The socket is closed and cleared after each message. If Send throws, these lines are
            ' skipped and the still-open client is reused on the next call.
            udpClientSend1.Close()
            udpClientSend1 = Nothing
        Catch ex As Exception
        End Try

    End Sub

    '送信２
    Public Sub KSPUDP_Send2(ByVal sSendData As String, ByVal sSendIP As String)

        Try
            If sSendIP = "" Then
                Exit Sub
            End If
            If udpClientSend2 Is Nothing Then
                udpClientSend2 = New UdpClient()
            End If

            '送信するデータの読み込み
            Dim sendBytes As Byte()
            sendBytes = System.Text.Encoding.UTF8.GetBytes(sSendData)
            udpClientSend2.Send(sendBytes, sendBytes.Length, sSendIP, KSD_UDPSendPort) '送信するデータ,送信するデータの長さ,送信先のホスト名,送信先のポート番号
            ' Same per-message socket life cycle as KSPUDP_Send1, using its own client field.
            udpClientSend2.Close()
            udpClientSend2 = Nothing
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Closes every client that exists. The fields keep their references, so later calls that find
    ''' a non-Nothing client will use the closed one.
    ''' </summary>
    Public Sub KSPUDP_Close()

        Try
            If udpClientSend IsNot Nothing Then
                udpClientSend.Close()
            End If
            If udpClientSend1 IsNot Nothing Then
                udpClientSend1.Close()
            End If
            If udpClientSend2 IsNot Nothing Then
                udpClientSend2.Close()
            End If
            If udpClientRecv IsNot Nothing Then
                udpClientRecv.Close()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Counts from 1 to 9999 and then wraps to 1, so 9999 is followed by 1. It never returns 0,
    ''' which the receive callback would reject, and it always fits the four-character field read
    ''' there.
    ''' </summary>
    Public Function KSPMakeUDPSeqNo() As Integer

        Loc_UDPSeqNo += 1
        If Loc_UDPSeqNo > 9999 Then
            Loc_UDPSeqNo = 1
        End If

        KSPMakeUDPSeqNo = Loc_UDPSeqNo
    End Function

End Module
