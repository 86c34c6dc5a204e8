' Wraps the common ways of starting an external program: waiting for it to end, waiting up to a
' time limit, starting it without waiting, or capturing its standard output as text. Two helpers
' act on running processes found by name, either asking their main windows to close or killing
' them. Some variants catch every exception and report nothing. The others let exceptions from the
' start or the wait reach the caller.
Option Strict On
Option Explicit On

Module ModProcess

    '-------------------------------------------------------------------
    '【関　数　名】DoExecProc1
    '【機能】プロセスを実行して、そのプロセスが完了するまで待つ(プログラムが停止する)
    '【戻り値】
    '　　　　　　　　なし
    '【機能説明】
    '● プロセスを実行
    '● そのプロセスが終了するまで待つ(プログラムが停止する)
    '-------------------------------------------------------------------
    Public Sub DoExecProc1(ByVal sProcName As String)
        Dim newProc As System.Diagnostics.Process _
            = System.Diagnostics.Process.Start(sProcName)
        ' With no Try block here, a failure to start or to wait goes to the caller.
        newProc.WaitForExit()
    End Sub

    '-------------------------------------------------------------------
    '【関　数　名】DoExecProc2
    '【機能】プロセスを実行して、そのプロセスが完了するか、指定時間が経過するまで待つ
    '　　　　　(プログラムが停止する)
    '【戻り値】
    '　　　　　　　　なし
    '【機能説明】
    '● プロセスを実行
    '● そのプロセスが終了するか、指定時間経過するまで待つ(プログラムが停止する)
    '-------------------------------------------------------------------
    Public Sub DoExecProc2(ByVal sProcName As String, ByVal intMSecWait As Integer)
        Dim newProc As System.Diagnostics.Process _
            = System.Diagnostics.Process.Start(sProcName)
        ' If the time limit passes, the process is left running. It is not stopped.
        newProc.WaitForExit(intMSecWait)
        If newProc.HasExited = True Then
            'プロセスが終了した場合の処理を記述する
        Else
            'プロセスが終了していない場合の処理を記述する
        End If
    End Sub

    '-------------------------------------------------------------------
    '【関　数　名】DoExecProc2WithArg
    '【機能】プロセスを実行して、そのプロセスが完了するか、指定時間が経過するまで待つ
    '　　　　　(プログラムが停止する)
    '【戻り値】
    '　　　　　　　　なし
    '【機能説明】
    '● プロセスを実行
    '● そのプロセスが終了するか、指定時間経過するまで待つ(プログラムが停止する)
    '-------------------------------------------------------------------
    Public Sub DoExecProc2WithArg(ByVal sProcName As String, ByVal sArg As String, ByVal intMSecWait As Integer)
        Try
            Dim p As New System.Diagnostics.ProcessStartInfo()
            'アプリケーションのパスを指定
            p.FileName = sProcName
            '引数指定
            p.Arguments = sArg

            Dim newProc As System.Diagnostics.Process _
                = System.Diagnostics.Process.Start(p)
            newProc.WaitForExit(intMSecWait)
            If newProc.HasExited = True Then
                'プロセスが終了した場合の処理を記述する
            Else
                'プロセスが終了していない場合の処理を記述する
            End If
        Catch ex As Exception
        End Try
    End Sub

    '-------------------------------------------------------------------
    '【関　数　名】DoExecProc3
    '【機能】プロセスを実行して、そのプロセスが完了するか、指定時間が経過するまで待つ
    '　　　　　(プログラムが停止する)
    '【戻り値】
    '　　　　　　　　なし
    '【機能説明】
    '● プロセスを実行
    '● そのプロセスが終了するか、指定時間経過するまで待つ(プログラムが停止する)
    '-------------------------------------------------------------------
    Public Sub DoExecProc3(ByVal sProcName As String, ByVal intMSecWait As Integer)
        ' The path is wrapped in quotes so that spaces in it survive. sProcName must therefore
        ' hold only the program path, with no arguments. Shell waits up to intMSecWait
        ' milliseconds, and the window starts minimized with focus.
        Shell("""" + sProcName + """", AppWinStyle.MinimizedFocus, True, intMSecWait)
    End Sub

    ''' <summary>
    ''' Starts the program and returns at once, without waiting.
    ''' </summary>
    Public Sub DoExecProc4(ByVal sProcName As String)
        Dim newProc As System.Diagnostics.Process
        Dim p As New System.Diagnostics.ProcessStartInfo()
        'アプリケーションのパスを指定
        p.FileName = sProcName
        'アプリケーションを起動する
        newProc = System.Diagnostics.Process.Start(p)
    End Sub

    Public Sub DoExecProc5(ByVal sProcName As String, ByVal sArg As String)
        Dim p As New System.Diagnostics.ProcessStartInfo()
        p.FileName = sProcName
        ' The whole argument is wrapped in quotes so it arrives as one argument. For example,
        ' C:\My Data\a.txt is passed as "C:\My Data\a.txt". Dispose releases only the Process
        ' object; the started program keeps running.
        p.Arguments = """" + sArg + """"
        System.Diagnostics.Process.Start(p).Dispose()
    End Sub

    Public Sub DoExecProc5MULTI(ByVal sProcName As String, ByVal sArg As String)

        Try

            Dim p As New System.Diagnostics.ProcessStartInfo()

            p.FileName = sProcName.Trim(""""c)     ' ModFTPUpload quotes the path: Mono's Process.Start takes no quotes
            ' sArg goes through unchanged, so the caller can pass several arguments and quote them
            ' as needed.
            p.Arguments = sArg

            System.Diagnostics.Process.Start(p).Dispose()
        Catch ex As Exception
            Dim strEx As String = ex.Message
        End Try

    End Sub

    Public Function DoExecProc5MULTIRedirect(ByVal sProcName As String, ByVal sArg As String) As String
        Dim strRet As String = ""
        Try

            Dim p As New System.Diagnostics.ProcessStartInfo()

            p.FileName = sProcName
            ' Output can be redirected only when UseShellExecute is False. CreateNoWindow keeps a
            ' console window from appearing.
            p.UseShellExecute = False
            p.CreateNoWindow = True
            p.RedirectStandardOutput = True
            p.Arguments = sArg

            Using proc As System.Diagnostics.Process = System.Diagnostics.Process.Start(p)

                ' ReadToEnd blocks until the child closes its standard output. Standard error is
                ' not captured.
                strRet = proc.StandardOutput.ReadToEnd()
            End Using
            '改行コードを統一しておく
            '.NET Frameworkでは"\r\n"
            'WindowsAPIでは"\r\r\n"になることがある
            strRet = strRet.Replace(vbCr + vbCrLf, vbLf)
        Catch ex As Exception
            Dim strEx As String = ex.Message
            ' Any failure returns an empty string, which callers cannot tell apart from a program
            ' that printed nothing.
            strRet = ""
        End Try

        Return strRet
    End Function

    Public Sub DoExecProc6(ByVal sProcName As String, ByVal sArg As String)
        Dim myProcess As New System.Diagnostics.Process()
        myProcess.StartInfo.FileName = sProcName
        ' As in DoExecProc5, the argument is quoted as one piece. Dispose here does not end the
        ' started process.
        myProcess.StartInfo.Arguments = """" + sArg + """"
        Dim isSuccess As Boolean = myProcess.Start()
        myProcess.Dispose()
    End Sub

    ''' <summary>
    ''' GetProcessesByName matches the process name without its extension. Instances are handled one
    ''' after another, each waiting up to 10 seconds, so three stuck instances can take about 30
    ''' seconds. A process with no main window does not respond to CloseMainWindow.
    ''' </summary>
    Public Sub DoStopProcess(ByVal sProcName As String)
        ' 実行中のプロセスを探す
        For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName(sProcName)
            ' 閉じるメソッドを実行
            p.CloseMainWindow()
            ' 閉じるまで最大 10 秒待機
            p.WaitForExit(10000)
            ' 閉じていることを確認
            If p.HasExited Then
                ' 閉じていた
            Else
                ' 閉じていなかった
            End If
        Next
    End Sub

    ''' <summary>
    ''' Kill ends each matching instance at once, without waiting for it to exit. Exceptions from
    ''' Kill go to the caller.
    ''' </summary>
    Public Sub DoKillProcess(ByVal sProcName As String)
        ' 実行中のプロセスを探す
        For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName(sProcName)
            ' 強制終了
            p.Kill()
        Next
    End Sub
End Module
