Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports EcoKeeper

''' <summary>
''' Runs the program's own start (My.MyApplication.Run, as EcoKeeper.exe does) on its own STA thread and
''' drives its main window; puts back the INI files beside EcoKeeper.exe.
''' </summary>
Friend Module ProgramRun

    Friend ReadOnly G_ExeDir As String = Path.GetDirectoryName(GetType(FrmMain).Assembly.Location)
    Friend G_Thread As Thread
    Friend G_Main As FrmMain
    Private Loc_Ini As New Dictionary(Of String, Byte())

    ''' <summary>
    ''' Starts the program and returns once the splash is gone (closing the main window before that leaves
    ''' app.Run hanging), the trend graph is up and the start-up tick has started the main window's timers.
    ''' </summary>
    Friend Sub DoStart(Optional ByVal iSec As Integer = 60)
        Dim app As New EcoKeeper.My.MyApplication()
        G_DispGraphName = ""
        G_Thread = New Thread(Sub() app.Run(New String() {}))
        G_Thread.SetApartmentState(ApartmentState.STA)
        G_Thread.Start()
        WaitFor(Function()
                    If G_DispGraphName <> G_MSG_GRAPHTTL01 OrElse (app.SplashScreen IsNot Nothing AndAlso Not app.SplashScreen.IsDisposed) OrElse
                       Application.OpenForms.OfType(Of FrmSplashScreen)().Any() Then Return False
                    G_Main = app.OpenForms.OfType(Of FrmMain)().FirstOrDefault(Function(f) f.Visible)
                    Return G_Main IsNot Nothing AndAlso G_Main.IsHandleCreated AndAlso UI(Function() G_Main.TimDispDayTime.Enabled AndAlso G_Main.tmrRawDataProc.Enabled)
                End Function, iSec)
    End Sub

    ''' <summary>
    ''' Ends the program through the click (by default 終了) and waits for its thread to end. What a failed
    ''' test left open is closed first, innermost first, and the click waits until only the main loop runs:
    ''' a dialog's loop runs on a little after its dialog has closed, and Mono ends that loop, not the main
    ''' one, on the quit message.
    ''' </summary>
    Friend Sub DoQuit(Optional ByVal click As Action = Nothing)
        If G_Thread.IsAlive Then
            WaitUI(Function()
                       For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x IsNot G_Main).Reverse().ToList()
                           f.Close()
                       Next
                       Return New StackTrace().GetFrames().Count(Function(x) x.GetMethod().Name = "RunLoop") = 1
                   End Function)
            G_Main.BeginInvoke(If(click, AddressOf G_Main.終了ToolStripMenuItem.PerformClick))
        End If
        Assert.True(G_Thread.Join(30000))
    End Sub

    Friend Sub DoSaveIni()
        Loc_Ini = DoIniFiles().ToDictionary(Function(f) f, Function(f) File.ReadAllBytes(f))
    End Sub

    ''' <summary>Ends a program a test left running and puts back the INI files as DoSaveIni found them.</summary>
    Friend Sub DoEnd()
        Try
            If G_Thread IsNot Nothing Then DoQuit()
        Finally
            For Each f In DoIniFiles().Where(Function(x) Not Loc_Ini.ContainsKey(x))
                File.Delete(f)
            Next
            For Each kv In Loc_Ini
                File.WriteAllBytes(kv.Key, kv.Value)
            Next
        End Try
    End Sub

    Private Function DoIniFiles() As List(Of String)
        Return Directory.GetFiles(G_ExeDir).Where(Function(f) f.EndsWith(".ini", StringComparison.OrdinalIgnoreCase)).ToList()
    End Function

    ''' <summary>
    ''' Runs on the program's window thread. Mono runs Invoke in place for this window (its handle records
    ''' no creating thread), while BeginInvoke goes to the window's thread.
    ''' </summary>
    Friend Function UI(Of T)(ByVal f As Func(Of T)) As T
        Return CType(G_Main.EndInvoke(G_Main.BeginInvoke(f)), T)
    End Function

    Friend Sub UI(ByVal a As Action)
        G_Main.EndInvoke(G_Main.BeginInvoke(a))
    End Sub

    Friend Sub WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal iSec As Integer = 30)
        Dim limit As Date = Now.AddSeconds(iSec)
        Do
            Try
                If cond() Then Exit Do
            Catch ex As InvalidOperationException     ' the form list changed while being read
            End Try
            Assert.True(Now < limit, "timed out")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Runs f on the program's thread until it gives something other than Nothing / False.</summary>
    Friend Function WaitUI(ByVal f As Func(Of Object)) As Object
        Dim v As Object = Nothing
        WaitFor(Function()
                    v = UI(f)
                    Return v IsNot Nothing AndAlso Not v.Equals(False)
                End Function, 20)
        Return v
    End Function

    ''' <summary>Posts a click (dialogs and message boxes are modal) and returns the new form of type T it opens.</summary>
    Friend Function Open(Of T As Form)(ByVal click As Action) As T
        Return DirectCast(DoNewForm(DoPost(click), Function(x) TypeOf x Is T), T)
    End Function

    ''' <summary>
    ''' Posts a click and answers the message boxes it shows in turn (Mono's MessageBoxForm) with res
    ''' (one OK if none is given); gives the text of the last.
    ''' </summary>
    Friend Function MsgText(ByVal click As Action, ByVal ParamArray res() As DialogResult) As String
        Dim before As List(Of Form) = DoPost(click)
        Dim box As Form = Nothing
        For Each r As DialogResult In If(res.Length = 0, {DialogResult.OK}, res)
            box = DoNewForm(before, Function(x) x.GetType().Name = "MessageBoxForm")
            before.Add(box)
            WaitUI(Function()
                       If box.Visible Then box.DialogResult = r
                       Return Not box.Visible AndAlso Not Application.OpenForms.Cast(Of Form)().Contains(box)
                   End Function)
        Next
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
    End Function

    ' The forms open before the click, which is posted.
    Private Function DoPost(ByVal click As Action) As List(Of Form)
        Dim before As List(Of Form) = UI(Function() Application.OpenForms.Cast(Of Form)().ToList())
        G_Main.BeginInvoke(click)
        Return before
    End Function

    Private Function DoNewForm(ByVal before As List(Of Form), ByVal isIt As Func(Of Form, Boolean)) As Form
        Return DirectCast(WaitUI(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso isIt(x) AndAlso Not before.Contains(x))), Form)
    End Function

End Module
