' Keeps the list of up to ten programs to launch and a list-box display option, stored in
' ECOKEEPERLAUNCH.INI under G_MyPath. DoReadLaunchJobInf fills the 1-based arrays G_LaunchJob and
' G_LaunchJobMemo, packed from slot 1, and sets G_LaunchJobCnt. DoSaveLaunchJobInf writes the
' arrays back and renumbers the keys so they stay consecutive. G_pROC holds one process per slot
' and is reset to Nothing on each read.
Option Strict On
Option Explicit On

Module ModLaunch
    '同時起動ソフト数
    Public Const GC_LAUNCHJOBMAX As Integer = 10
    Private Const C_LAUNCH_INIFILE As String = "ECOKEEPERLAUNCH.INI"
    Private Const C_LAUNCH_1 As String = "EcoKeeper.exe"
    '起動ジョブ一覧
    Public G_LaunchJob(GC_LAUNCHJOBMAX) As String
    Public G_LaunchJobMemo(GC_LAUNCHJOBMAX) As String
    Public G_LaunchJobCnt As Integer = 0
    Public G_pROC(GC_LAUNCHJOBMAX) As System.Diagnostics.Process
    Public G_LaunchDisp As Integer = 0

    Public Sub InitLaunch()
        Call DoReadLaunchJobInf()
    End Sub

    Public Sub DoReadLaunchJobInf()
        Dim i As Integer
        Dim iniFile As String = G_MyPath & "\" & C_LAUNCH_INIFILE
        Dim section As String
        Dim key As String
        section = "DISP"
        key = "LISTBOXDISP"
        ' Val turns a non-numeric value into 0, and the current G_LaunchDisp is used as the
        ' default when the key is absent.
        G_LaunchDisp = Convert.ToInt32(Val(KSPDoGetIniString(section, key, G_LaunchDisp.ToString, iniFile)))
        section = "LAUNCH"
        For i = 1 To GC_LAUNCHJOBMAX
            ' These slot values serve as the defaults for the INI read below, so a missing JOB01
            ' key yields EcoKeeper.exe and any other missing key yields an empty string.
            If i = 1 Then
                G_LaunchJob(i) = C_LAUNCH_1
            Else
                G_LaunchJob(i) = ""
            End If
            G_pROC(i) = Nothing
        Next
        G_LaunchJobCnt = 0
        For i = 1 To GC_LAUNCHJOBMAX
            section = "LAUNCH"
            key = "JOB" & Format(i, "00")
            Dim sRet As String = KSPDoGetIniString(section, key, G_LaunchJob(i), iniFile)
            ' A value of END, in any letter case, stops reading, and every later JOBnn key is
            ' ignored.
            If sRet.ToUpper = "END" Then
                Exit For
            End If
            Dim fullPath As String = DoMakeFullpath_ForCheckInput(sRet)
            If fullPath.Length > 0 Then
                G_LaunchJobCnt += 1
                ' Accepted entries are packed from slot 1. This cannot overwrite a default still
                ' needed later, because the count never exceeds i. The memo uses the original key
                ' number, so if JOB03 is the first entry accepted, JOBMEMO03 goes into slot 1.
                G_LaunchJob(G_LaunchJobCnt) = fullPath
                section = "LAUNCHMEMO"
                key = "JOBMEMO" & Format(i, "00")
                G_LaunchJobMemo(G_LaunchJobCnt) = KSPDoGetIniString(section, key, "", iniFile)
            End If
        Next
    End Sub

    Private Function DoMakeFullpath_ForCheckInput(ByVal sFileName As String) As String
        If sFileName.Length < 1 Then Return ""
        '
        '①フォルダ付のアプリケーション
        Dim ix As Integer
        ix = sFileName.IndexOf("\")
        ' A name containing \ or / is treated as a path and passed to
        ' KSPMakeFullpath_ForCheckInput; a bare name such as Tool.exe becomes the application
        ' folder followed by \Tool.exe.
        If ix >= 0 Then '存在する場合
            Return KSPMakeFullpath_ForCheckInput(sFileName)
        End If
        ix = sFileName.IndexOf("/")
        If ix >= 0 Then '存在する場合
            Return KSPMakeFullpath_ForCheckInput(sFileName)
        End If
        'パス不明
        '②アプリケーション用フォルダ内にあるアプリケーション
        Return KSPMyAppDir() & "\" & sFileName
        '
    End Function

    Public Sub DoSaveLaunchJobInf()
        Dim i As Integer
        Dim iniFile As String = G_MyPath & "\" & C_LAUNCH_INIFILE
        Dim section As String
        Dim key As String
        section = "LAUNCH"
        ' Every JOBnn key is blanked first so that, after fewer jobs are saved, the keys beyond
        ' the new count do not keep old entries.
        For i = 1 To GC_LAUNCHJOBMAX
            key = "JOB" & Format(i, "00")
            KSPDoSetIniString(section, key, "", iniFile)
        Next
        section = "LAUNCHMEMO"
        For i = 1 To GC_LAUNCHJOBMAX
            key = "JOBMEMO" & Format(i, "00")
            KSPDoSetIniString(section, key, "", iniFile)
        Next
        G_LaunchJobCnt = 0
        For i = 1 To GC_LAUNCHJOBMAX
            Dim fullPath As String = KSPMakeFullpath_ForCheckInput(G_LaunchJob(i))
            If fullPath.Length > 0 Then
                G_LaunchJobCnt += 1
                section = "LAUNCH"
                key = "JOB" & Format(G_LaunchJobCnt, "00")
                ' Stores the raw G_LaunchJob text rather than the resolved path, under the
                ' renumbered key; for example, valid jobs in slots 1 and 3 are saved as JOB01 and
                ' JOB02.
                KSPDoSetIniString(section, key, G_LaunchJob(i), iniFile)
                section = "LAUNCHMEMO"
                key = "JOBMEMO" & Format(G_LaunchJobCnt, "00")
                KSPDoSetIniString(section, key, G_LaunchJobMemo(i), iniFile)
            End If
        Next
    End Sub
    Public Sub DoSaveLaunchDispOption()
        Dim iniFile As String = G_MyPath & "\" & C_LAUNCH_INIFILE
        Dim section As String = "DISP"
        Dim key As String = "LISTBOXDISP"
        KSPDoSetIniString(section, key, G_LaunchDisp.ToString, iniFile)
    End Sub

End Module
