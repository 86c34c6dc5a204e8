Imports System.Reflection
Imports System.Windows.Forms
Imports EcoKeeper

''' <summary>
''' The file, settings and exit jobs, each run from the program's own start (My.MyApplication on its
''' own thread) through its menus and dialogs. The INI files beside EcoKeeper.exe are put back after
''' each test.
''' </summary>
Public Class SettingsJobTests
    Implements IDisposable

    ''' <summary>
    ''' Loc_Root captures G_RootDir when the instance is built, before the test body runs, so
    ''' Dispose can write it back after a test such as the trend CSV one points ROOTDIR at a
    ''' temporary folder.
    ''' </summary>
    Private ReadOnly Loc_Root As String = G_RootDir

    Public Sub New()
        ' xUnit builds a new instance for every Fact, so DoSaveIni runs before each test and
        ' before any SetIni in its body; DoEnd in Dispose is its counterpart.
        DoSaveIni()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            DoEnd()
        Finally
            ' The Finally resets the shared globals even when DoEnd throws: language, both debug
            ' logs and online mode go back to 0 and the root goes back to the value captured at
            ' construction.
            G_Language = 0 : G_DebugLog1 = 0 : G_DebugLog2 = 0 : G_AutoOnlineMode = 0 : G_RootDir = Loc_Root
        End Try
    End Sub

    Private Function IniPath(sFile As String) As String
        ' Every INI the tests touch is resolved beside the executable, so a bare name such as
        ' "System.ini" becomes G_ExeDir\System.ini.
        Return Path.Combine(G_ExeDir, sFile)
    End Function
    Private Function Ini(sFile As String, sSec As String, sKey As String) As String
        ' The tests read through the program's own KSPBAS1 routine and pass "" as the default,
        ' which is what the refused-licence check compares against.
        Return KSPBAS1.KSPDoGetIniString2(sSec, sKey, "", IniPath(sFile))
    End Function
    Private Sub SetIni(sFile As String, sSec As String, sKey As String, sVal As String)
        ' Tests call this before DoStart so the program starts with the seeded value, or after it,
        ' as the toolbar exit test does, to check what the program writes over.
        KSPBAS1.KSPDoSetIniString(sSec, sKey, sVal, IniPath(sFile))
    End Sub

    ''' <summary>Clicks what closes the dialog and waits until it is gone.</summary>
    Private Sub Submit(dlg As Form, click As Action)
        UI(click)
        ' Waiting until the dialog is hidden lets the next Open or Ini read see what the dialog's
        ' click handler did before it closed.
        WaitUI(Function() Not dlg.Visible)
    End Sub

    <Fact>
    Public Sub LicenceRegistrationRefusesAShortTextAndStoresAnImportedOneWithoutGrantingALicence()
        ' Clearing LIC first lets the test show that the refused entry wrote nothing.
        SetIni("LIC.INI", "SYSTEM", "LIC", "")
        DoStart()
        Dim frm = Open(Of FrmLicense)(AddressOf G_Main.ライセンス情報ToolStripMenuItem.PerformClick)
        UI(Sub() frm.txtLICENSE.Text = "0123456789")
        ' A ten-character text is refused with the wrong-licence message, and LIC.INI keeps its
        ' empty value.
        Assert.Equal("ライセンス情報が間違っています。", MsgText(AddressOf frm.btnOK.PerformClick))
        Assert.Equal("", Ini("LIC.INI", "SYSTEM", "LIC"))

        ' A licence file of this PC (its address and key, as the export writes them).
        Dim sLic As String = New String("7"c, 64)
        ' The GUID in "N" format gives 32 hex digits without hyphens, so the import file gets a
        ' fresh name in the temp folder.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".TXT")
        ' The MAC ADR01 and SYSTEM KEY values are copied from this PC's LIC.INI so the import file
        ' matches the machine; the 64-character LIC value is added beside them.
        KSPBAS1.KSPDoSetIniString("MAC", "ADR01", Ini("LIC.INI", "MAC", "ADR01"), sFile)
        KSPBAS1.KSPDoSetIniString("SYSTEM", "KEY", Ini("LIC.INI", "SYSTEM", "KEY"), sFile)
        KSPBAS1.KSPDoSetIniString("SYSTEM", "LIC", sLic, sFile)
        ' btnREF opens the import dialog on top of the licence dialog, which stays open to receive
        ' the imported text.
        Dim frm2 = Open(Of FrmLicense2)(AddressOf frm.btnREF.PerformClick)
        UI(Sub() frm2.txtLICFILE.Text = sFile)
        Submit(frm2, AddressOf frm2.btnOK.PerformClick)
        ' The dialog has closed by this point, so the temporary file is no longer needed.
        File.Delete(sFile)
        ' The import fills the parent's licence box; the test waits for that before pressing OK.
        WaitUI(Function() frm.txtLICENSE.Text = sLic)
        Assert.Equal("更新情報を保存しました。", MsgText(AddressOf frm.btnOK.PerformClick))
        Assert.Equal(sLic, Ini("LIC.INI", "SYSTEM", "LIC"))
        ' Stored is not licensed: the check stays in force.
        Assert.NotEqual(0, ModLicense.DoLicenseCheck(ModLicense.GC_APPLI_LICENSE_09EKP))
        Assert.Equal(0, ModLicense.G_HaveLicense)
    End Sub

    <Fact>
    Public Sub MaintenanceSavesToSystemIniOnlyWithTheMaintenanceWord()
        ' Seeding "0" makes the later change to "1" visible.
        SetIni("System.ini", "DEBUG", "DEBUGLOG2", "0")
        DoStart()
        Dim frm = Open(Of FrmMaintenanceSet)(AddressOf G_Main.メンテナンス設定ToolStripMenuItem.PerformClick)
        UI(Sub() frm.cmb05.SelectedIndex = 1)
        ' Without the maintenance word, OK shows the message and DEBUGLOG2 stays "0".
        Assert.Equal("正しい認証ワードを入れてください。", MsgText(AddressOf frm.btnOK.PerformClick))
        Assert.Equal("0", Ini("System.ini", "DEBUG", "DEBUGLOG2"))
        UI(Sub() frm.txtNINSHOU.Text = "YOUR_MAINTENANCE_PASSWORD")
        Submit(frm, AddressOf frm.btnOK.PerformClick)
        ' cmb05 index 1 is saved as DEBUGLOG2 "1", and the accepted OK leaves G_IF_SUBFORMRESULT
        ' at 1.
        Assert.Equal("1", Ini("System.ini", "DEBUG", "DEBUGLOG2"))
        Assert.Equal(1, G_IF_SUBFORMRESULT)
    End Sub

    <Fact>
    Public Sub Maintenance2SavesEndTimesAndRegistersAndDeletesTheLauncherAutorun()
        DoStart()
        ' The expected autorun value is the launcher path under G_MyPath.
        Dim sRun As String = G_MyPath & "\EcoKeeperLauncher.exe"
        Try
            Dim frm = Open(Of FrmMaintenanceSet2)(AddressOf G_Main.メンテナンス2設定ToolStripMenuItem.PerformClick)
            UI(Sub() frm.txtNINSHOU.Text = "MAINTENANCE_PASSWORD")
            Submit(frm, AddressOf frm.btnRegAutoStart.PerformClick)
            ' btnRegAutoStart registers the entry and closes the dialog, and
            ' DoGetCurrentVersionRun then returns that path.
            Assert.Equal(sRun, ModAutoRun.DoGetCurrentVersionRun())

            frm = Open(Of FrmMaintenanceSet2)(AddressOf G_Main.メンテナンス2設定ToolStripMenuItem.PerformClick)
            ' On reopening, the dialog shows the registered path in txtAutoRun.
            Assert.Equal(sRun, CStr(UI(Function() frm.txtAutoRun.Text)))
            UI(Sub()
                   ' "5a" is not a number, so OK reports bad input; once the minute is changed to
                   ' "59", both times are saved to the AUTOEND&REBOOT section.
                   frm.txtENDHOUR.Text = "23" : frm.txtENDMINU.Text = "5a"
                   frm.txtNINSHOU.Text = "MAINTENANCE_PASSWORD"
               End Sub)
            Assert.Equal("入力データが間違っています。", MsgText(AddressOf frm.btnOK.PerformClick))
            UI(Sub() frm.txtENDMINU.Text = "59")
            Submit(frm, AddressOf frm.btnOK.PerformClick)
            Assert.Equal({"23", "59"}, {Ini(GC_EndAndRebootINI, "AUTOEND&REBOOT", "AUTOENDHOUR"), Ini(GC_EndAndRebootINI, "AUTOEND&REBOOT", "AUTOENDMINU")})

            frm = Open(Of FrmMaintenanceSet2)(AddressOf G_Main.メンテナンス2設定ToolStripMenuItem.PerformClick)
            UI(Sub() frm.txtNINSHOU.Text = "MAINTENANCE_PASSWORD")
            Submit(frm, AddressOf frm.btnDeleteAutoRun.PerformClick)
            ' After btnDeleteAutoRun, no entry remains and the lookup returns Nothing.
            Assert.Null(ModAutoRun.DoGetCurrentVersionRun())
        Finally
            ' The entry is removed here when a step fails before deletion, so the test leaves no
            ' autorun registered.
            If ModAutoRun.DoGetCurrentVersionRun() IsNot Nothing Then ModAutoRun.DoDeleteCurrentVersionRun()
        End Try
    End Sub

    <Fact>
    Public Sub BaseSettingsRefuseAnOutOfRangeVoltageThenSaveTheThreeFiles()
        SetIni("System.ini", "ONLINE", "MODE", "0")
        SetIni("System.ini", "DEBUG", "DEBUGLOG2", "0")
        DoStart()
        Dim frm = Open(Of FrmBaseParameterSet)(AddressOf G_Main.子機数設定ToolStripMenuItem.PerformClick)
        UI(Sub()
               ' txtItem01 at 1000 is refused; at 200 it is accepted and saved to ITEM10 with one
               ' decimal place as "200.0".
               frm.txtBaseItem01.Text = "東京工場" : frm.txtItem01.Text = "1000"
               frm.cmbOnlineMode.SelectedIndex = 1 : frm.cmbLogCSVOUT.SelectedIndex = 1
           End Sub)
        Assert.Equal("入力データが間違っています", MsgText(AddressOf frm.CmdSubmit.PerformClick))
        ' The refused submit leaves ONLINE MODE at its seeded "0".
        Assert.Equal("0", Ini("System.ini", "ONLINE", "MODE"))
        UI(Sub() frm.txtItem01.Text = "200")
        Submit(frm, AddressOf frm.CmdSubmit.PerformClick)
        ' cmbOnlineMode index 1 becomes MODE "1", and cmbLogCSVOUT index 1 becomes DEBUGLOG2 "1".
        Assert.Equal({"1", "1"}, {Ini("System.ini", "ONLINE", "MODE"), Ini("System.ini", "DEBUG", "DEBUGLOG2")})
        Assert.Equal("東京工場", Ini("Customer.ini", "BASEINF", "Customer"))
        Assert.Equal("200.0", Ini("EcoKeeperParameter.ini", "PARAM", "ITEM10"))
    End Sub

    <Fact>
    Public Sub LocationNameIsSavedAndHeadsTheTree()
        DoStart()
        Dim frm = Open(Of FrmMasClient)(AddressOf G_Main.ロケーション登録ToolStripMenuItem.PerformClick)
        UI(Sub()
               ' The padding spaces are trimmed on save, so the stored value and the tree caption
               ' are "第2工場".
               frm.txtClientName.Text = " 第2工場 "
               frm.CmdSubmit.PerformClick()
           End Sub)
        Submit(frm, AddressOf frm.CmdExit.PerformClick)
        Assert.Equal("第2工場", Ini(GC_MyIniName, "Client", "LOCATIONNAME"))
        ' The first tree node takes the location name once the dialog has closed.
        WaitUI(Function() G_Main.TreeView1.Nodes(0).Text = "第2工場")
    End Sub

    <Fact>
    Public Sub AttachmentSettingsBringBackTheDefaultsAndSaveBothListsToGraphAction()
        ' Both lists are seeded with a mixed pattern so that only the defaults plus one change can
        ' produce the expected strings.
        SetIni("System.ini", "GRAPHACTION", "ATTACHMENTTEMP", "1,0,1,1,0,1,0,1")
        SetIni("System.ini", "GRAPHACTION", "ATTACHMENTMOJI", "1,0,1,1,0,1,0,1")
        DoStart()
        Dim frm = Open(Of FrmAttachment)(AddressOf G_Main.アタッチメント設定ToolStripMenuItem.PerformClick)
        UI(Sub()
               ' btnDefault sets all eight entries to 1, and cmb01 index 0 turns the first to 0,
               ' giving "0,1,1,1,1,1,1,1"; in the second dialog cmb08 does the same for the last
               ' entry.
               frm.btnDefault.PerformClick() : frm.cmb01.SelectedIndex = 0
           End Sub)
        Submit(frm, AddressOf frm.btnOK.PerformClick)
        Dim frm2 = Open(Of FrmAttachmentMOJI)(AddressOf G_Main.アタッチメント設定グラフ値ToolStripMenuItem.PerformClick)
        UI(Sub()
               frm2.btnDefault.PerformClick() : frm2.cmb08.SelectedIndex = 0
           End Sub)
        Submit(frm2, AddressOf frm2.btnOK.PerformClick)
        Assert.Equal("0,1,1,1,1,1,1,1", Ini("System.ini", "GRAPHACTION", "ATTACHMENTTEMP"))
        Assert.Equal("1,1,1,1,1,1,1,0", Ini("System.ini", "GRAPHACTION", "ATTACHMENTMOJI"))
        ' The in-memory arrays follow the saved lists: entry 0 of the temperature list is 0, while
        ' entry 1 of both lists is 1.
        Assert.Equal({0, 1, 1}, {G_TemperatureAttachment(0), G_TemperatureAttachment(1), G_TemperatureAttachMOJI(1)})
    End Sub

    <Fact>
    Public Sub LinkSettingsSaveSerialLanAndUdpAndTheTrialRefusesTheUdpMenu()
        DoStart()
        Dim frm = Open(Of FrmComSetting)(AddressOf G_Main.通信基本設定ToolStripMenuItem.PerformClick)
        UI(Sub()
               ' ListBox2 index 1 is saved as ComDisc "9600", and the main window title then
               ' contains ",9600,".
               frm.txtEcoKeeperName.Text = "EK-A" : frm.ListBox2.SelectedIndex = 1
           End Sub)
        Submit(frm, AddressOf frm.CmdSubmit.PerformClick)
        Assert.Equal("9600", Ini("System.ini", "RS232C", "ComDisc"))
        Assert.Equal("EK-A", Ini(GC_MyIniName, "Ch", "Name01"))
        WaitUI(Function() G_Main.Text.Contains(",9600,"))

        Dim frm2 = Open(Of FrmLANSet)(AddressOf G_Main.LAN設定ToolStripMenuItem.PerformClick)
        UI(Sub() frm2.txtIPADR.Text = " ")
        Assert.Equal(ModMessageMsg.Msg_E_003, MsgText(AddressOf frm2.btnOK.PerformClick))
        UI(Sub()
               frm2.txtIPADR.Text = "127.0.0.1" : frm2.txtPortNo.Text = "0"
           End Sub)
        Assert.Equal(G_MSG_COMMON_INPUTNG, MsgText(AddressOf frm2.btnOK.PerformClick))
        UI(Sub()
               frm2.txtIPADR.Text = "127.0.0.1" : frm2.txtPortNo.Text = "50100"
           End Sub)
        Submit(frm2, AddressOf frm2.btnOK.PerformClick)
        Assert.Equal({"127.0.0.1", "50100"}, {Ini(GC_PROTOCOL_INIFILE, "TCPIP", "IPADR"), Ini(GC_PROTOCOL_INIFILE, "TCPIP", "PORTNO")})

        ' UDP is an option: the trial refuses the menu; the dialog behind the check saves [UDP].
        Assert.Equal(GC_NOLICENSE_MSG, MsgText(AddressOf G_Main.UDP基本設定ToolStripMenuItem.PerformClick))
        ' The refused menu opens no FrmUDPSET.
        Assert.Empty(Application.OpenForms.OfType(Of FrmUDPSET)())
        ' The dialog is built and shown modally here without the menu's licence check, so its save
        ' path can still be tested; Using disposes it after it closes.
        Dim frm3 = Open(Of FrmUDPSET)(Sub()
                                          Using f As New FrmUDPSET
                                              f.ShowDialog()
                                          End Using
                                      End Sub)
        UI(Sub()
               frm3.cmbSENDUDPFLAG.SelectedIndex = 1 : frm3.txtADDAdress.Text = "127.0.0.1"
           End Sub)
        Submit(frm3, AddressOf frm3.btnOK.PerformClick)
        ' cmbSENDUDPFLAG index 1 is saved as SENDUSE "1", and txtADDAdress is saved as SENDIP1.
        Assert.Equal({"1", "127.0.0.1"}, {Ini("System.ini", "UDP", "SENDUSE"), Ini("System.ini", "UDP", "SENDIP1")})
    End Sub

    ''' <summary>Picks English in the toolbar language box; its handler runs when the drop-down closes.</summary>
    Private Sub PickEnglish()
        UI(Sub()
               ' Setting SelectedIndex alone does not run the handler, so reflection calls the
               ' protected OnDropDownClosed, which raises DropDownClosed as a user closing the
               ' list would.
               G_Main.ToolStripComboBox1.SelectedIndex = 1
               GetType(ToolStripComboBox).GetMethod("OnDropDownClosed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(G_Main.ToolStripComboBox1, {EventArgs.Empty})
           End Sub)
    End Sub

    <Fact>
    Public Sub LanguageSwitchShowsItem02CaptionsAndIsSavedOnMenuExit()
        SetIni("System.ini", "LANGUAGE", "SELECT", "0")
        DoStart()
        PickEnglish()
        ' After the switch, the captions come from ITEM02.INI.
        Assert.Equal(Ini("ITEM02.INI", "MAINMENU", "ITEM12"), CStr(UI(Function() G_Main.ToolStripSplitButton1.Text)))
        Assert.Equal(Ini("ITEM02.INI", "MESSAGE", "GRAPHTTL01"), CStr(UI(Function() G_Main.BtnMode02.Text)))
        ' The switch alone does not write SELECT; only the menu exit saves "1".
        Assert.Equal("0", Ini("System.ini", "LANGUAGE", "SELECT"))
        DoQuit(AddressOf G_Main.終了ToolStripMenuItem.PerformClick)
        Assert.Equal("1", Ini("System.ini", "LANGUAGE", "SELECT"))
    End Sub

    <Fact>
    Public Sub LanguageSwitchOnTheDayViewKeepsTheDaysRowsForThePreviousDay()
        SetIni("System.ini", "SYSTEM", "DISPGRIDPASTDATA", "1")
        SetIni("System.ini", "LANGUAGE", "SELECT", "0")
        DoStart()
        ' The test waits for startup to enable BtnSelect before moving to the day view with
        ' BtnMode03.
        WaitUI(Function() G_Main.BtnSelect.Enabled)
        UI(AddressOf G_Main.BtnMode03.PerformClick)
        WaitUI(Function() G_Main.BtnPrev.Enabled)
        PickEnglish()
        UI(AddressOf G_Main.BtnPrev.PerformClick)
        WaitUI(Function() G_Main.BtnPrev.Enabled)
        Dim g As DataGridView = G_Main.DataGridView1
        ' Row 23 is the day's last hour: its first cell holds the selected year/month/day and its
        ' second cell holds "23", under the G_Item(1) header.
        Assert.Equal({G_Item(1), G_SelectY & "/" & G_SelectM & "/" & G_SelectD, "23"}, UI(Function() {g.Columns(0).HeaderText, g.Rows(23).Cells(0).Value, g.Rows(23).Cells(1).Value}))
    End Sub

    <Fact>
    Public Sub OneMinuteTrendCsvGetsTheTitleAndEachMinutesRow()
        ' The root ends with a backslash; the folder is deleted in the Finally block.
        Dim sRoot As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "\"
        SetIni("System.ini", "DEBUG", "DEBUGLOG2", "1")
        SetIni("System.ini", "SYSTEM", "ROOTDIR", sRoot)
        SetIni(GC_MyIniName, "Ch", "BRPM101", "02")
        Try
            DoStart()
            ' Two meter-1 readings as the link queues them, in two minutes: the first minute's row is written.
            UI(Sub()
                   ' Each record carries a date, a time, "02" (matching BRPM101) and two values;
                   ' the second record's minute, 10:16, closes 10:15, so only the 10:15 row with
                   ' 12.5 and 100 is written.
                   ModQueueDATA.DoSetQueueDATA("#ECOPWMETER#20240205,101500,02,12.5,100")
                   ModQueueDATA.DoSetQueueDATA("#ECOPWMETER#20240205,101600,02,13.5,110")
               End Sub)
            Dim sCsv As String = ModTRENDDATACSV.DoMakeTRENDDATAFileFullPath()
            WaitUI(Function() File.Exists(sCsv))
            ' The CSV is read as code page 932 (Shift_JIS).
            Dim lines = File.ReadAllLines(sCsv, System.Text.Encoding.GetEncoding(932))
            ' The file must hold exactly two lines: the title and one row padded with 20 commas.
            Assert.Equal({G_MSG_CSVTRENDDATA_TITLE, "2024/02/05,10:15,12.5,100" & New String(","c, 20)}, lines)
        Finally
            ' The program is quit only if its thread is still running, then the trend CSV state is
            ' reset and the temporary root is removed.
            If G_Thread.IsAlive Then DoQuit(AddressOf G_Main.Close)
            ModTRENDDATACSV.DoDBG_TRENDDATA_Init()
            If Directory.Exists(sRoot) Then Directory.Delete(sRoot, True)
        End Try
    End Sub

    <Fact>
    Public Sub ToolbarExitSavesTheLanguageAndTheDebugCounters()
        ' DEBUGLOG "1" makes the exit write the debug counter files checked below.
        SetIni("System.ini", "DEBUG", "DEBUGLOG", "1")
        SetIni("System.ini", "LANGUAGE", "SELECT", "0")
        DoStart()
        ' Writing "9" after start shows that exit writes the loaded language (0) back over the
        ' file.
        SetIni("System.ini", "LANGUAGE", "SELECT", "9")
        ' Going back one second lets files written at exit pass the timestamp check despite clock
        ' granularity.
        Dim dStart As Date = Now.AddSeconds(-1)
        DoQuit(AddressOf G_Main.ToolStripButton1.PerformClick)
        Assert.Equal("0", Ini("System.ini", "LANGUAGE", "SELECT"))
        For Each sName In {"MULTIPURPOSE.TXT", "DBGSNDSEQCNT.TXT"}
            ' Single requires exactly one file ending in each name that was written since dStart;
            ' the file is then deleted.
            Dim f As String = Directory.GetFiles(G_ExeDir, "*" & sName).Single(Function(x) File.GetLastWriteTime(x) >= dStart)
            File.Delete(f)
        Next
    End Sub

End Class
