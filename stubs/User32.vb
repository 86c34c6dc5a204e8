Option Strict On
' Stand-in for user32's ExitWindowsEx, which ModShutdown calls to shut down or reboot Windows:
' nothing is shut down; the request is recorded as a line (time, uFlags, dwReason) appended to
' ExitWindowsEx.log in the program's folder. Compiled into EcoKeeper.
Module User32
    Public Function ExitWindowsEx(ByVal uFlags As Integer, ByVal dwReason As Integer) As Boolean
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ExitWindowsEx.log"),
                              Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & " uFlags=" & uFlags.ToString() & " dwReason=" & dwReason.ToString() & Environment.NewLine)
        Return True
    End Function
End Module
