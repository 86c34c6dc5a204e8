Option Strict On
' Stand-in for the Windows API calls that Mono cannot reach (kernel32's profile functions and
' Sleep): managed routines with the same names and signatures. INI text is Shift-JIS, sections
' and keys match in any letter case, a missing file or key gives the default, and a write
' creates the file.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

Module WinApi
    Private ReadOnly IniEncoding As Encoding = Encoding.GetEncoding(932)

    Private Function ReadIniLines(ByVal fileName As String) As List(Of String)
        If Not File.Exists(fileName) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(fileName, IniEncoding))
    End Function

    ''' <summary>Index of the line "[section]", or -1.</summary>
    Private Function FindSection(ByVal lines As List(Of String), ByVal section As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") AndAlso
               String.Equals(s.Substring(1, s.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>Index of the key's line inside the section that starts at sectionLine, or -1.</summary>
    Private Function FindKey(ByVal lines As List(Of String), ByVal sectionLine As Integer, ByVal key As String) As Integer
        For i As Integer = sectionLine + 1 To lines.Count - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("[") Then Exit For
            Dim eq As Integer = s.IndexOf("="c)
            If eq > 0 AndAlso String.Equals(s.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                            ByVal lpReturnedString As StringBuilder, ByVal nSize As UInteger, ByVal lpFileName As String) As Integer
        Dim value As String = If(lpDefault, "").TrimEnd()
        Dim lines As List(Of String) = ReadIniLines(lpFileName)
        Dim sec As Integer = FindSection(lines, lpApplicationName)
        If sec >= 0 Then
            Dim k As Integer = FindKey(lines, sec, lpKeyName)
            If k >= 0 Then
                Dim s As String = lines(k)
                value = s.Substring(s.IndexOf("="c) + 1).Trim()
                If value.Length >= 2 AndAlso ((value.StartsWith("""") AndAlso value.EndsWith("""")) OrElse (value.StartsWith("'") AndAlso value.EndsWith("'"))) Then
                    value = value.Substring(1, value.Length - 2)
                End If
            End If
        End If
        If nSize = 0 Then Return 0
        If value.Length > CInt(nSize) - 1 Then value = value.Substring(0, CInt(nSize) - 1)
        lpReturnedString.Length = 0
        lpReturnedString.Append(value)
        Return value.Length
    End Function

    Public Function GetPrivateProfileInt(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Dim sb As New StringBuilder(256)
        GetPrivateProfileString(lpApplicationName, lpKeyName, "", sb, CUInt(sb.Capacity), lpFileName)
        Dim s As String = sb.ToString()
        Dim n As Integer = 0
        While n < s.Length AndAlso (Char.IsDigit(s(n)) OrElse (n = 0 AndAlso s(n) = "-"c))
            n += 1
        End While
        Dim result As Integer
        If Integer.TryParse(s.Substring(0, n), result) Then Return result
        Return nDefault
    End Function

    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Try
            Dim lines As List(Of String) = ReadIniLines(lpFileName)
            Dim sec As Integer = FindSection(lines, lpApplicationName)
            If sec < 0 Then
                lines.Add("[" & lpApplicationName & "]")
                sec = lines.Count - 1
            End If
            Dim k As Integer = FindKey(lines, sec, lpKeyName)
            If k >= 0 Then
                lines(k) = lpKeyName & "=" & lpString
            Else
                ' A new key goes after the section's last non-blank line.
                Dim pos As Integer = sec + 1
                For i As Integer = sec + 1 To lines.Count - 1
                    Dim s As String = lines(i).Trim()
                    If s.StartsWith("[") Then Exit For
                    If s.Length > 0 Then pos = i + 1
                Next
                lines.Insert(pos, lpKeyName & "=" & lpString)
            End If
            File.WriteAllLines(lpFileName, lines.ToArray(), IniEncoding)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        System.Threading.Thread.Sleep(dwMilliseconds)
    End Sub
End Module
