' Holds one power meter's day as 24 hourly records in G_EcoPowerMeter_1D, filled from a text file
' in which line n belongs to hour n - 1. DoReadEcoPowerMeter builds the path and delegates to
' DoReadEcoPowerMeter_byFullPath, which clears the table and hands each line to
' DoSet1LineEcoPowerMeter. DoRet1HourData then turns a record back into a comma-separated line.
Option Strict Off
Option Explicit On

Module ModEcoPowerMeterFile

    Public G_EcoPowerMeter_1D(23) As T_EcoPowerMaterFile

    Public Structure T_EcoPowerMaterFile

        Dim YYYY As Integer
        Dim MM As Integer
        Dim DD As Integer
        Dim HH As Integer
        Dim MI As Integer
        Dim SS As Integer
        Dim NO As Integer
        Dim dblKW As Double
        Dim dblKWH As Double
        Dim dblHON As Double
        Dim dblHOF As Double

        Public Sub DoClearData()

            YYYY = 0
            MM = 0
            DD = 0
            HH = 0
            MI = 0
            SS = 0
            NO = 0
            dblKW = 0
            dblKWH = 0
            dblHON = 0
            dblHOF = 0

        End Sub

        ''' <summary>
        ''' Returns an empty string when the date is unset or all four readings are zero. Otherwise
        ''' it returns YYYYMMDD,HHMISS,NO,kW,kWh,HON,HOF, with kW, HON and HOF to one decimal and
        ''' kWh to two, so dblKW 12.34 becomes "12.3" and dblKWH 5 becomes "5.00".
        ''' </summary>
        Public Function DoRet1HourData(ByVal intHour As Integer) As String

            DoRet1HourData = ""
            If YYYY = 0 Or MM = 0 Or DD = 0 Then
                Exit Function
            End If
            If dblKW = 0 And _
                dblKWH = 0 And _
                dblHON = 0 And _
                dblHOF = 0 Then
                Exit Function
            End If

            DoRet1HourData = YYYY.ToString("0000") + MM.ToString("00") + DD.ToString("00") + _
                                        "," + HH.ToString("00") + MI.ToString("00") + SS.ToString("00") + "," + NO.ToString("00") + "," + _
                                        dblKW.ToString("0.0") + "," + dblKWH.ToString("0.00") + "," + dblHON.ToString("0.0") + "," + dblHOF.ToString("0.0")
        End Function

    End Structure

    Public Sub DoInit_EcoPowerMeterFileData()

        DoClearEcoPowerMeterData()

        Exit Sub

    End Sub

    Private Sub DoClearEcoPowerMeterData()
        Dim i As Integer

        For i = 0 To 23
            G_EcoPowerMeter_1D(i).DoClearData()
        Next

        Exit Sub

    End Sub

    Public Function DoReadEcoPowerMeter(ByVal intYYYY As Integer, _
                                        ByVal intMM As Integer, _
                                        ByVal intDD As Integer, _
                                        ByVal intEcoPowerMeterNo As Integer) As Integer

        Dim sFullPath As String
        '===================================================
        sFullPath = DoMakePowerMaterDataFileFullPath(intYYYY, intMM, intDD, intEcoPowerMeterNo)
        DoReadEcoPowerMeter = DoReadEcoPowerMeter_byFullPath(sFullPath)

    End Function

    Public Function DoReadEcoPowerMeter_byFullPath(ByVal sFullPath As String) As Integer

        Dim Loc_RetCode As Integer = -1
        Dim sr As System.IO.StreamReader
        Dim Line As String
        Dim intCnt, intHou As Integer
        Dim iReadCnt As Integer

        intHou = -1
        iReadCnt = 0
        ' A missing file returns -1 before the table is cleared, so previously loaded data stays.
        ' -2 means the file could not be opened, -3 means a read error after some hours may
        ' already be set, and 0 means success.
        If System.IO.File.Exists(sFullPath) = False Then DoReadEcoPowerMeter_byFullPath = Loc_RetCode : Exit Function
        DoClearEcoPowerMeterData()

        Try
            sr = New System.IO.StreamReader(sFullPath, System.Text.Encoding.GetEncoding(G_EncodingFile))
        Catch ex As Exception
            Loc_RetCode = -2
            GoTo ErrJmp
        End Try

        Try
            Do While sr.Peek() > -1

                Line = sr.ReadLine()
                intHou = intHou + 1
                ' intHou starts at -1, so the first line goes to hour 0; lines past the 24th are
                ' still read but discarded.
                If intHou < 0 Or intHou > 23 Then GoTo NextJmp
                iReadCnt = iReadCnt + 1
                intCnt = DoSet1LineEcoPowerMeter(intHou, Line)
NextJmp:
            Loop
            sr.Close()
            Loc_RetCode = 0

        Catch ex As Exception
            Loc_RetCode = -3
            sr.Close()
        End Try

Return_Jmp:
        DoReadEcoPowerMeter_byFullPath = Loc_RetCode
        Exit Function

ErrJmp:
        GoTo Return_Jmp

    End Function

    ''' <summary>
    ''' Fills slot intHour from fields in the order date, time, NO, kW, kWh, HON, HOF. The slot is
    ''' cleared first, so a date that is not eight characters or a time that is not six leaves the
    ''' slot empty and DoRet1HourData returns "" for it. A full parse returns 0, the function
    ''' default.
    ''' </summary>
    Private Function DoSet1LineEcoPowerMeter(ByVal intHour As Integer, ByVal sLine As String) As Integer

        Dim i, intCol As Integer
        Dim YMD, HMS As String

        If intHour < 0 Or intHour > 23 Then Return -1
        G_EcoPowerMeter_1D(intHour).DoClearData()

        intCol = 1
        YMD = KSPBAS1.KspGetField(intCol, sLine)
        HMS = KSPBAS1.KspGetField(intCol, sLine)
        If YMD.Length <> 8 Then Return -2
        If HMS.Length <> 6 Then Return -3

        With G_EcoPowerMeter_1D(intHour)
            ' Date and time are fixed-width: characters 0-3 hold the year, 4-5 the month and 6-7
            ' the day, and the time is read as HHMMSS in pairs.
            .YYYY = Val(YMD.Substring(0, 4))
            .MM = Val(YMD.Substring(4, 2))
            .DD = Val(YMD.Substring(6, 2))
            .HH = Val(HMS.Substring(0, 2))
            .MI = Val(HMS.Substring(2, 2))
            .SS = Val(HMS.Substring(4, 2))
            .NO = Val(KSPBAS1.KspGetField(intCol, sLine))
            .dblKW = Val(KSPBAS1.KspGetField(intCol, sLine))
            .dblKWH = Val(KSPBAS1.KspGetField(intCol, sLine))
            .dblHON = Val(KSPBAS1.KspGetField(intCol, sLine))
            .dblHOF = Val(KSPBAS1.KspGetField(intCol, sLine))

        End With

    End Function


    End Module
