Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ''' <summary>
        ''' Settings are read while the splash shows (it waits for G_SYS_SYS_READ); both inits run
        ''' before FrmMain loads.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            ModEcoKeeperMain.DoMainPreInit()
            Me.MainForm = Global.EcoKeeper.FrmMain
            ModEcoKeeperMain.DoMainInitEcoKeeper(Global.EcoKeeper.FrmMain.Icon)
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.EcoKeeper.FrmSplashScreen
        End Sub
    End Class
End Namespace
