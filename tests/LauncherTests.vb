<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LauncherTests
    Private ReadOnly IniFile As String

    Public Sub New()
        ' Each test gets its own folder as the launcher's program folder, so the INI file starts
        ' absent or exactly as the test writes it.
        EcoKeeperLauncher.ModMain.G_MyPath = Path.Combine(Path.GetTempPath(), "launchtest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(EcoKeeperLauncher.ModMain.G_MyPath)
        IniFile = Path.Combine(EcoKeeperLauncher.ModMain.G_MyPath, "ECOKEEPERLAUNCH.INI")
    End Sub

    <Fact>
    Public Sub NoIniGivesTheDefaultJobInTheProgramFolder()
        ' With no INI present, the single default job is read and also written out to a new file.
        EcoKeeperLauncher.ModLaunch.DoReadLaunchJobInf()
        Assert.Equal(1, EcoKeeperLauncher.ModLaunch.G_LaunchJobCnt)
        Assert.EndsWith("EcoKeeper.exe", EcoKeeperLauncher.ModLaunch.G_LaunchJob(1))
        Assert.Contains("JOB01=EcoKeeper.exe", File.ReadAllText(IniFile))
    End Sub

    <Fact>
    Public Sub JobsArePackedAndEndStopsTheList()
        ' The empty JOB02 is skipped and the next job is packed into slot 2; JOB04=end stops
        ' reading, so JOB05 is never taken.
        File.WriteAllLines(IniFile, {"[LAUNCH]", "JOB01=/bin/a.exe", "JOB02=", "JOB03=/bin/b.exe", "JOB04=end", "JOB05=/bin/c.exe"})
        EcoKeeperLauncher.ModLaunch.DoReadLaunchJobInf()
        Assert.Equal(2, EcoKeeperLauncher.ModLaunch.G_LaunchJobCnt)
        Assert.Equal("/bin/a.exe", EcoKeeperLauncher.ModLaunch.G_LaunchJob(1))
        Assert.Equal("/bin/b.exe", EcoKeeperLauncher.ModLaunch.G_LaunchJob(2))
    End Sub

    <Fact>
    Public Sub AJobThatFailsToStartLeavesTheJobsAfterItStartedOnEachPass()
        File.WriteAllLines(IniFile, {"[LAUNCH]", "JOB01=nosuch.exe", "JOB02=/bin/true"})
        EcoKeeperLauncher.ModLaunch.DoReadLaunchJobInf()
        Using frm As New EcoKeeperLauncher.frmMain()
            For i = 1 To 2
                ' Waiting for the previous job 2 to end lets each pass be told apart by a new
                ' process object.
                Dim before = EcoKeeperLauncher.ModLaunch.G_pROC(2)
                If before IsNot Nothing Then before.WaitForExit()
                frm.txtEventSystem.Text = "##EVENT##"       ' a pass, as the timer queues it
                ' Although job 1 cannot start, every pass still starts job 2 afresh.
                Assert.NotSame(before, EcoKeeperLauncher.ModLaunch.G_pROC(2))
                Assert.NotNull(EcoKeeperLauncher.ModLaunch.G_pROC(2))
            Next
        End Using
    End Sub
End Class
