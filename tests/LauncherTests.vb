<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LauncherTests
    Private ReadOnly IniFile As String

    Public Sub New()
        EcoKeeperLauncher.ModMain.G_MyPath = Path.Combine(Path.GetTempPath(), "launchtest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(EcoKeeperLauncher.ModMain.G_MyPath)
        IniFile = Path.Combine(EcoKeeperLauncher.ModMain.G_MyPath, "ECOKEEPERLAUNCH.INI")
    End Sub

    <Fact>
    Public Sub NoIniGivesTheDefaultJobInTheProgramFolder()
        EcoKeeperLauncher.ModLaunch.DoReadLaunchJobInf()
        Assert.Equal(1, EcoKeeperLauncher.ModLaunch.G_LaunchJobCnt)
        Assert.EndsWith("EcoKeeper.exe", EcoKeeperLauncher.ModLaunch.G_LaunchJob(1))
        Assert.Contains("JOB01=EcoKeeper.exe", File.ReadAllText(IniFile))
    End Sub

    <Fact>
    Public Sub JobsArePackedAndEndStopsTheList()
        File.WriteAllLines(IniFile, {"[LAUNCH]", "JOB01=/bin/a.exe", "JOB02=", "JOB03=/bin/b.exe", "JOB04=end", "JOB05=/bin/c.exe"})
        EcoKeeperLauncher.ModLaunch.DoReadLaunchJobInf()
        Assert.Equal(2, EcoKeeperLauncher.ModLaunch.G_LaunchJobCnt)
        Assert.Equal("/bin/a.exe", EcoKeeperLauncher.ModLaunch.G_LaunchJob(1))
        Assert.Equal("/bin/b.exe", EcoKeeperLauncher.ModLaunch.G_LaunchJob(2))
    End Sub
End Class
