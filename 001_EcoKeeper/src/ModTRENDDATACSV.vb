' Merges trend lines that share their first 16 characters, keeping the longest one. When a line
' with a different prefix arrives, the held line is appended to a per-day CSV.
' DoDBG_TRENDDATA_Close flushes the last held line, and DoDBG_TRENDDATA_Init discards it
' unwritten.
Option Explicit On
Imports KSPBAS1.KSPBAS1
Imports System
Imports System.IO
Imports System.Text

Module ModTRENDDATACSV

    Private Const C_TRENDDATA As String = "TRENDDATA"
    Private Const C_TRENDDATA_MINLEN As Integer = 16
    Private Const C_TRENDDATA_COMPLEN As Integer = 16

    Private Loc_TRENDDATA_Buf As String = ""

    Public Sub DoDBG_TRENDDATA_Save(ByVal s1Line As String)

        ' Shorter lines are ignored. This also keeps the Substring calls below in range, because
        ' the buffer only ever holds "" or a line of at least 16 characters.
        If (s1Line.Length < C_TRENDDATA_MINLEN) Then
            Exit Sub
        End If

        If (Loc_TRENDDATA_Buf.Length < 1) Then
            Loc_TRENDDATA_Buf = s1Line
            Exit Sub
        End If

        If (s1Line.Substring(0, C_TRENDDATA_COMPLEN) = Loc_TRENDDATA_Buf.Substring(0, C_TRENDDATA_COMPLEN)) Then
            ' Same prefix: a longer line replaces the held one, and an equal or shorter one is
            ' dropped.
            If (Loc_TRENDDATA_Buf.Length < s1Line.Length) Then
                Loc_TRENDDATA_Buf = s1Line
            End If
        Else
            ' A new prefix flushes the held line before the new line is buffered.
            DoDBG_TRENDDATA_SaveSUB(Loc_TRENDDATA_Buf)
            Loc_TRENDDATA_Buf = s1Line
        End If

    End Sub

    Private Sub DoDBG_TRENDDATA_SaveSUB(ByVal s1Line As String)

        Dim iRet As Integer
        Dim sCSVFullPath As String
        sCSVFullPath = DoMakeTRENDDATAFileFullPath()
        ' A nonzero result is taken to mean the file is missing, so folders are created and the
        ' title row is written before the first data line.
        iRet = KSPFileIsExist(sCSVFullPath)
        If (iRet <> 0) Then
            KSPDoMakeCascadeDir2MakeFile(sCSVFullPath)
            DoDBG_TRENDDATA_SaveSUB2(sCSVFullPath, G_MSG_CSVTRENDDATA_TITLE)
        End If
        DoDBG_TRENDDATA_SaveSUB2(sCSVFullPath, s1Line)
    End Sub

    Private Sub DoDBG_TRENDDATA_SaveSUB2(ByVal sFileName As String, ByVal s1Line As String)
        Dim bAdd As Boolean

        bAdd = True
        Try
            ' Opens in append mode with the G_enc_sjis encoding. Any failure is swallowed and that
            ' line is lost.
            Using sw As New StreamWriter(sFileName, bAdd, System.Text.Encoding.GetEncoding(G_enc_sjis))
            sw.WriteLine(s1Line)
            sw.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DoDBG_TRENDDATA_Close()
        ' The buffer is only "" or at least 16 characters long, so this branch just resets an
        ' empty buffer.
        If (Loc_TRENDDATA_Buf.Length < C_TRENDDATA_MINLEN) Then
            Loc_TRENDDATA_Buf = ""
            Exit Sub
        End If
        DoDBG_TRENDDATA_SaveSUB(Loc_TRENDDATA_Buf)
        Loc_TRENDDATA_Buf = ""
    End Sub
    Public Sub DoDBG_TRENDDATA_Init()
        Loc_TRENDDATA_Buf = ""
    End Sub

    Public Function DoMakeTRENDDATAFileFullPath() As String

        Dim sToday As String

        sToday = KSPToday2()
        ' The date comes from the moment of flushing, not when the line arrived, so a line held
        ' across midnight goes to the next day's file.
        Return (G_RootDir & G_MyDirName & sToday.Substring(0, 4) & "\" & sToday & "TRENDDATA.CSV")

    End Function
    Public Function DoMakeTRENDDATAFileFullPath_ForRead(ByVal intY As Integer, ByVal intM As Integer, ByVal intD As Integer) As String
        Dim sTRENDDATAFILE_NAMEDATE As String

        ' The year is padded to four digits and the month and day to two, matching the stem of the
        ' writing path.
        sTRENDDATAFILE_NAMEDATE = intY.ToString("0000") & intM.ToString("00") & intD.ToString("00")

        Return (G_RootDir & G_MyDirName & intY.ToString("0000") & "\" & sTRENDDATAFILE_NAMEDATE & "TRENDDATA.CSV")

    End Function

End Module
