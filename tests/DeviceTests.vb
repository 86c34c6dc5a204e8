Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports DeviceStandIn
Imports EcoKeeper

''' <summary>
''' The device jobs, each from the program's start (as StartTests runs it) with settings beside
''' EcoKeeper.exe pointing at the device stand-in on 127.0.0.1.
''' </summary>
Public Class DeviceTests
    Implements IDisposable

    Private ReadOnly Loc_Dir As String = Path.Combine(Path.GetTempPath(), "devtest_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Loc_Dev As New Devices()
    Private ReadOnly Loc_Port As Integer = Loc_Dev.DoStartTcp(0)
    Private ReadOnly Loc_UdpPort As Integer
    Private ReadOnly Loc_Today As String = Now.ToString("yyyyMMdd")

    Public Sub New()
        Directory.CreateDirectory(Loc_Dir)
        DoSaveIni()
        Using u As New Net.Sockets.UdpClient(0)
            Loc_UdpPort = CType(u.Client.LocalEndPoint, Net.IPEndPoint).Port
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Loc_Dev.Dispose()
        DoEnd()
        G_MonitorMode = 0 : G_EcoKeeperSimMode = 0 : G_TCP_SWITCH = False : G_PowerMeter_Select = 0 : G_SENDPROCCycle = 30
        Directory.Delete(Loc_Dir, True)
    End Sub

    ''' <summary>This program's settings: data under the temp folder, TCP to the stand-in.</summary>
    Private Sub DoSettings(Optional ByVal sSim As String = "0", Optional ByVal sMonitor As String = "0", Optional ByVal sEco As String = "")
        DoWriteSettings(G_ExeDir, Loc_Dir, "[SIMULATION]" & vbLf & "SIMULATION=" & sSim & vbLf & "[ONLINE]" & vbLf & "MODE=0" & vbLf &
                        "[UDP]" & vbLf & "SENDUSE=0" & vbLf & "RECVPORT=" & Loc_UdpPort & vbLf,
                        If(sEco <> "", sEco, "[Ch]" & vbLf & "BRName01=1" & vbLf & "BRPM101=2" & vbLf & "BRPM201=3" & vbLf & "[POWERMETER]" & vbLf & "SELECT=0" & vbLf),
                        sMonitor)
    End Sub

    Private Sub DoWriteSettings(ByVal sExeDir As String, ByVal sRoot As String, ByVal sSystem As String, ByVal sEco As String, Optional ByVal sMonitor As String = "0")
        File.WriteAllText(Path.Combine(sExeDir, "System.ini"), sSystem & "BROADCASTIP=127.0.0.1" & vbLf & "[SYSTEM]" & vbLf & "ROOTDIR=" & sRoot & "/" & vbLf &
                          "MONITORMODE=" & sMonitor & vbLf & "SENDPROCCYCLE=1" & vbLf & "ECOPOWERMETERNUMFLAG=1" & vbLf)
        File.WriteAllText(Path.Combine(sExeDir, "EcoKeeper.ini"), sEco)
        File.WriteAllText(Path.Combine(sExeDir, "PROTOCOL.INI"),
                          "[COMSELECT]" & vbLf & "COM_TCP=1" & vbLf & "[TCPIP]" & vbLf & "IPADR=127.0.0.1" & vbLf & "PORTNO=" & Loc_Port & vbLf)
    End Sub

    ''' <summary>Starts the program as EcoKeeper.exe does (ProgramRun), runs act on the main window and ends it.</summary>
    Private Sub DoRun(ByVal act As Action(Of FrmMain))
        G_EcoKeeperData_Today = "" : G_PowerMetrData_Today = ""     ' day-file caches of an earlier run
        DoStart(30)
        Try
            act(G_Main)
        Finally
            DoQuit()
        End Try
    End Sub

    ''' <summary>Goes online through the menu; the send timer ticks every 250 ms instead of every second.</summary>
    Private Shared Sub DoOnline(ByVal frm As FrmMain)
        UI(Sub()
               frm.オンラインToolStripMenuItem1.PerformClick()
               frm.tmrSendCommand.Interval = 250
           End Sub)
    End Sub

    ''' <summary>The first line of today's file in a device folder (00 controller, 01 and 02 meters), or "".</summary>
    Private Function DoDayLine(ByVal sFolder As String) As String
        Dim f As String = Path.Combine(Loc_Dir, "EcoKeeper1", Loc_Today.Substring(0, 4), sFolder, Loc_Today & ".TXT")
        If Not File.Exists(f) Then Return ""
        Return File.ReadAllLines(f).FirstOrDefault(Function(l) l <> "")
    End Function

    <Fact>
    Public Sub PollingOverTcpSavesAndShowsEachDevice()
        DoSettings()
        Dim dm As Integer() = Loc_Dev.Regs("DM", 1)
        dm(2005) = 253 : dm(2009) = 8 : dm(2010) = 2            ' a reading, alarm code 8 (alarm 1), pump 1 ON
        Dim pm As Integer() = Loc_Dev.Regs("D", 2)
        pm(176) = 1234 : pm(100) = 50000 : pm(101) = 0          ' meter 1: 12.34 kW, 500.00 kWh
        DoRun(Sub(frm)
                  Dim lit As New HashSet(Of String)
                  DoOnline(frm)
                  WaitFor(Function()
                              UI(Sub()
                                     For Each l In {frm.lblSND1, frm.lblRCV1, frm.lblSND2, frm.lblRCV2}
                                         If l.ForeColor <> Color.White AndAlso l.ForeColor <> Color.FromArgb(160, 160, 160) Then lit.Add(l.Name)
                                     Next
                                 End Sub)
                              Return lit.Count = 4 AndAlso DoDayLine("00") <> "" AndAlso DoDayLine("01") <> "" AndAlso DoDayLine("02") <> "" AndAlso
                                     UI(Function() CStr(frm.DataGridView1.Rows(0).Cells(6).Value) <> "" AndAlso clGlaph.ataiY(1, 0) = 12.34)
                          End Function)
                  Assert.Equal({"12.34", "500.0", "25.3"}, UI(Function() {CStr(frm.DataGridView1.Rows(0).Cells(2).Value), CStr(frm.DataGridView1.Rows(0).Cells(3).Value), CStr(frm.DataGridView1.Rows(0).Cells(6).Value)}))
                  Assert.Equal({G_EcoKeeperActBackColor_ON, G_EcoKeeperAlmBackColor_ON}, UI(Function() {frm.lblPOMP1.BackColor, frm.lblEcoKeeperAlarm.BackColor}))
                  Assert.Equal("Connecting", UI(Function() frm.lblConnectSts.Text))
              End Sub)
        Assert.Contains(",02,12.34,500.0,", DoDayLine("01"))
        Assert.Contains(",03,", DoDayLine("02"))
        Assert.Contains(",01,25.3,", DoDayLine("00"))
        ' A reply stamped before midnight and saved after it joins the hours already in its day's file.
        Dim sDay As String = Now.AddDays(-1).ToString("yyyyMMdd")
        Dim f As String = Path.Combine(Loc_Dir, "EcoKeeper1", sDay.Substring(0, 4), "00", sDay & ".TXT")
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllText(f, sDay & ",220000,01,21.0" & vbCrLf)
        DoSaveEcoKeeperFile(sDay & ",230000,01,22.0")
        Assert.Equal({sDay & ",220000,01,21.0", sDay & ",230000,01,22.0"}, File.ReadAllLines(f).Where(Function(l) l <> ""))
    End Sub

    <Fact>
    Public Sub OmronMetersAndThreeControllerBlocksArePolled()
        DoSettings(sEco:="[Ch]" & vbLf & "BRName01=1" & vbLf & "BRPM101=2" & vbLf & "BRPM201=3" & vbLf & "[POWERMETER]" & vbLf & "SELECT=1" & vbLf &
                   "[ECOKEEPER]" & vbLf & "ADR01=2000" & vbLf & "LEN01=62" & vbLf & "ADR02=2100" & vbLf & "LEN02=2" & vbLf & "ADR03=2200" & vbLf & "LEN03=2" & vbLf)
        Loc_Dev.Regs("C0", 2)(8) = 15 : Loc_Dev.Regs("C0", 3)(8) = 17   ' CompoWay/F variable 8: power
        DoRun(Sub(frm)
                  DoOnline(frm)
                  WaitFor(Function() DoDayLine("01") <> "" AndAlso DoDayLine("02") <> "" AndAlso Loc_Dev.Log.Contains("DM:1 R2200x2") AndAlso
                                     UI(Function() {CStr(frm.DataGridView1.Rows(0).Cells(2).Value), CStr(frm.DataGridView1.Rows(0).Cells(4).Value)}.SequenceEqual({"15.00", "17.00"}) AndAlso
                                                   Enumerable.Range(0, 32).Any(Function(i) clGlaph.ataiY(2, i) = 17)))
              End Sub)
        Assert.Contains(",02,15.00,", DoDayLine("01"))
        Assert.Contains(",03,17.00,", DoDayLine("02"))
        Assert.Contains(",01,25.0,", DoDayLine("00"))
        Assert.Contains("DM:1 R2100x2", Loc_Dev.Log)
    End Sub

    <Fact>
    Public Sub SimulationSavesAndShowsEachDeviceWithoutOne()
        DoSettings(sSim:="1")
        DoRun(Sub(frm)
                  DoOnline(frm)
                  WaitFor(Function() DoDayLine("00") <> "" AndAlso DoDayLine("01") <> "" AndAlso DoDayLine("02") <> "" AndAlso
                                     UI(Function() CStr(frm.DataGridView1.Rows(0).Cells(2).Value)) = "5.12")
              End Sub)
        Assert.Contains(",02,5.12,2.6,", DoDayLine("01"))
        Assert.Contains(",03,", DoDayLine("02"))
        Assert.Empty(Loc_Dev.Log)
    End Sub

    <Fact>
    Public Sub ParameterAndValueSetReachTheDeviceMemoryAndTheParametersShowAsTyped()
        DoSettings()
        DoRun(Sub(frm)
                  Dim para As FrmEcoKeeperParameter = Open(Of FrmEcoKeeperParameter)(AddressOf frm.TCPIP設定ToolStripMenuItem.PerformClick)
                  UI(Sub()
                         para.txtItem01.Text = "35.5" : para.txtItem02.Text = "55" : para.txtItem04.Text = "58.2"
                     End Sub)
                  MsgText(AddressOf para.CmdSubmit.PerformClick, DialogResult.Yes)
                  WaitFor(Function() Loc_Dev.Log.Contains("DM:1 W860x16"))
                  ' Reopened, the dialog shows the saved limits as typed, and 登録 finds no change.
                  para = Open(Of FrmEcoKeeperParameter)(AddressOf frm.TCPIP設定ToolStripMenuItem.PerformClick)
                  Assert.Equal({"35.5", "55.0", "0.0", "58.2"}, UI(Function() {para.txtItem01.Text, para.txtItem02.Text, para.txtItem03.Text, para.txtItem04.Text}))
                  Assert.StartsWith("パラメータの変更はありません。", MsgText(AddressOf para.CmdSubmit.PerformClick, DialogResult.Yes))
                  Dim ope As FrmEcoPowerMeterOpe = Open(Of FrmEcoPowerMeterOpe)(AddressOf frm.EcoPowerMeter値セットToolStripMenuItem2.PerformClick)
                  UI(Sub()
                         ope.txtPMMsNo.Text = "2" : ope.txtDataRegister.Text = "123456"     ' preset D100: energy, 2 words
                     End Sub)
                  MsgText(AddressOf ope.btnStartWrite.PerformClick, DialogResult.Yes, DialogResult.OK)
                  WaitFor(Function() Loc_Dev.Log.Where(Function(l) l = "DM:1 W860x16").Count() = 2 AndAlso Loc_Dev.Log.Contains("D:2 W100x2"))
              End Sub)
        Dim dm As Integer() = Loc_Dev.Regs("DM", 1)
        Dim pm As Integer() = Loc_Dev.Regs("D", 2)
        Assert.Equal({355, 550, 582, 123456}, {dm(860), dm(861), dm(871), pm(100) + (pm(101) << 16)})
    End Sub

    <Fact>
    Public Sub TestConsoleReadsEachDevice()
        DoSettings()
        DoRun(Sub(frm)
                  Dim con As frmCOM = Open(Of frmCOM)(Sub() GetType(FrmMain).GetMethod("FrmMain_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {frm, New KeyEventArgs(Keys.Control Or Keys.Shift Or Keys.A)}))
                  UI(Sub()
                         con.txtGOUKINo.Text = "2" : con.btnEcoPowerMeterReadVar.PerformClick()
                         con.txtGOUKINo.Text = "3" : con.btnEcoPowerMeterReadVar2.PerformClick()
                         con.txtGOUKINo.Text = "1" : con.txtStartCH.Text = "2000" : con.txtNumCH.Text = "62" : con.btnEcoKeeperReadVar.PerformClick()
                         con.txtStartCH.Text = "8" : con.txtNumCH.Text = "1" : con.btnReadVarC0.PerformClick()
                     End Sub)
                  ' Each reply as received (RECV:), STX shown as <2>.
                  WaitFor(Function()
                              Dim sShown As String = UI(Function() String.Join(vbLf, con.ListBox1.Items.Cast(Of Object)()))
                              Return {"%02$RD", "%03$RD", "@01FA00", "<2>01000001010000"}.All(Function(h) sShown.Contains(h))
                          End Function)
                  UI(Sub() con.Close())
              End Sub)
        Assert.Equal({"D:2 R100x10", "D:3 R176x2", "DM:1 R2000x62", "C0:1 R8x1"}, Loc_Dev.Log)
    End Sub

    <Fact>
    Public Sub ViewerShowsAndSavesWhatASenderSends()
        ' The sender: a second EcoKeeper (simulation, auto online) in its own folder, sending to this one's UDP port.
        Dim sSender As String = Path.Combine(Loc_Dir, "sender")
        Directory.CreateDirectory(sSender)
        For Each f In Directory.GetFiles(G_ExeDir).Where(Function(x) {"EcoKeeper.", "System.", "ITEM", "Logging"}.Any(Function(n) Path.GetFileName(x).StartsWith(n)))
            File.Copy(f, Path.Combine(sSender, Path.GetFileName(f)))
        Next
        DoWriteSettings(sSender, sSender, "[SIMULATION]" & vbLf & "SIMULATION=1" & vbLf & "[ONLINE]" & vbLf & "MODE=1" & vbLf & "[UDP]" & vbLf &
                        "SENDUSE=1" & vbLf & "SENDIP1=127.0.0.1" & vbLf & "SENDPORT=" & Loc_UdpPort & vbLf,
                        "[Ch]" & vbLf & "BRName01=1" & vbLf & "BRPM101=2" & vbLf & "BRPM201=3" & vbLf)
        DoSettings(sMonitor:="1")
        DoRun(Sub(frm)
                  Using p As Process = Process.Start(New ProcessStartInfo("mono", "EcoKeeper.exe") With {.WorkingDirectory = sSender, .UseShellExecute = False})
                      Try
                          WaitFor(Function() DoDayLine("00") <> "" AndAlso DoDayLine("01") <> "" AndAlso DoDayLine("02") <> "" AndAlso
                                             UI(Function() CStr(frm.DataGridView1.Rows(0).Cells(2).Value)) = "5.12")
                      Finally
                          p.Kill()
                          p.WaitForExit()
                      End Try
                  End Using
              End Sub)
        Assert.Contains(",02,5.12,2.6,", DoDayLine("01"))
    End Sub

End Class
