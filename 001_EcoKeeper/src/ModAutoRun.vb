' Registers, reads and removes a value under the current user's Windows Run key so that
' EcoKeeperLauncher.exe in G_MyPath starts at logon. The value name is Application.ProductName and
' its data is the launcher's full path. DoGetCurrentVersionRun creates the key if absent, while
' the set and delete routines open it and expect it to exist.
Option Strict On

Imports Microsoft.Win32

Module ModAutoRun

    Private Const GC_AUTORUNEXE As String = "EcoKeeperLauncher.exe"

    Public Function DoRetCurrentVersionRunExeName() As String
        DoRetCurrentVersionRunExeName = G_MyPath + "\" + GC_AUTORUNEXE
    End Function

    Public Sub DoSetCurrentVersionRun()
        '
        Dim product_name As String
        Dim s_exe_full_path As String
        '
        product_name = Application.ProductName
        s_exe_full_path = DoRetCurrentVersionRunExeName()

        SetCurrentVersionRun(product_name, s_exe_full_path)
    End Sub
    Private Sub SetCurrentVersionRun(ByVal sProductName As String, ByVal sExeFullPath As String)

        ' Opened writable; SetValue overwrites any existing entry of the same name.
        Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        regkey.SetValue(sProductName, sExeFullPath)
        regkey.Close()
    End Sub

	Public Function DoGetCurrentVersionRun() As String
        '
        Dim product_name As String
        Dim ret_val As String
        Dim regkey As RegistryKey
        '
        product_name = Application.ProductName
        ret_val = ""
        ' Created when absent (a fresh registry store under Mono), so the later set and delete find it.
        regkey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        ' GetValue returns Nothing when the entry is absent, so callers get Nothing rather than an
        ' empty string when auto-run is not registered.
        ret_val = DirectCast(regkey.GetValue(product_name), String)

        regkey.Close()

        Return ret_val
    End Function

    Public Sub DoDeleteCurrentVersionRun()
        '
        Dim product_name As String
        Dim regkey As RegistryKey
        '
        product_name = Application.ProductName
        regkey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        ' DeleteValue with the throw flag off does nothing when the entry is absent.
        Call regkey.DeleteValue(product_name, False)
        Call regkey.Close()
    End Sub

End Module
