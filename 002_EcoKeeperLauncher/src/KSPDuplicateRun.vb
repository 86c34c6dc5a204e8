' Detects a second running copy of this executable and brings an existing instance's window to the
' front. KSPCheckDuplicateRun counts the processes that share the current process name.
' KspShowPrevProcess picks one of those other processes and shows and activates its main window.
' KspWakeupWindow does the same for a known window handle, restoring it first only when it is
' minimized.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

Module KSPDuplicateRun

#Region "API定数定義"
    ' ShowWindow関数の変数nCmdShow用定数
    '通常の大きさで表示
    Private Const SW_NORMAL As Integer = 1
    '元の大きさに戻す
    Private Const SW_RESTORE As Integer = 9

    <DllImport("USER32.DLL", CharSet:=CharSet.Auto)> _
    Private Function ShowWindow(ByVal hWnd As IntPtr,
                                ByVal nCmdShow As Integer) As Integer
    End Function

    'アクティブにする
    <DllImport("USER32.DLL", CharSet:=CharSet.Auto)> _
    Private Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")> _
    Private Function ShowWindowAsync(ByVal hWnd As IntPtr,
                                     ByVal nCmdShow As Integer) As Boolean
    End Function

    <DllImport("user32.dll")> _
    Private Function IsIconic(ByVal hWnd As IntPtr) As Boolean
    End Function
#End Region

    ' ******************************************************************************
    '   関数名:KSPCheckDuplicateRun
    '  機能詳細:同じ名前のプロセスが既に起動しているかを調べる
    '　戻り値:Integer: 0:起動していない -1:既に起動している
    ' ******************************************************************************
    Public Function KSPCheckDuplicateRun() As Integer
        ' The count includes the current process, so any value above 1 means another copy is
        ' running; for example, two running copies give a length of 2 and a result of -1.
        If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then
            Return -1
        End If
        Return 0
    End Function

    ' ******************************************************************************
    '   関数名:KspShowPrevProcess
    '  機能詳細:既に起動している同名のプロセスのウィンドウを前面に表示する
    '　戻り値:Boolean: True:表示した False:見つからない
    ' ******************************************************************************
    Public Function KspShowPrevProcess() As Boolean
        Dim allProcesses As Process()
        Dim curProcess As Process = Process.GetCurrentProcess()
        allProcesses = Process.GetProcessesByName(curProcess.ProcessName)
        Dim curId As Integer = curProcess.Id

        For Each checkProcess As Process In allProcesses
            ' Skips the current process by Id and acts only on the first other match, so the order
            ' of the returned array decides which instance is chosen when several exist.
            If checkProcess.Id <> curId Then
                ShowWindow(checkProcess.MainWindowHandle, SW_NORMAL)
                SetForegroundWindow(checkProcess.MainWindowHandle)
                Return True
            End If
        Next
        Return False
    End Function

    ' ******************************************************************************
    '   関数名:KspWakeupWindow
    '  機能詳細:最小化されていれば元に戻し、ウィンドウをアクティブにする
    ' ******************************************************************************
    Public Sub KspWakeupWindow(ByVal hWnd As IntPtr)
        ' Only a minimized window is restored, so a normal or maximized window keeps its size;
        ' ShowWindowAsync returns without waiting for the target window to process the change.
        If IsIconic(hWnd) Then
            ShowWindowAsync(hWnd, SW_RESTORE)
        End If
        SetForegroundWindow(hWnd)
    End Sub

End Module
