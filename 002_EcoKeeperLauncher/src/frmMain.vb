' Keeps a set of configured programs running from a minimized window and shuts them down when it
' closes. Load checks for a duplicate instance and initialises the modules; the first activation
' minimizes the form and starts a one-second timer, which every 15 ticks writes a marker into
' txtEventSystem so its TextChanged handler runs a relaunch pass. The pass and the shutdown steps
' share the 1-based slot arrays G_LaunchJob (path, empty meaning unused) and G_pROC (started
' process or Nothing) up to G_LaunchJobCnt. On close, jobs are asked to close, waited on, then
' killed; each message goes to the list box and the log.
Imports EcoKeeperLauncher.KSPBAS1
Imports EcoKeeperLauncher.ModLaunch
Imports EcoKeeperLauncher.ModMain

Public Class frmMain

    '-------[フォーム上の品物]
    Private Loc_FirstTime As Long
    ''' <summary>
    ''' Module name handed to ModMain.Init at load.
    ''' </summary>
    Private Const C_Me As String = "ECOKEEPERLAUNCHER"
    ''' <summary>
    ''' Ticks counted since the last pass; the 1000 ms interval makes one count per second.
    ''' </summary>
    Private Loc_SystemCnt As Long
    ''' <summary>
    ''' With the 1000 ms interval, 15 ticks gives a relaunch pass about every 15 seconds.
    ''' </summary>
    Private Const C_SYSTEMINTERVAL As Integer = 15
    ''' <summary>
    ''' Only this exact text in txtEventSystem triggers a pass.
    ''' </summary>
    Private Const C_EVENT As String = "##EVENT##"

    '------------------------------------------------------------------------------
    '--- 表示
    '------------------------------------------------------------------------------
    Private Sub DoDispScreen()

        ListBox1.Items.Clear()
        lblDisp.Text = ""

        ' Nonzero G_LaunchDisp means the expanded view with the message list.
        If (G_LaunchDisp <> 0) Then
            ' Changing Checked raises CheckedChanged, which saves the option and resizes; the call
            ' below resizes anyway for when the state was already right.
            chkDispOption.Checked = True
        Else
            chkDispOption.Checked = False
        End If

        Call DoResizeForm()

    End Sub
    '

    Private Sub frmMain_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If (e.Shift) AndAlso (e.Control) Then
            If (e.KeyCode = Keys.A) Then
            ElseIf (e.KeyCode = Keys.B) Then
            ElseIf (e.KeyCode = Keys.C) Then
            ElseIf (e.KeyCode = Keys.D) Then
            ElseIf (e.KeyCode = Keys.X) Then
            End If
        End If
    End Sub

    Private Sub chkDispOption_CheckedChanged(sender As Object, e As EventArgs) Handles chkDispOption.CheckedChanged

        If (chkDispOption.Checked) Then
            ' Stored as 1 or 0 because DoDispScreen and DoResizeForm test it against zero.
            G_LaunchDisp = 1
        Else
            G_LaunchDisp = 0
        End If

        '
        DoSaveLaunchDispOption()

        Call DoResizeForm()

    End Sub

    '------------------------------------------------------------------------------
    '--- 初期起動処理
    '------------------------------------------------------------------------------
    Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Loc_FirstTime is set to 1 in Load, so this body runs only on the first activation, after
        ' initialisation has finished.
        If (Loc_FirstTime = 0) Then
            Exit Sub
        End If

        '
        Loc_FirstTime = 0

        '
        Me.WindowState = FormWindowState.Minimized

        '
        tmrSystem.Interval = 1000
        ' Started here rather than in Load, so no pass can run before the form has been shown and
        ' initialised.
        tmrSystem.Enabled = True

    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load

        'デザイナーがフォームの表示位置を左上にしてくれないので
        Me.Top = 0
        Me.Left = 0

        '
        Loc_FirstTime = 1
        Loc_SystemCnt = 0

        '
        '二重起動チェック(KSPが起動時にカレントディレクトリをおかしくするのに対応)
        Dim retCode As Integer = 0
        retCode = KSPDuplicateRun.KSPCheckDuplicateRun()
        ' A negative result ends the process at once, before any job is started.
        If (0 > retCode) Then
            End
            Exit Sub
        End If

        '
        Call KSPSetCurrentDirToMyAppDir()

        '
        ModMain.Init(C_Me)

        '
        Call ModLaunch.InitLaunch()
        Call ModMenuJob.InitMenuJob()

        '
        Call DoDispScreen()

        '
        Call DoDisp1("Start.")
        Call Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 1, "LAUNCHER Start.")

    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        'タイマーを停止
        tmrSystem.Enabled = False

        '終了処理
        Try
            ' The timer was stopped first so no relaunch pass restarts jobs during shutdown. Order
            ' matters: ask each job to close, give each up to 5 seconds, then kill what still
            ' runs; an exception in any step skips the rest and is only logged.
            Call DoCloseAll()

            Call DoWaitUntilEndAll()

            Call DoKillAll()

        Catch ex As Exception
            Call Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 1, "ERR(frmMain_FormClosed):LAUNCHER End.")
        End Try

        '
        Call Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 1, "LAUNCHER End.")

    End Sub

    '------------------------------------------------------------------------------
    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub

    Private Sub tmrSystem_Tick(sender As Object, e As EventArgs) Handles tmrSystem.Tick

        Loc_SystemCnt = Loc_SystemCnt + 1
        ' Example: on the 15th tick the count reaches 15 and the check passes.
        If (Loc_SystemCnt < C_SYSTEMINTERVAL) Then
            Exit Sub
        End If

        '
        '非同期イベントの発生

        If (txtEventSystem.Text = "") Then
            ' The count is reset only when the marker can be written; if the box is still busy,
            ' the count stays at 15 or more and the next tick with an empty box fires at once.
            Loc_SystemCnt = 0
            txtEventSystem.Text = C_EVENT
        End If

    End Sub

    Private Sub txtEventSystem_TextChanged(sender As Object, e As EventArgs) Handles txtEventSystem.TextChanged

        '非同期イベントの処理

        If (txtEventSystem.Text <> C_EVENT) Then
            ' Clearing the box raises this event again with empty text; setting the same empty
            ' text again raises nothing, so the recursion stops here.
            txtEventSystem.Text = ""
            Exit Sub
        End If

        '
        '定周期処理実行

        '起動されたLAUNCHJOBを調査チェック
        If (G_LaunchJobCnt > 0) Then
            ' Reached only when G_LaunchJobCnt is positive; otherwise the box is simply cleared
            ' below.
            Dim baseDtm As DateTime = DateTime.Now
            Dim sMsg As String = baseDtm.ToString("yyyy/MM/dd HH:mm:ss") + " Do Launcher"

            lblDisp.Text = sMsg

            ' The timestamped message goes to lblDisp on every pass but into the list and log only
            ' in expanded mode.
            If (G_LaunchDisp <> 0) Then
                Call DoDisp1(sMsg)
            End If

            '
            Call DoLauncherAll()

            '
            Call KSPBAS1.KSPSleep(1000)
        End If


        '終了
        txtEventSystem.Text = ""

    End Sub
    '

    '------[ LAUNCHベース処理 ]------------------------------------------------------------------------------

    'LAUNCHEL[IDX]をPROC開始
    Private Sub DoLauncherAll()
        Dim Idx As Integer

        ' Slots are 1-based; with G_LaunchJobCnt 0 the body never runs.
        For Idx = 1 To G_LaunchJobCnt

            If (G_LaunchJob(Idx) = "") Then
                Continue For
            End If

            'OBJの生死チェック
            If (G_pROC(Idx) Is Nothing) Then
                'NOTHING
            Else
                '生きていたらSKIP
                If (G_pROC(Idx).HasExited() = False) Then
                    ' A running process is left alone; an exited one is dropped and started again
                    ' in this same pass, so a job that ends is restarted within about 15 seconds.
                    Continue For
                End If
                '死んでいたらOBJ破棄
                G_pROC(Idx) = Nothing
            End If

            ' GetFullPath resolves a relative job path against the process's current directory.
            Try

                'LAUNCH実行
                G_pROC(Idx) = Process.Start(System.IO.Path.GetFullPath(G_LaunchJob(Idx)))
                Call DoDisp1("LAUNCH[" + G_LaunchJob(Idx) + "]")

            Catch ex As Exception
                Dim sMsg As String

                sMsg = "ERR(DoLauncherAll):LAUNCH[" + G_LaunchJob(Idx) + "]"
                Call DoDisp1(sMsg)

                Call Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 2, sMsg)

                ' The failed slot is emptied so later passes and shutdown skip it; the count stays, as
                ' the slots keep their numbers.
                G_LaunchJob(Idx) = ""
                G_pROC(Idx) = Nothing

            End Try

        Next Idx

    End Sub

    '
    Private Sub DoDisp1(sMsg As String)

        ' Example: with G_MaxLine_Listbox 100, the list is cleared when it already holds 101 lines
        ' and then gets the new one, so it never exceeds 101.
        If (ListBox1.Items.Count > G_MaxLine_Listbox) Then
            ListBox1.Items.Clear()
        End If

        Dim baseDtm As DateTime = DateTime.Now

        'ログに表示行を記録
        Call Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 1, sMsg)

        ListBox1.Items.Add(baseDtm.ToString("yyyy/MM/dd HH:mm:ss ") + sMsg)
        ' Selecting the newest line scrolls it into view.
        ListBox1.SetSelected(ListBox1.Items.Count - 1, True)

    End Sub
    '

    'LAUNCHEL[IDX]をPROC終了
    Private Sub DoCloseAll()
        Dim Idx As Integer

        For Idx = 1 To G_LaunchJobCnt

            'スロットは空ですか？
            If (G_LaunchJob(Idx) = "") Then
                Continue For
            End If

            'OBJを生成していない？
            If (G_pROC(Idx) Is Nothing) Then
                Continue For
            End If

            'OBJは死んでいない？
            If (G_pROC(Idx).HasExited()) Then
                'OBJから終止信号を送信出来ない？
                '死んでいる場合はNOTHINGへ
                G_pROC(Idx) = Nothing
                Continue For
            End If

            '終止情報を送ります
            Try
                ' CloseMainWindow only posts a close request to the job's main window and returns
                ' without waiting; a job with no main window gets nothing and is left for
                ' DoKillAll.
                G_pROC(Idx).CloseMainWindow()
                Call DoDisp1("CloseJOB[" + G_LaunchJob(Idx) + "]")

            Catch ex As Exception
                ' On failure the process is dropped while the path stays, so the wait and kill
                ' steps skip this slot.
                Call DoDisp1("ERR:CloseJOB[" + G_LaunchJob(Idx) + "]")
                Call Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 2, "ERR:CloseJOB[" + G_LaunchJob(Idx) + "]")
                'OBJから終止信号確認出来ない？
                G_pROC(Idx) = Nothing
            End Try
        Next Idx

    End Sub
    '

    'LAUNCHEL[IDX]をPROC終了
    Private Sub DoKillAll()
        Dim Idx As Integer

        For Idx = 1 To G_LaunchJobCnt

            'スロットは空ですか？
            If (G_LaunchJob(Idx) = "") Then
                Continue For
            End If

            'OBJを生成していない？
            If (G_pROC(Idx) Is Nothing) Then
                Continue For
            End If

            'OBJは死んでいない？
            If (G_pROC(Idx).HasExited()) Then
                '死んでいる場合はNOTHINGへ
                G_pROC(Idx) = Nothing
                Continue For
            End If

            '終止情報を送ります
            Try
                ' Forces termination of any job still running after the close request and the
                ' wait.
                G_pROC(Idx).Kill()
                Call DoDisp1("KillJOB[" + G_LaunchJob(Idx) + "]")

            Catch ex As Exception
                Call DoDisp1("ERR:KillJOB[" + G_LaunchJob(Idx) + "]")
                Call Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 2, "ERR:KillJOB[" + G_LaunchJob(Idx) + "]")
                'OBJから終止信号確認出来ない？
                G_pROC(Idx) = Nothing
            End Try
        Next Idx

    End Sub
    '

    'LAUNCHEL[IDX]をWAIT
    Private Sub DoWaitUntilEndAll()
        Dim Idx As Integer

        For Idx = 1 To G_LaunchJobCnt

            'スロットは空ですか？
            If (G_LaunchJob(Idx) = "") Then
                Continue For
            End If

            'OBJを生成していない？
            If (G_pROC(Idx) Is Nothing) Then
                Continue For
            End If

            'OBJは死んでいない？
            If (G_pROC(Idx).HasExited()) Then
                '死んでいる場合はNOTHINGへ
                G_pROC(Idx) = Nothing
                Continue For
            End If

            '終止情報を送ります
            Try
                ' Waits at most 5000 ms per job, one after another, so three running jobs can hold
                ' shutdown for up to 15 seconds; the slot is kept even if the job exited, since
                ' DoKillAll's HasExited check clears it.
                G_pROC(Idx).WaitForExit(5000)
                Call DoDisp1("WaitEndJOB[" + G_LaunchJob(Idx) + "]")

            Catch ex As Exception
                Call DoDisp1("ERR:WaitEndJOB[" + G_LaunchJob(Idx) + "]")
                Call Logging.KSPWrite_Logging(Logging.G_MyLOGLevelNow, 2, "ERR:WaitEndJOB[" + G_LaunchJob(Idx) + "]")
                'OBJから終止信号確認出来ない？
                G_pROC(Idx) = Nothing
            End Try
        Next Idx

    End Sub
    '

    Private Sub DoResizeForm()

        ' Both modes share the list box size; only the form height differs, and at 65 the form is
        ' far shorter than the 256-pixel list box, so the list is mostly cut off.
        If (G_LaunchDisp <> 0) Then
            ListBox1.Width = 384
            ListBox1.Height = 256

            Me.Width = 400
            Me.Height = 320
        Else
            ListBox1.Width = 384
            ListBox1.Height = 256

            Me.Width = 400
            Me.Height = 65
        End If

    End Sub

End Class
