''' <summary>
''' Shuts down, powers off or reboots Windows. The ExitWindowsEx-based routines first call
''' AdjustToken, which on NT-family systems enables the shutdown privilege on the current process
''' token through advapi32, because ExitWindowsEx needs that privilege there. DoShutdown3 does not
''' use ExitWindowsEx; it starts shutdown.exe with "-s" and no window. The enum holds the
''' ExitWindowsEx flag values that the routines OR together.
''' </summary>
Module ModShutdown
    'Windows2000システムにおいて、「使用可能なシステムシャットダウン特権がありません。WSH」エラーを消す
    Public Enum ExitWindows As Integer
        EWX_LOGOFF = &H0
        EWX_SHUTDOWN = &H1
        EWX_REBOOT = &H2
        EWX_POWEROFF = &H8
        EWX_RESTARTAPPS = &H40
        EWX_FORCE = &H4
        EWX_FORCEIFHUNG = &H10
    End Enum
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)> Private Structure TOKEN_PRIVILEGES
        Public PrivilegeCount As Integer
        Public Luid As Long
        Public Attributes As Integer
    End Structure
    'アカウントの特権に変更
    Private Declare Function GetCurrentProcess Lib "kernel32.dll" () As IntPtr
    Private Declare Function OpenProcessToken Lib "advapi32.dll" (ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Boolean
    Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hHandle As IntPtr) As Boolean
    Private Declare Auto Function LookupPrivilegeValue Lib "advapi32.dll" (ByVal lpSystemName As String, ByVal lpName As String, ByRef lpLuid As Long) As Boolean
    Private Declare Function AdjustTokenPrivileges Lib "advapi32.dll" (ByVal TokenHandle As IntPtr, ByVal DisableAllPrivileges As Boolean, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, ByVal PreviousState As IntPtr, ByVal ReturnLength As IntPtr) As Boolean
    Public Sub AdjustToken()
        Dim hProcess As IntPtr
        Dim hToken As IntPtr
        Dim tp As TOKEN_PRIVILEGES
        ' Only NT-family platforms have token privileges, so on any other platform the method
        ' returns before calling advapi32.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Exit Sub
        'トークンの特権を調整
        hProcess = GetCurrentProcess()
        ' 40 is &H28: TOKEN_ADJUST_PRIVILEGES (&H20) plus TOKEN_QUERY (&H8). These are the access
        ' rights that the adjustment below needs.
        OpenProcessToken(hProcess, 40, hToken)
        tp = New TOKEN_PRIVILEGES
        ' 2 is SE_PRIVILEGE_ENABLED. With PrivilegeCount 1, the Pack:=1 layout gives a 4-byte
        ' count, an 8-byte LUID and 4-byte attributes, which is a single-entry TOKEN_PRIVILEGES.
        tp.Attributes = 2
        tp.PrivilegeCount = 1
        LookupPrivilegeValue(vbNullString, "SeShutdownPrivilege", tp.Luid)
        ' A zero buffer length and null pointers mean the previous privilege state is not
        ' returned.
        AdjustTokenPrivileges(hToken, False, tp, 0, IntPtr.Zero, IntPtr.Zero)
        CloseHandle(hToken)
    End Sub
    'Win95/98/NT お かまいなしに 力ずくで 終了/再起動
    'パソコンをシャットダウンする（省電力モードへ移行する）
    Public Sub DoShutdown()
        AdjustToken() '「使用可能なシステムシャットダウン特権がありません。WSH」のエラーを回避する
        Call ExitWindowsEx(ExitWindows.EWX_POWEROFF, 0)
    End Sub
    Public Sub DoShutdownForce()
        AdjustToken() '「使用可能なシステムシャットダウン特権がありません。WSH」のエラーを回避する
        ' EWX_FORCE (&H4) Or EWX_POWEROFF (&H8) is &HC, so applications are closed without waiting
        ' for them.
        Call ExitWindowsEx(ExitWindows.EWX_FORCE Or ExitWindows.EWX_POWEROFF, 0)
    End Sub
    Public Sub DoRebootForce()
        AdjustToken() '「使用可能なシステムシャットダウン特権がありません。WSH」のエラーを回避する
        Call ExitWindowsEx(ExitWindows.EWX_FORCE Or ExitWindows.EWX_REBOOT, 0)
    End Sub
    Public Sub DoShutdown3()
        Dim myProcess As System.Diagnostics.Process
        Dim psi As New System.Diagnostics.ProcessStartInfo()
        psi.FileName = "shutdown.exe"
        ' "-s" asks shutdown.exe for a shutdown. The started process is not waited on.
        psi.Arguments = "-s"
        psi.CreateNoWindow = True
        myProcess = System.Diagnostics.Process.Start(psi)
    End Sub

End Module
