' Stand-in for the devices EcoKeeper polls and this machine lacks: the controller (Omron Host Link
' FINS, read 0101 / write 0102 of DM) and the two power meters (MEWTOCOL RD / WD of D registers;
' CompoWay/F variable read for the Omron meter variant, [POWERMETER] SELECT=1). It answers on
' 127.0.0.1 TCP and on a serial line (one end of a socat pty pair) from register memory it keeps
' per protocol and station, with the frames and checks ModProtocol expects; the measured registers
' move every second. Start: DeviceStandIn.exe PORT [SERIALDEVICE]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program
    Sub Main(ByVal args() As String)
        If args.Length = 0 Then Console.WriteLine("DeviceStandIn.exe PORT [SERIALDEVICE]") : Return
        Dim dev As New Devices With {.Verbose = True}
        dev.DoStartClock()
        Console.WriteLine("TCP 127.0.0.1:" & dev.DoStartTcp(CInt(args(0))))
        If args.Length > 1 Then dev.DoStartSerial(args(1)) : Console.WriteLine("Serial " & args(1))
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module

Public Class Devices
    Implements IDisposable

    Private Const STX As Char = ChrW(2)
    Private Const ETX As Char = ChrW(3)
    Private Shared ReadOnly Loc_Enc As Encoding = Encoding.GetEncoding(28591)

    ''' <summary>
    ''' Registers 0 to 9999 of each device: "DM:1" (FINS unit 1), "D:2" (MEWTOCOL station 2),
    ''' "C0:1" (CompoWay/F node 1, variable type C0).
    ''' </summary>
    Public ReadOnly Memory As New Dictionary(Of String, Integer())
    ''' <summary>Each request answered, for example "DM:1 R2000x62" or "D:2 W100x2".</summary>
    Public ReadOnly Log As New Concurrent.ConcurrentQueue(Of String)
    ''' <summary>Shows each request and its answer on the console.</summary>
    Public Verbose As Boolean
    Private Loc_Seconds As Integer
    Private Loc_Clock As Timer
    Private Loc_Listener As TcpListener
    Private Loc_Serial As FileStream

    ''' <summary>The registers of one device, made on first use with its starting values.</summary>
    Public Function Regs(ByVal sArea As String, ByVal iStation As Integer) As Integer()
        Dim r As Integer() = Nothing
        SyncLock Memory
            If Not Memory.TryGetValue(sArea & ":" & iStation, r) Then
                r = New Integer(9999) {}
                Select Case sArea
                    Case "DM"   ' frequency limits 30.0 / 60.0 Hz, three readings (0.1) per unit, pump 1 running
                        r(2000) = 300 : r(2001) = 600 : r(2005) = 250 : r(2006) = 180 : r(2007) = 450 : r(2010) = 1
                        r(2030) = 300 : r(2031) = 600 : r(2035) = 260 : r(2036) = 190 : r(2037) = 400
                    Case "D"    ' energy D100-101 (0.01 kWh), power D176-177 (0.01 kW)
                        DoSet32(r, 100, 500000 * iStation) : DoSet32(r, 176, 800 + 400 * iStation)
                    Case Else   ' power (variable 8) and energy (120)
                        r(8) = 10 + 5 * iStation : r(120) = 1000 * iStation
                End Select
                Memory(sArea & ":" & iStation) = r
            End If
        End SyncLock
        Return r
    End Function

    ''' <summary>
    ''' Every second the power swings (one swing in two minutes), the energy grows by a minute of
    ''' that power, and the controller's readings and counters move.
    ''' </summary>
    Public Sub DoStartClock()
        Loc_Clock = New Timer(AddressOf DoTick, Nothing, 1000, 1000)
    End Sub

    Private Sub DoTick(ByVal state As Object)
        SyncLock Memory
            Loc_Seconds += 1
            Dim w As Double = Math.Sin(Loc_Seconds * Math.PI / 60)
            For Each k As String In Memory.Keys
                Dim r As Integer() = Memory(k)
                Dim n As Integer = CInt(k.Split(":"c)(1))
                Select Case k.Split(":"c)(0)
                    Case "DM"
                        r(2005) = CInt(250 + 40 * w) : r(2006) = CInt(180 + 20 * w) : r(2035) = CInt(260 - 40 * w)
                        r(2011) = (r(2011) + 1) Mod 10000 : r(2041) = (r(2041) + 1) Mod 10000
                    Case "D"
                        DoSet32(r, 176, CInt((800 + 400 * n) * (1 + 0.3 * w)))
                        DoSet32(r, 100, r(100) + (r(101) << 16) + (r(176) + (r(177) << 16)) \ 60)
                    Case Else
                        r(8) = CInt((10 + 5 * n) * (1 + 0.3 * w)) : r(120) += 1
                End Select
            Next
        End SyncLock
    End Sub

    Private Shared Sub DoSet32(ByVal r As Integer(), ByVal iAdr As Integer, ByVal iVal As Integer)
        r(iAdr) = iVal And &HFFFF : r(iAdr + 1) = (iVal >> 16) And &HFFFF
    End Sub

    ''' <summary>Listens on 127.0.0.1 (port 0 takes a free one) and returns the port.</summary>
    Public Function DoStartTcp(ByVal iPort As Integer) As Integer
        Loc_Listener = New TcpListener(IPAddress.Loopback, iPort)
        Loc_Listener.Start()
        DoThread(Sub()
                     Try
                         Do
                             Dim c As TcpClient = Loc_Listener.AcceptTcpClient()
                             DoThread(Sub() DoServe(c.GetStream()))
                         Loop
                     Catch ex As Exception          ' stopped
                     End Try
                 End Sub)
        Return CType(Loc_Listener.LocalEndpoint, IPEndPoint).Port
    End Function

    ''' <summary>
    ''' Serves a serial device. It is opened as a file: Mono's SerialPort cannot open a pty (its
    ''' modem-line ioctls fail there), and a pty needs no line settings.
    ''' </summary>
    Public Sub DoStartSerial(ByVal sDevice As String)
        Loc_Serial = New FileStream(sDevice, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        DoThread(Sub() DoServe(Loc_Serial))
    End Sub

    Private Shared Sub DoThread(ByVal a As ThreadStart)
        Dim t As New Thread(a) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Loc_Clock IsNot Nothing Then Loc_Clock.Dispose()
        If Loc_Listener IsNot Nothing Then Loc_Listener.Stop()
        If Loc_Serial IsNot Nothing Then Loc_Serial.Close()
    End Sub

    ''' <summary>Answers the requests read from one link until it closes.</summary>
    Private Sub DoServe(ByVal oLink As Stream)
        Dim sBuf As String = ""
        Dim b(255) As Byte
        Try
            Do
                Dim n As Integer = oLink.Read(b, 0, b.Length)
                If n < 1 Then Exit Do
                For i As Integer = 0 To n - 1
                    Dim sAns As String = DoFeed(ChrW(b(i)), sBuf)
                    If sAns IsNot Nothing Then oLink.Write(Loc_Enc.GetBytes(sAns), 0, sAns.Length) : oLink.Flush()
                Next
            Loop
        Catch ex As Exception              ' the link was closed
        End Try
    End Sub

    ''' <summary>Takes one received character and gives the answer when it ends a request.</summary>
    Private Function DoFeed(ByVal c As Char, ByRef sBuf As String) As String
        DoFeed = Nothing
        If sBuf.Length > 1 AndAlso sBuf(0) = STX AndAlso sBuf.EndsWith(ETX) Then     ' the BCC after ETX
            DoFeed = DoAnswer(sBuf & c) : sBuf = ""
        ElseIf c = "%"c OrElse c = "@"c OrElse c = STX Then
            sBuf = c
        ElseIf c = ControlChars.Cr AndAlso sBuf <> "" AndAlso sBuf(0) <> STX Then    ' CR ends MEWTOCOL and FINS
            DoFeed = DoAnswer(sBuf) : sBuf = ""
        ElseIf sBuf <> "" Then
            sBuf &= c
        End If
    End Function

    ''' <summary>
    ''' The answer to one request (start character up to CR, or STX up to the BCC); Nothing, as from
    ''' a device that ignores it, when its check fails or it is not understood.
    ''' </summary>
    Public Function DoAnswer(ByVal s As String) As String
        Dim sAns As String = Nothing
        Try
            Select Case s(0)
                Case "%"c : sAns = DoMewtocol(s)
                Case "@"c : sAns = DoFins(s)
                Case Else : sAns = DoCompoWayF(s)
            End Select
        Catch ex As Exception
        End Try
        If Verbose Then Console.WriteLine(DoShow(s) & " -> " & If(sAns Is Nothing, "(none)", DoShow(sAns)))
        Return sAns
    End Function

    ''' <summary>
    ''' "%SS#RDD" start(5) end(5) BCC gives "%SS$RD" words BCC CR; "%SS#WDD" start end words BCC stores
    ''' and gives "%SS$WD" BCC CR. A word is 4 hex characters, low byte first; the BCC is the XOR of
    ''' every character before it, in 2 hex characters.
    ''' </summary>
    Private Function DoMewtocol(ByVal s As String) As String
        If DoXor(s.Substring(0, s.Length - 2)).ToString("X2") <> s.Substring(s.Length - 2) Then Return Nothing
        Dim iSt As Integer = CInt(s.Substring(1, 2))
        Dim iAdr As Integer = CInt(s.Substring(7, 5))
        Dim iNum As Integer = CInt(s.Substring(12, 5)) - iAdr + 1
        Dim r As Integer() = Regs("D", iSt)
        Dim sAns As String = "%" & s.Substring(1, 2) & "$" & s.Substring(4, 2)
        For i As Integer = 0 To iNum - 1
            If s(4) = "W"c Then
                r(iAdr + i) = Convert.ToInt32(s.Substring(19 + i * 4, 2) & s.Substring(17 + i * 4, 2), 16)
            Else
                sAns &= (r(iAdr + i) And &HFF).ToString("X2") & (r(iAdr + i) >> 8).ToString("X2")
            End If
        Next
        Log.Enqueue("D:" & iSt & " " & s(4) & iAdr & "x" & iNum)
        Return sAns & DoXor(sAns).ToString("X2") & ControlChars.Cr
    End Function

    ''' <summary>
    ''' "@UUFA" wait(1) ICF DNA DA1 DA2 SNA (2 hex each), "01" read / "02" write, "82" (DM),
    ''' start(4 hex), "00", count(4 hex), the words to write, FCS "*" gives "@UUFA00" "40000000"
    ''' "010x" "0000" words FCS "*" CR. A word is 4 decimal digits, as DoRetEcoKeeperData reads it;
    ''' the FCS is the XOR of every character before it, in 2 hex characters.
    ''' </summary>
    Private Function DoFins(ByVal s As String) As String
        Dim sCode As String = s.Substring(14, 4)
        If DoXor(s.Substring(0, s.Length - 3)).ToString("X2") & "*" <> s.Substring(s.Length - 3) OrElse
           (sCode <> "0101" AndAlso sCode <> "0102") OrElse s.Substring(18, 2) <> "82" Then Return Nothing
        Dim iUnit As Integer = CInt(s.Substring(1, 2))
        Dim iAdr As Integer = Convert.ToInt32(s.Substring(20, 4), 16)
        Dim iNum As Integer = Convert.ToInt32(s.Substring(26, 4), 16)
        Dim r As Integer() = Regs("DM", iUnit)
        Dim sAns As String = "@" & s.Substring(1, 2) & "FA00" & "40000000" & sCode & "0000"
        For i As Integer = 0 To iNum - 1
            If sCode = "0102" Then r(iAdr + i) = CInt(s.Substring(30 + i * 4, 4)) Else sAns &= (r(iAdr + i) Mod 10000).ToString("0000")
        Next
        Log.Enqueue("DM:" & iUnit & If(sCode = "0102", " W", " R") & iAdr & "x" & iNum)
        Return sAns & DoXor(sAns).ToString("X2") & "*" & ControlChars.Cr
    End Function

    ''' <summary>
    ''' STX node(2) "00" "0" "0101" type(2) start(4 hex) "00" count(4 hex) ETX BCC gives STX node "00"
    ''' "00" "0101" "0000" values (8 hex each) ETX BCC. The BCC is the XOR of the characters after STX
    ''' up to ETX, as one character.
    ''' </summary>
    Private Function DoCompoWayF(ByVal s As String) As String
        If DoXor(s.Substring(1, s.Length - 2)) <> AscW(s(s.Length - 1)) OrElse s.Substring(6, 4) <> "0101" Then Return Nothing
        Dim iNode As Integer = CInt(s.Substring(1, 2))
        Dim iAdr As Integer = Convert.ToInt32(s.Substring(12, 4), 16)
        Dim iNum As Integer = Convert.ToInt32(s.Substring(18, 4), 16)
        Dim r As Integer() = Regs(s.Substring(10, 2), iNode)
        Dim sAns As String = s.Substring(1, 2) & "00000101" & "0000"
        For i As Integer = 0 To iNum - 1
            sAns &= r(iAdr + i).ToString("X8")
        Next
        Log.Enqueue(s.Substring(10, 2) & ":" & iNode & " R" & iAdr & "x" & iNum)
        Return STX & sAns & ETX & ChrW(DoXor(sAns & ETX))
    End Function

    Private Shared Function DoXor(ByVal s As String) As Integer
        Dim x As Integer = 0
        For Each c As Char In s
            x = x Xor AscW(c)
        Next
        Return x
    End Function

    Private Shared Function DoShow(ByVal s As String) As String
        Dim sOut As String = ""
        For Each c As Char In s
            sOut &= If(c < " "c, "<" & AscW(c).ToString("X2") & ">", c.ToString())
        Next
        Return sOut
    End Function
End Class
