Imports EcoKeeper

Public Class DialogTests

    Private Shared Function NewDir() As String
        NewDir = Path.Combine(Path.GetTempPath(), "dlgtest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(NewDir)
    End Function

    <Fact>
    Public Sub CommSelectSavesLanToProtocolIniAndItIsReadBack()
        Dim sMyPath As String = G_MyPath
        G_MyPath = NewDir()
        Try
            Using frm As New FrmCommSelect
                frm.Show()
                frm.rbLAN.Checked = True
                frm.btnOK.PerformClick()
            End Using
            Assert.Equal(1, G_IF_SUBFORMRESULT)
            G_TCP_SWITCH = False
            ModSETFileOpe.DoReadCommSelect()
            Assert.True(G_TCP_SWITCH)
        Finally
            Directory.Delete(G_MyPath, True)
            G_MyPath = sMyPath : G_TCP_SWITCH = False : G_IF_SUBFORMRESULT = 0
        End Try
    End Sub

    <Fact>
    Public Sub AnalyzeShowsTheDayFilesAndTheChosenMetersAverage()
        Dim sRootDir As String = G_RootDir
        G_RootDir = NewDir() & "/"
        Dim sYear As String = G_RootDir & G_MyDirName & "2024/"
        Try
            Directory.CreateDirectory(sYear & "00") : Directory.CreateDirectory(sYear & "01")
            File.WriteAllText(sYear & "00/20240205.TXT", "")
            File.WriteAllLines(sYear & "01/20240205.TXT", {"20240205,000000,01,5.0,10.00,1.0,0.0", "20240205,010000,01,6.0,20.00,2.0,0.0"})
            Using frm As New FrmAnalyze
                frm.Show()
                frm.nudYYYY.Value = 2024 : frm.nudMM.Value = 2
                frm.btnExec.PerformClick()          ' meter 1, 平均
                Assert.Equal(29, frm.lvDays.Items.Count)
                With frm.lvDays.Items(4)
                    Assert.Equal({"05", "○", "○", "×", "15.00"}, {.SubItems(0).Text, .SubItems(1).Text, .SubItems(2).Text, .SubItems(3).Text, .SubItems(4).Text})
                End With
                ' Meter 2 has no day file: nothing may be aggregated, not meter 1's data again.
                frm.cmbMeterNo.SelectedIndex = 1
                frm.btnExec.PerformClick()
                Assert.Equal(4, frm.lvDays.Items(4).SubItems.Count)
            End Using
        Finally
            Directory.Delete(G_RootDir, True)
            G_RootDir = sRootDir
        End Try
    End Sub

    <Fact>
    Public Sub AlarmHistoryListsAnAlarmTheProgramLogged()
        Logging.KSPLoggingInit()    ' Logging.ini beside EcoKeeper.exe: log 4 is the event log
        Try
            G_DebugLog1 = 1
            ' A receiver listens on the alarm's port on this machine.
            Using rcv As New System.Net.Sockets.UdpClient(50001)
                rcv.Client.ReceiveTimeout = 2000
                ModEcoKeeperAlarm.DoAlarmOn(1, 2, "20240205", "101500")
                Assert.EndsWith(",1,1,2,20240205,101500", System.Text.Encoding.UTF8.GetString(rcv.Receive(Nothing)))
            End Using
            Using frm As New frmAlmRireki
                frm.Show()
                Dim itm = frm.lvAlarm.Items(frm.lvAlarm.Items.Count - 1)
                Assert.StartsWith(CStr(Today) & " ", itm.Text)
                Assert.Equal("20240205 101500 No.1 「警戒」ON", itm.SubItems(1).Text)
            End Using
        Finally
            G_DebugLog1 = 0
            File.Delete(Logging.DoGetEventLogFName())
            Logging.KSPLoggingInfoInicial()
        End Try
    End Sub

End Class
