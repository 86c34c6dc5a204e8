Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports EcoKeeper

' Mail and FTP through the stand-ins of SendMail.exe and WinSCP.exe (stubs/), against servers on
' loopback (Debian's python3: smtpd, pyftpdlib), and the auto end / auto reboot of the running program.
Public Class MailFtpTests
    Implements IDisposable

    Private ReadOnly Loc_Dir As String = Path.Combine(Path.GetTempPath(), "mailftptest_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Loc_MyPath As String = KSPMyAppDir()       ' G_MyPath of the program started here
    Private ReadOnly Loc_RebootLog As String = Path.Combine(G_ExeDir, "ExitWindowsEx.log")
    Private ReadOnly Loc_Data As String = "EcoKeeper1/2024"     ' in the data folder, as shipped FTP.INI's LOCALFOLDER names it
    Private ReadOnly Loc_Srv As String = Path.Combine(Loc_Dir, "srv/")     ' the FTP server's root
    ' Module state the tests change, put back in Dispose.
    Private ReadOnly Loc_Fields() As FieldInfo = GetType(ModFTPUpload).GetFields().Concat(GetType(ModMailBaseInf).GetFields()).Concat(GetType(ModIF).GetFields()).Concat(
        {"G_MyPath", "G_SystemIniPath", "G_AutoEndHour", "G_AutoEndMinu", "G_AutoEndLastExeDate", "G_AutoRebootHour", "G_AutoRebootMinu", "G_AutoRebootLastExeDate"}.
        Select(Function(s) GetType(ModEcoKeeperMain).GetField(s))).Where(Function(f) Not f.IsLiteral).ToArray()
    Private ReadOnly Loc_Values() As Object = Loc_Fields.Select(Function(f) f.GetValue(Nothing)).ToArray()
    Private ReadOnly Loc_SendTo() As String = CType(G_SendTo.Clone(), String())
    Private Loc_Server As Process
    Private Loc_Port As Integer

    Public Sub New()
        Directory.CreateDirectory(Loc_Dir)
        DoSaveIni()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DoEnd()
        If Loc_Server IsNot Nothing Then Loc_Server.Kill() : Loc_Server.WaitForExit()
        For i As Integer = 0 To Loc_Fields.Length - 1
            Loc_Fields(i).SetValue(Nothing, Loc_Values(i))
        Next
        Array.Copy(Loc_SendTo, G_SendTo, Loc_SendTo.Length)
        For Each s As String In {"upload.txt", "ENDREBOOT.ini"}
            File.Delete(Path.Combine(Loc_MyPath, s))
        Next
        If Directory.Exists(Loc_Data) Then Directory.Delete(Loc_Data, True)
        File.Delete(Loc_RebootLog)
        Directory.Delete(Loc_Dir, True)
    End Sub

    ' Starts /usr/bin/python3 with the arguments ({0}: a free loopback port) and waits until it listens.
    Private Sub StartServer(ByVal sArgs As String)
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start() : Loc_Port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        Dim psi As New ProcessStartInfo("/usr/bin/python3", "-W ignore " & String.Format(sArgs, Loc_Port))
        psi.UseShellExecute = False : psi.RedirectStandardError = True : psi.RedirectStandardOutput = True
        Loc_Server = Process.Start(psi)
        Loc_Server.BeginErrorReadLine() : Loc_Server.BeginOutputReadLine()
        WaitFor(Function()
                    Try
                        Using c As New TcpClient("127.0.0.1", Loc_Port)
                        End Using
                        Return True
                    Catch ex As SocketException
                        Return False
                    End Try
                End Function)
    End Sub

    ' A time set to the present minute must still be it when the program checks it a few seconds on.
    Private Shared Function NowAwayFromMinuteEnd() As Date
        If Now.Second > 45 Then Thread.Sleep((61 - Now.Second) * 1000)
        Return Now
    End Function

    Private Sub WriteMyPathIni(ByVal sName As String, ByVal ParamArray sLines() As String)
        File.WriteAllLines(Path.Combine(Loc_MyPath, sName), sLines)
    End Sub

    ' TimDispDayTime checks the end / reboot times every 45th tick: its next tick is made the 45th.
    Private Shared Sub CheckEndOrRebootOnNextTick()
        UI(Sub() GetType(FrmMain).GetField("Loc_TimeOutCounter2", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(G_Main, 1))
    End Sub

    ' A file and a day file in the data folder, a loopback FTP server, the program started with the
    ' shipped FTP.INI, and 基本設定 ▸ FTP基本設定 (licence BUNRUI1, which the trial has) with the
    ' server, user and password entered.
    Private Function StartWithFtpDialog() As FrmFTPSet
        Directory.CreateDirectory(Loc_Data & "/00")
        Directory.CreateDirectory(Loc_Srv)
        File.WriteAllText(Loc_Data & "/a.txt", "a")
        File.WriteAllText(Loc_Data & "/00/20240205.TXT", "day")
        StartServer("-m pyftpdlib -i 127.0.0.1 -p {0} -w -u user -P p@ss/1 -d " & Loc_Srv)     ' a password that a URL must carry encoded
        DoStart(30)
        Dim dlg As FrmFTPSet = Open(Of FrmFTPSet)(AddressOf G_Main.FTP基本設定ToolStripMenuItem.PerformClick)
        UI(Sub()
               dlg.txtHostName.Text = "127.0.0.1:" & Loc_Port : dlg.txtUserID.Text = "user" : dlg.txtPassword.Text = "p@ss/1"
           End Sub)
        Return dlg
    End Function

    Private Function Uploaded() As Boolean
        Return File.Exists(Loc_Srv & "2024/a.txt") AndAlso File.Exists(Loc_Srv & "2024/00/20240205.TXT") AndAlso File.ReadAllText(Loc_Srv & "2024/00/20240205.TXT") = "day"
    End Function

    <Fact>
    Public Sub MailBaseSettingsAndRecipientsAreSavedByTheirDialogsAndReadBack()
        ' Both dialogs are behind the BUNRUI9 licence check, which the trial fails: opened directly.
        G_MyPath = Loc_Dir : G_SystemIniPath = Path.Combine(Loc_Dir, "System.ini")
        Using frm As New FrmMailBaseInfSet
            frm.Show()
            frm.tbxSMTPHOST.Text = "127.0.0.1:2525" : frm.cmbSMTPPort.SelectedIndex = 3
            frm.tbxSMTPUSER.Text = "user" : frm.tbxSMTPPASS.Text = "pass" : frm.tbxFROMMAILADR01.Text = " from@example.com"
            frm.btnOK.PerformClick()
        End Using
        Using frm As New FrmSENDTO
            frm.Show()
            frm.txtSendTo01.Text = "a@example.com" : frm.txtSendTo03.Text = " b@example.com "
            frm.btnOK.PerformClick()
        End Using
        G_SendFrSMTP = "" : G_SendFrSMTPPORT = 0 : G_FromUser = "" : G_FromPassword = "" : G_FromMailAdr = ""
        Array.Clear(G_SendTo, 0, G_SendTo.Length)
        DoReadMailBaseInf()
        DoInitMailDefault2()
        Assert.Equal({"127.0.0.1:2525", "user", "pass", "from@example.com"}, {G_SendFrSMTP, G_FromUser, G_FromPassword, G_FromMailAdr})
        Assert.Equal(3, G_SendFrSMTPPORT)
        Assert.Equal("a@example.com,b@example.com", DoRetMailSendTo())
    End Sub

    <Fact>
    Public Sub TestMailIsDeliveredBySendMailToTheLoopbackSmtpServer()
        ' The trial refuses mail (ModMail's mail licence check): the test begins below that check,
        ' with the start of SendMail.exe and the arguments that DoSendMailProcedure makes.
        Dim sMail As String = Path.Combine(Loc_Dir, "mail.txt")
        StartServer("-c ""import smtpd,asyncore,sys;S=type('S',(smtpd.SMTPServer,),{{'process_message':lambda s,p,f,r,d,**k:(open(sys.argv[2],'ab').write(d),None)[1]}});S(('127.0.0.1',int(sys.argv[1])),None);asyncore.loop()"" {0} " & sMail)
        File.Copy(Path.Combine(G_ExeDir, "SendMail.exe"), Path.Combine(Loc_Dir, "SendMail.exe"))
        G_MyPath = Loc_Dir
        G_SendFrSMTP = "127.0.0.1:" & Loc_Port : G_SendFrSMTPPORT = 0
        G_FromUser = "user" : G_FromPassword = "pass" : G_FromMailAdr = "from@example.com"
        DoSaveMailBaseInf()
        For i As Integer = 1 To 8
            G_SendTo(i) = ""
        Next
        G_SendTo(1) = "a@example.com" : G_SendTo(3) = "b@example.com"
        Dim sArgs As String = """BRIVINO2017"" """ & DoRetMailSendTo() & """ ""【テストメール】,送信テストを行います。"""
        Assert.Equal("0000", modProcess.DoExecProc5MULTIRedirect(G_MyPath & "\SendMail.exe", sArgs))
        Dim sData As String = File.ReadAllText(sMail)
        Assert.Contains("From: from@example.com", sData)
        Assert.Contains("To: a@example.com, b@example.com", sData)
        Assert.Contains(Convert.ToBase64String(Encoding.UTF8.GetBytes("送信テストを行います。")), sData)

        ' No server: the test mail dialog must get a failure, i.e. anything but "0000".
        Loc_Server.Kill() : Loc_Server.WaitForExit() : Loc_Server = Nothing
        Dim sRet As String = modProcess.DoExecProc5MULTIRedirect(G_MyPath & "\SendMail.exe", sArgs)
        Assert.NotEqual("0000", sRet)
        Assert.NotEqual("", sRet)
    End Sub

    <Fact>
    Public Sub FtpSettingsAreSavedByTheirDialogAndReadBack()
        G_MyPath = Loc_Dir
        Using frm As New FrmFTPSet
            frm.Show()
            frm.txtHostName.Text = "127.0.0.1:2121" : frm.txtUserID.Text = "user" : frm.txtPassword.Text = "pass"
            frm.txtServerDir.Text = "up/data" : frm.chkTimeAutoExe.Checked = True
            frm.txtHour.Text = "23" : frm.txtMinute.Text = "5"
            frm.btnOK.PerformClick()
        End Using
        Assert.Equal(1, ModIF.G_IF_SUBFORMRESULT)
        G_FTP_HostName = "" : G_FTP_UserID = "" : G_FTP_Password = "" : G_FTP_HostDir = ""
        G_FTP_AutoWithTime = 0 : G_FTP_AutoHour = 0 : G_FTP_AutoMinu = 0
        DoReadFTPInf()
        Assert.Equal({"127.0.0.1:2121", "user", "pass", "up/data"}, {G_FTP_HostName, G_FTP_UserID, G_FTP_Password, G_FTP_HostDir})
        Assert.Equal({1, 23, 5}, {G_FTP_AutoWithTime, G_FTP_AutoHour, G_FTP_AutoMinu})
    End Sub

    <Fact>
    Public Sub FtpDialogsTestRequestUploadsTheDataFolder()
        Dim dlg As FrmFTPSet = StartWithFtpDialog()
        UI(Sub() dlg.btnTESTUpload.PerformClick())
        WaitFor(AddressOf Uploaded)
    End Sub

    <Fact>
    Public Sub FtpUploadRunsAtTheDailyTime()
        Dim dlg As FrmFTPSet = StartWithFtpDialog()
        UI(Sub() dlg.txtHour.Text = "99999999999")
        Assert.Equal("正しい値を入れてください。", MsgText(AddressOf dlg.btnOK.PerformClick))
        Dim d As Date = NowAwayFromMinuteEnd()
        UI(Sub()
               dlg.chkTimeAutoExe.Checked = True : dlg.txtHour.Text = d.Hour.ToString() : dlg.txtMinute.Text = d.Minute.ToString()
               dlg.btnOK.PerformClick()
           End Sub)
        WaitFor(AddressOf Uploaded)
        Assert.Contains("AUTODONEDATE=" & d.ToString("yyyyMMdd"), File.ReadAllText(Path.Combine(Loc_MyPath, "FTP.INI")))
    End Sub

    <Fact>
    Public Sub AutoEndClosesTheProgramAtItsTime()
        Dim d As Date = NowAwayFromMinuteEnd()
        WriteMyPathIni("ENDREBOOT.ini", "[AUTOEND&REBOOT]", "AUTOENDHOUR=" & d.Hour, "AUTOENDMINU=" & d.Minute)
        DoStart(30)
        CheckEndOrRebootOnNextTick()
        Assert.True(G_Thread.Join(10000))
        Assert.Contains("AUTOENDEXECDATE=" & d.ToString("yyyyMMdd"), File.ReadAllText(Path.Combine(Loc_MyPath, "ENDREBOOT.ini")))
    End Sub

    <Fact>
    Public Sub AutoRebootReachesTheExitWindowsExStandIn()
        Dim d As Date = NowAwayFromMinuteEnd()
        WriteMyPathIni("ENDREBOOT.ini", "[AUTOEND&REBOOT]", "AUTOREBOOTHOUR=" & d.Hour, "AUTOREBOOTMINU=" & d.Minute)
        DoStart(30)
        Try
            CheckEndOrRebootOnNextTick()
            WaitFor(Function() File.Exists(Loc_RebootLog))
        Finally
            DoQuit()
        End Try
        Assert.Contains(" uFlags=6 ", File.ReadAllText(Loc_RebootLog))     ' EWX_FORCE Or EWX_REBOOT
    End Sub

End Class
