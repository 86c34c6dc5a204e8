Option Strict On
Imports System.IO
Imports System.Text

''' <summary>
''' Helpers shared by EcoKeeper and EcoKeeperLauncher: INI access, CSV fields, dates, files,
''' folders and form placement. No Namespace line, so each program gets it under its own root.
''' </summary>
Module KSPBAS1

    ''' <summary>Reads a value; when it is missing or empty the default is written back and returned. Trimmed.</summary>
    Public Function KSPDoGetIniString(ByVal iSec As String, ByVal iKey As String, ByVal iDef As String, ByVal iniFllPath As String) As String
        Dim mySb As New StringBuilder(1024)
        GetPrivateProfileString(iSec, iKey, "", mySb, CUInt(mySb.Capacity), iniFllPath)
        Dim wRtc As String = mySb.ToString()
        If wRtc = "" Then
            WritePrivateProfileString(iSec, iKey, iDef, iniFllPath)
            wRtc = If(iDef, "")
        End If
        Return Trim(wRtc)
    End Function

    ''' <summary>Reads a value without writing anything; the default when the key is missing.</summary>
    Public Function KSPDoGetIniString2(ByVal iSec As String, ByVal iKey As String, ByVal iDef As String, ByVal iniFllPath As String) As String
        Dim mySb As New StringBuilder(1024)
        GetPrivateProfileString(iSec, iKey, iDef, mySb, CUInt(mySb.Capacity), iniFllPath)
        Return Trim(mySb.ToString())
    End Function

    Public Sub KSPDoSetIniString(ByVal iSec As String, ByVal iKey As String, ByVal iStr As String, ByVal iniFllPath As String)
        WritePrivateProfileString(iSec, iKey, iStr, iniFllPath)
    End Sub

    ''' <summary>
    ''' The comma-separated field that starts at the 1-based position intPnt; intPnt moves past
    ''' the comma. Past the end of the line it gives "".
    ''' </summary>
    Public Function KSPGetField(ByRef intPnt As Integer, ByVal sLine As String) As String
        If sLine Is Nothing OrElse intPnt < 1 OrElse intPnt > sLine.Length Then
            intPnt = If(sLine Is Nothing, 1, sLine.Length + 2)
            Return ""
        End If
        Dim ix As Integer = sLine.IndexOf(","c, intPnt - 1)
        If ix < 0 Then ix = sLine.Length
        Dim sRet As String = sLine.Substring(intPnt - 1, ix - intPnt + 1)
        intPnt = ix + 2
        Return sRet
    End Function

    Public Function KspGetField_o(ByRef intPnt As Integer, ByVal sLine As String) As String
        Return KSPGetField(intPnt, sLine)
    End Function

    Public Function KSPToday2() As String
        Return Now.ToString("yyyyMMdd")
    End Function

    Public Function KSPTime() As String
        Return Now.ToString("HHmmss")
    End Function

    Public Function KSPIsLeapYear(ByVal intYear As Integer) As Boolean
        Return Date.IsLeapYear(intYear)
    End Function

    Public Function KSPDaysInMonth(ByVal intYear As Integer, ByVal intMonth As Integer) As Integer
        Return Date.DaysInMonth(intYear, intMonth)
    End Function

    Public Function KSPRetNumberOfDate(ByVal intYear As Integer, ByVal intMonth As Integer) As Integer
        Return KSPDaysInMonth(intYear, intMonth)
    End Function

    ''' <summary>0 when the file exists, -1 when not.</summary>
    Public Function KSPFileIsExist(ByVal sFullPath As String) As Integer
        Return If(File.Exists(sFullPath), 0, -1)
    End Function

    Public Sub KSPFileCreate(ByVal sFullPath As String)
        File.Create(sFullPath).Close()
    End Sub

    Public Sub KSPFileDelete(ByVal sFullPath As String)
        File.Delete(sFullPath)
    End Sub

    ''' <summary>Creates every missing folder on the file's path; the file itself is left alone.</summary>
    Public Sub KSPDoMakeCascadeDir2MakeFile(ByVal sFileFullPath As String)
        Dim sDir As String = Path.GetDirectoryName(sFileFullPath.Replace("\"c, Path.DirectorySeparatorChar))
        If sDir <> "" Then Directory.CreateDirectory(sDir)
    End Sub

    Public Sub KSPDoMakeCascadeDir2MakeFile2(ByVal sFileFullPath As String)
        KSPDoMakeCascadeDir2MakeFile(sFileFullPath)
    End Sub

    ''' <summary>The folder of the program's exe, with no trailing separator.</summary>
    Public Function KSPMyAppDir() As String
        Return Path.GetDirectoryName(GetType(KSPBAS1).Assembly.Location)
    End Function

    Public Sub KSPSetCurrentDirToMyAppDir()
        KSpSetCurrentDir(KSPMyAppDir())
    End Sub

    Public Function KSPGetCurrentDir() As String
        Return Directory.GetCurrentDirectory()
    End Function

    Public Sub KSpSetCurrentDir(ByVal sPath As String)
        Directory.SetCurrentDirectory(sPath)
    End Sub

    ''' <summary>The full path of an entered path; "" for "".</summary>
    Public Function KSPMakeFullpath_ForCheckInput(ByVal sPath As String) As String
        If sPath Is Nothing OrElse sPath.Trim() = "" Then Return ""
        Return Path.GetFullPath(sPath.Trim())
    End Function

    Public Sub KSPCenterForm(ByVal frm As System.Windows.Forms.Form)
        Dim area As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(frm)
        frm.Location = New Point(area.Left + (area.Width - frm.Width) \ 2, area.Top + (area.Height - frm.Height) \ 2)
    End Sub

    ''' <summary>Waits n tenths of a second while the form keeps handling its messages.</summary>
    Public Sub KSPDelay(ByVal n As Integer)
        Dim tEnd As Date = Now.AddMilliseconds(n * 100)
        While Now < tEnd
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        End While
    End Sub

    Public Sub KSPSleep(ByVal ms As Integer)
        System.Threading.Thread.Sleep(ms)
    End Sub

End Module
