Imports System.Text
Imports EcoKeeperLauncher.KSPBAS1

''' <summary>
''' Checks two helpers of the launcher's KSPBAS1 module: splitting a line on commas with a position
''' kept between calls, and reading INI keys by section.
''' </summary>
Public Class KspBasTests

    <Fact>
    Public Sub GetFieldSplitsOnCommasOnlyAndKeepsEmptyFields()
        ' p carries the position from one call to the next; once past the last field, the result
        ' is empty.
        Dim p As Integer = 1
        Dim s As String = "2016/02/09 12:15,,7"
        Assert.Equal("2016/02/09 12:15", KspGetField(p, s))
        Assert.Equal("", KspGetField(p, s))
        Assert.Equal("7", KspGetField(p, s))
        Assert.Equal("", KspGetField(p, s))
    End Sub

    <Fact>
    Public Sub GetIniStringWritesBackTheDefaultAndReadsShiftJisWithoutQuotes()
        Dim ini As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ini")
        ' Code page 932 is Shift-JIS; the quotes around the value are stripped on reading, and
        ' section and key names match regardless of case.
        File.WriteAllText(ini, "[Sec]" & vbCrLf & "Name = ""東京 工場""" & vbCrLf & "Empty=" & vbCrLf, Encoding.GetEncoding(932))
        Assert.Equal("東京 工場", KSPDoGetIniString("SEC", "name", "x", ini))
        Assert.Equal("d", KSPDoGetIniString("Sec", "Empty", "d", ini))
        Assert.Equal("", KSPDoGetIniString2("Sec", "Missing", "", ini))
        Dim text As String = File.ReadAllText(ini, Encoding.GetEncoding(932))
        ' A key with an empty value gets the default written back, while the second reader does
        ' not add a missing key.
        Assert.Contains("Empty=d", text)
        Assert.DoesNotContain("Missing", text)
        File.Delete(ini)
    End Sub
End Class
