''' <summary>
''' Keeps the shared state for a device link and turns it into saved text files. Outgoing command
''' strings are built from a date and a channel number. Incoming characters reach DoRcv1Proc one at
''' a time, are framed by STX/ETX into G_Buf, and are handled according to the first letter of the
''' frame. The handlers set reply flags, including G_DataGetFlag, which DoWaitUntilFlagChange polls,
''' and they store fixed-length records into the G_Dat table, one row per day and one column per
''' half-hour slot. Rows can also be filled from a text file. The save routines write G_Dat as
''' tab-separated lines, so DoBeOneGetDataInitAndDatAreaClear and a valid G_CurrentDate must be in
''' place before records arrive.
''' </summary>
Module ModEcoKeeperLib2
    'RS-232C接続
    Public G_ConnectRS232C_Port As String
    Public G_RS232CBaudRate As Integer
    Public G_RS232CDataBits As Integer
    Public G_RS232CParity As Integer
    Public G_RS232CStopBits As Integer
    '1999.2.9 ADD
    Public G_ConnectRS232C_Port_2 As String
    Public G_RS232CBaudRate_2 As Integer
    Public G_RS232CDataBits_2 As Integer
    Public G_RS232CParity_2 As Integer
    Public G_RS232CStopBits_2 As Integer

    Public Const GC_COMM_EVENT As String = "#COMMEVENT#"
    ''' <summary>
    ''' STX starts a new frame in DoRcv1Proc and ETX ends it and triggers dispatch, so neither
    ''' character is ever stored in G_Buf.
    ''' </summary>
    Public Const GC_STX As String = Chr(2)
    Public Const GC_ETX As String = Chr(3)
    ''' <summary>
    ''' Field separator for every line the save routines write.
    ''' </summary>
    Private Const C_TAB As String = Chr(9)

    ''' <summary>
    ''' Defaults that G_SendIP and G_SendPortNo start with; 50000 fits the Integer field it is
    ''' assigned to.
    ''' </summary>
    Public Const GC_IPADR_DEFAULT As String = "192.168.1.200"
    Public Const GC_IPPORT_DEFAULT As Long = 50000

    Public G_TCP_SWITCH As Boolean = False
    Public G_TCPOpenFlag As Integer = 0
    Public G_SendIP As String = GC_IPADR_DEFAULT
    Public G_SendPortNo As Integer = GC_IPPORT_DEFAULT


    ''' <summary>
    ''' Receiver state for DoRcv1Proc. In phase 0 the next character only resets the buffer and
    ''' moves to phase 1, and that character itself is not stored. In phase 1 characters are
    ''' collected. Only the A and D reply handlers set the state back to 0.
    ''' </summary>
    Public G_Phase As Integer = 0
    ''' <summary>
    ''' Characters collected between STX and ETX. The buffer is cleared only by DoRcv1Proc_Sub, on a
    ''' new STX or in phase 0.
    ''' </summary>
    Public G_Buf As String
    Public G_BufPnt As Integer = 0
    ''' <summary>
    ''' Reply flags set by the frame handlers and all cleared to 0 at the start of each frame.
    ''' </summary>
    Public G_AKFlag As Integer = 0
    Public G_OKFlag As Integer = 0
    Public G_SetDataFlag As Integer = 0

    ''' <summary>
    ''' 48 slots per day. DoRetTimeZoneOfBeone maps slot 1..48 to 00:00..23:30 in half-hour steps.
    ''' </summary>
    Public Const GC_MAXDATPHASE As Integer = 48
    Public Const GC_MAXDATE As Integer = 31
    ''' <summary>
    ''' -1 means records are not accepted. 0 opens receipt, and the value is incremented before each
    ''' store, so the first record lands in slot 1 and the last in slot 48.
    ''' </summary>
    Public G_DatPhase As Integer = -1
    ''' <summary>
    ''' Indexed (date 1..31, slot 1..48). Index 0 in either dimension is never read or written here.
    ''' Cells never cleared hold Nothing, which the save formatters turn into zeros.
    ''' </summary>
    Public G_Dat(GC_MAXDATE, GC_MAXDATPHASE) As String
    Public G_CurrentDate As Integer
    ''' <summary>
    ''' Used as the slot bound in the clearing loop, so it must not exceed GC_MAXDATPHASE or the
    ''' loop would index past the array.
    ''' </summary>
    Public Const GC_MAXDATCHAR As Integer = 48  'Each G_Dat (32 dates x 16 byte)
    ''' <summary>
    ''' Exact frame lengths, including the leading letters, that the MD and other M handlers accept
    ''' as a record.
    ''' </summary>
    Public Const GC_MDATA_LEN As Integer = 17
    Public Const GC_MDDDATA_LEN As Integer = 17
    ''' <summary>
    ''' Set to 1 by the DK and OK replies and read as a Boolean, so any nonzero value counts as set.
    ''' </summary>
    Public G_DataGetFlag As Long
    ''' <summary>
    ''' Overwritten by the Y reply handler and set to 0 by the init routine.
    ''' </summary>
    Public G_CH As Integer = 1
    ''' <summary>
    ''' Result of the current DoRcv1Proc call. Handlers set it to -1 when they recognise a reply.
    ''' </summary>
    Private Loc_Ret As Integer
    ''' <summary>
    ''' Polls G_DataGetFlag until it is nonzero or the timeout passes, returning 0 or -1. For
    ''' example, 5 seconds gives a 5000 ms window. The flag is not cleared here, so a flag left set
    ''' by an earlier reply returns 0 at once.
    ''' </summary>
    Public Function DoWaitUntilFlagChange(ByVal intTimeOutSec As Integer) As Integer
        Dim T0 As Long
        Dim T1 As Long
        Dim TimeOutSecTimes1000 As Long
        TimeOutSecTimes1000 = CLng(intTimeOutSec)
        ' The seconds are widened to Long before multiplying, so large timeouts do not overflow
        ' Integer arithmetic.
        TimeOutSecTimes1000 = TimeOutSecTimes1000 * 1000
        T0 = System.Environment.TickCount()
        T1 = T0
        Do While T1 - T0 < TimeOutSecTimes1000
            If G_DataGetFlag Then
                DoWaitUntilFlagChange = 0
                Exit Function
            End If
            ' Yields through the main module's event helper on every pass so that other work can
            ' run during the wait.
            ModEcoKeeperMain.DoAppDoEvents()
            T1 = System.Environment.TickCount()
        Loop
        DoWaitUntilFlagChange = -1
    End Function

    ''' <summary>
    ''' Prepares for a new download. G_CurrentDate = -1 stops records from being stored until a real
    ''' date is set. G_DatPhase = 0 opens record receipt. Every row 1..31 and slot 1..48 is emptied.
    ''' </summary>
    Public Sub DoBeOneGetDataInitAndDatAreaClear()
        Dim i As Integer
        Dim j As Integer

        G_CurrentDate = -1
        G_DatPhase = 0
        G_CH = 0
        For j = 1 To GC_MAXDATE
            For i = 1 To GC_MAXDATCHAR
                G_Dat(j, i) = ""
            Next i
        Next j
    End Sub
    Public Function DoMakeDMDCommand(ByVal lLeapYear As Long, ByVal lY As Long, ByVal lM As Long, ByVal lD As Long) As String
        'DMDYYMMDD : 98/12/31 -> DMD801231
        Dim tmpS As String
        ' Writes the flag digit, then the last two year digits, then month and day. For example,
        ' flag 1 with 1998/12/31 gives "DMD1981231".
        tmpS = "DMD" & Format(lLeapYear, "0") & Mid(Format(lY, "0000"), 3, 2) & Format(lM, "00") & Format(lD, "00")
        DoMakeDMDCommand = tmpS
    End Function
    Public Function DoMakeGLCommand(ByVal lCHNo As Long, ByVal lY As Long, ByVal lM As Long, ByVal lD As Long) As String
        'E101GLCCMMDDBBYY  98/12/31 -> E101GLCC1231BB98
        Dim tmpS As String
        ' Writes channel, month and day, then "BB", then the last two year digits. For example,
        ' channel 3 with 1998/12/31 gives "E101GL031231BB98".
        tmpS = "E101GL" & Format(lCHNo, "00") & Format(lM, "00") & Format(lD, "00") & "BB" & Right$(Format(lY, "0000"), 2)
        DoMakeGLCommand = tmpS
    End Function
    Public Function DoMakeRMCommand(ByVal lCHNo As Long, ByVal lY As Long, ByVal lM As Long, ByVal lD As Long) As String
        'RMMMDDBBYY  98/12/31 -> RM1231BB98
        Dim tmpS As String
        ' The channel argument is not part of the text. For example, 2024/01/05 gives
        ' "RM0105BB24".
        tmpS = "RM" & Format(lM, "00") & Format(lD, "00") & "BB" & Right$(Format(lY, "0000"), 2)
        DoMakeRMCommand = tmpS
    End Function
    Public Function DoMakeTLCommand1M(ByVal lCHNo As Long, ByVal lY As Long, ByVal lM As Long, ByVal lD As Long) As String
        'TLCCYYMMDDBB  98/12/31 -> TLCC98123112 2000/12/31
        Dim tmpS As String
        Dim intY As Integer
        Dim strI As String
        intY = CInt(lY)
        ' The two-letter code depends on the year. A leap year gives "AC", so channel 1 with
        ' 2024/02/29 gives "E101TL010229AC24"; any other year gives "AA".
        If (KSPIsLeapYear(intY)) Then
            strI = "AC"
        Else
            strI = "AA"
        End If
        tmpS = "E101TL" & Format(lCHNo, "00") & Format(lM, "00") & Format(lD, "00") & strI & Right$(Format(lY, "0000"), 2)
        DoMakeTLCommand1M = tmpS
    End Function
    Public Function DoMakeTLCommand(ByVal lCHNo As Long, ByVal lY As Long, ByVal lM As Long, ByVal lD As Long) As String
        'TLCCYYMMDDBB  98/12/31 -> TLCC98123112
        Dim tmpS As String
        ' Same layout as DoMakeTLCommand1M but always uses "BB", so 2024/02/29 on channel 1 gives
        ' "E101TL010229BB24".
        tmpS = "E101TL" & Format(lCHNo, "00") & Format(lM, "00") & Format(lD, "00") & "BB" & Right$(Format(lY, "0000"), 2)
        DoMakeTLCommand = tmpS
    End Function
    Public Function DoMakeTMCommand(ByVal lY As Long, ByVal lM As Long, ByVal lD As Long) As String
        'TMMMDDBBYY  98/12/31 -> TM1231BB98
        Dim tmpS As String
        ' For example, 1998/12/31 gives "TM1231BB98".
        tmpS = "TM" & Format(lM, "00") & Format(lD, "00") & "BB" & Right$(Format(lY, "0000"), 2)
        DoMakeTMCommand = tmpS
    End Function
    '****************************************
    '* Make Eco data file path              *
    '*                                      *
    '* Arguments                            *
    '*   intGrp: group no.                  *
    '*   intYear: year                      *
    '*   intCH: channel no.                 *
    '****************************************
    Public Function DoMakeEcoFilePath2(ByVal intGrp As Integer, ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intCH As Integer) As String
        'Ex). C:\GRP8\EC2\Y1998\M12\CH03\ECOLOG.TXT
        Dim tmpS As String
        Dim sYY As String

        sYY = Right$(Format(intYear, "0000"), 2)
        ' Only the last digit of the group is kept, so group 12 becomes "2". The year is written
        ' as "Y20" plus its last two digits. For example, group 8, 2005, month 3, channel 3 gives
        ' C:\GRP8\EC2\Y2005\M03\CH03, with no trailing backslash.
        tmpS = "C:\GRP" & Right$(Format(intGrp, "00"), 1) & "\EC2\Y20" & Right$(Format(intYear, "0000"), 2) & "\M" & Right$(Format(intMonth, "00"), 2) & "\CH" & Right$(Format(intCH, "00"), 2)
        DoMakeEcoFilePath2 = tmpS
    End Function

    '****************************************
    '* Make Eco data file name              *
    '*                                      *
    '* Arguments                            *
    '*   intGrp: group no.                  *
    '*   intYear: year                      *
    '*   intCH: channel no.                 *
    '****************************************
    Public Function DoMakeEcoFileName2(ByVal intGrp As Integer, ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intDate As Integer, ByVal intCH As Integer) As String
        'Ex). C:\GRP8\EC2\Y1998\M12\CH03\ECOLOG.TXT
        Dim tmpS As String
        ' The day argument does not affect the name, so a month and channel share one file.
        tmpS = DoMakeEcoFilePath2(intGrp, intYear, intMonth, intCH)
        tmpS = tmpS & "\MnLog.TXT"
        DoMakeEcoFileName2 = tmpS
    End Function

    '****************************************
    '* Make Eco data file name              *
    '*                                      *
    '*                                      *
    '****************************************
    Public Function DoMakeTemperatureFileName() As String
        'Ex). C:\ECDAT\TEMP\KOKI_DAY.TXT
        Dim tmpS As String
        ' Fixed path that takes no arguments.
        tmpS = "C:\ECDAT\TEMP\KOKI_DAY.TXT"
        DoMakeTemperatureFileName = tmpS
    End Function
    '****************************************
    '* Make Eco data file name              *
    '*                                      *
    '*                                      *
    '****************************************
    Public Function DoMakeTemperatureFileName2() As String
        'Ex). C:\ECDAT\TEMP\KOKI_MON.TXT
        Dim tmpS As String
        tmpS = "C:\ECDAT\TEMP\KOKI_MON.TXT"
        DoMakeTemperatureFileName2 = tmpS
    End Function
    '****************************************
    '* Make Temperature data file name      *
    '*                                      *
    '* Arguments                            *
    '*   intYear: year                      *
    '*   intMonth: Month                    *
    '*   intCH: channel no.                 *
    '****************************************
    Public Function DoMakeTemperatureFileNameNew(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intDate As Integer, ByVal intCH As Integer) As String
        'Ex). C:\ECDAT\TEMP\Y1998\DAY\CH03\m11d01t.TXT
        Dim tmpS As String
        ' For example, 2005, month 11, day 1, channel 3 gives
        ' C:\ECDAT\TEMP\Y2005\DAY\CH03\m11d01t.TXT. The channel is not trimmed, so 100 or more
        ' gives three digits.
        tmpS = "C:\ECDAT\TEMP\Y20" & Right$(Format(intYear, "0000"), 2) & "\DAY\CH" & Format(intCH, "00") & "\m" & Format(intMonth, "00") & "d" & Format(intDate, "00") & "t" & ".TXT"
        DoMakeTemperatureFileNameNew = tmpS
    End Function
    ''' <summary>
    ''' Fills G_Dat rows 1..days-in-month from the fixed file C:\TEMP\TESTDATA.TXT, re-reading it
    ''' once per day. The group and channel arguments are not used. Returns 1 when the month has 31
    ''' days and 0 otherwise; February returns 0.
    ''' </summary>
    Public Function DoGet1MonthData(ByVal intGrp As Integer, ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intCH As Integer) As Integer
        'C:\ECDAT..\Y*\M**\ としてTEMPに書き込む
        '同月なしOK.
        Dim intNumberOfDate As Integer
        Dim intDate As Integer
        Dim sDATE As String
        Dim intRet As Integer
        Dim sFullPath As String
        Dim intLastDate As Integer, intResult As Integer
        sFullPath = "C:\TEMP\TESTDATA.TXT"
        intLastDate = 0
        intNumberOfDate = KSPRetNumberOfDate(intYear, intMonth)
        For intDate = 1 To intNumberOfDate
            If intDate = GC_MAXDATE Then
                intLastDate = 1
            End If
            ' The date key is yyyymmdd, for example 20050307, and must equal the first field of a
            ' line for that line to be taken.
            sDATE = Format(intYear, "0000") & Format(intMonth, "00") & Format(intDate, "00")
            '1999.09.01
            Call DoGet1MonthData_Sub(sFullPath, sDATE, intDate)
        Next intDate
        DoGet1MonthData = intLastDate
    End Function


    '****************************************
    '* DoGet1MonthData_Sub                          *
    '*     Get 1M data from Minimumdata              *
    '*                                      *
    '* Arguments                            *
    '*        sFullPath ,sDATE19990120 ,intDay  *
    '****************************************
    Private Sub DoGet1MonthData_Sub(ByVal sFullPath As String, ByVal sDATE As String, ByVal intDay As Integer)
        Dim v1CH As Long, v1ON As Long, v1OFF As Long, v1E1 As Long, v1E2 As Long, v1W As Long
        Dim sField As String
        Dim sFTEMP As String, sBuf As String
        Dim intPnt As Integer
        Dim intCNT As Integer
        Dim fileReader As IO.StreamReader = Nothing
        Try
            ' The file is read as Shift-JIS. If it cannot be opened, the sub returns and leaves
            ' that day's row as it was.
            fileReader = New IO.StreamReader(sFullPath, System.Text.Encoding.GetEncoding("Shift-JIS"))

        Catch ex As Exception
            Exit Sub
        End Try

        intCNT = 0
        While Not fileReader.EndOfStream
            ' At most 48 matching lines are stored per day, in file order; any more are skipped.
            If intCNT >= GC_MAXDATPHASE Then Exit While
            sBuf = fileReader.ReadLine()
            intPnt = 1
            ' Repeated calls sharing intPnt step through the tab-separated fields. The first field
            ' is compared with the date.
            sField = KspGetField(intPnt, sBuf)
            If sField = sDATE Then
                intCNT = intCNT + 1
                ' Seven further reads leave sField holding the eighth field, which is then split
                ' into subfields.
                sField = KspGetField(intPnt, sBuf)
                sField = KspGetField(intPnt, sBuf)
                sField = KspGetField(intPnt, sBuf)
                sField = KspGetField(intPnt, sBuf)
                sField = KspGetField(intPnt, sBuf)
                sField = KspGetField(intPnt, sBuf)
                sField = KspGetField(intPnt, sBuf)
                ' The pointer is reset so the subfield reads start at the beginning of sField.
                intPnt = 1

                'T1,T2:
                sFTEMP = KspGetField_o(intPnt, sField)
                sFTEMP = KspGetField_o(intPnt, sField)
                v1CH = CLng(Val(sFTEMP) * 10)
                'T3:
                sFTEMP = KspGetField_o(intPnt, sField)
                v1ON = CLng(Val(sFTEMP) * 10)
                'E1
                sFTEMP = KspGetField_o(intPnt, sField)
                ' The E values are truncated to whole numbers with no scaling.
                v1E1 = CLng(Val(sFTEMP))
                'E:
                sFTEMP = KspGetField_o(intPnt, sField)
                v1E2 = CLng(Val(sFTEMP))
                ' Each value becomes four digits, giving 16 characters, the length the save
                ' formatters accept. A value above 9999 or below zero changes the length, and that
                ' slot is then saved as zeros.
                G_Dat(intDay, intCNT) = Format(v1CH, "0000") & Format(v1ON, "0000") & Format(v1E1, "0000") & Format(v1E2, "0000")
            End If

        End While
        fileReader.Close()

    End Sub


    ''' <summary>
    ''' Writes one file per day for the month and returns the last day's result. If a runtime error
    ''' is raised in the loop, it returns -1 instead.
    ''' </summary>
    Public Function DoSave1MTemperature(ByVal intGrp As Integer, ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intCH As Integer) As Integer
        On Error GoTo L2
        Dim intRet As Integer
        Dim intDate As Integer, intNumberOfDate As Integer
        intRet = 0
        intNumberOfDate = KSPRetNumberOfDate(intYear, intMonth)

        For intDate = 1 To intNumberOfDate
            intRet = DoSave1DTemperature(intGrp, intYear, intMonth, intDate, intCH)
        Next intDate
L1:

        DoSave1MTemperature = intRet
        Exit Function

L2:
        intRet = -1
        Resume L1
    End Function
    ''' <summary>
    ''' Writes a yy/mm/dd header and then 48 slot lines taken from row intDate of G_Dat. Returns 0,
    ''' or -1 on an empty path or a runtime error.
    ''' </summary>
    Public Function DoSave1DTemperature(ByVal intGrp As Integer, ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intDate As Integer, ByVal intCH As Integer) As Integer
        On Error GoTo L2
        Dim intRet As Integer
        Dim intNumberOfDate As Integer, intTCnt As Integer
        Dim sFullPath As String, iRetFF As Integer, s1MData As String
        intRet = 0
        sFullPath = DoMakeTemperatureFileNameNew(intYear, intMonth, intDate, intCH)
        If sFullPath = "" Then
            intRet = -1
            GoTo L1
        End If
        Call KSPDoMakeCascadeDir2MakeFile2(sFullPath)
        iRetFF = FreeFile()
        ' Output mode replaces any existing file for that day.
        FileOpen(iRetFF, sFullPath, OpenMode.Output)
        ' For example, 2005/03/07 gives the header "05/03/07".
        s1MData = Right$(Format(intYear, "0000"), 2) & "/" & Right$(Format(intMonth, "00"), 2) & "/" & Right$(Format(intDate, "00"), 2)
        PrintLine(iRetFF, s1MData)
        For intTCnt = 1 To GC_MAXDATPHASE
            s1MData = DoMake1TemperatureSaveData(intYear, intMonth, intDate, intTCnt, G_Dat(intDate, intTCnt))
            PrintLine(iRetFF, s1MData)
        Next intTCnt
        FileClose(iRetFF)
L1:
        DoSave1DTemperature = intRet
        Exit Function
L2:
        intRet = -1
        ' A zero handle means the file was never allocated, so there is nothing to close.
        If iRetFF <> 0 Then FileClose(iRetFF)
        Resume L1
    End Function

    '****************************************
    '* Save Eco Data                        *
    '*   about 1M data                      *
    '*                                      *
    '* Arguments                            *
    '*   intGrp: group no.                  *
    '*   intYear: year                      *
    '*   intMonth: month                    *
    '*   intCH: channel no.                 *
    '*                                      *
    '* Return value                         *
    '*   0: no error                        *
    '*   other: error occurs                *
    '****************************************
    Public Function DoSave1MEco2(ByVal intGrp As Integer, ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intCH As Integer) As Integer
        ' Any runtime error goes to L2, which closes the file if it was opened and returns -1.
        On Error GoTo L2
        Dim intRet As Integer
        Dim intDate As Integer, intNumberOfDate As Integer, intTCnt As Integer
        Dim sFullPath As String, iRetFF As Integer, s1MData As String
        intRet = 0
        intNumberOfDate = KSPRetNumberOfDate(intYear, intMonth)

        ' intDate is still 0 here, but the name does not depend on it.
        sFullPath = DoMakeEcoFileName2(intGrp, intYear, intMonth, intDate, intCH)
        If sFullPath = "" Then
            intRet = -1
            DoSave1MEco2 = intRet
            Exit Function
        End If
        Call KSPDoMakeCascadeDir2MakeFile2(sFullPath)
        iRetFF = FreeFile()
        FileOpen(iRetFF, sFullPath, OpenMode.Output)
        ' The month file starts with a yy/mm header, for example "05/03".
        s1MData = Right$(Format(intYear, "0000"), 2) & "/" & Right$(Format(intMonth, "00"), 2)
        PrintLine(iRetFF, s1MData)
        ' One line per day and slot, so a 30-day month writes 1440 lines after the header.
        For intDate = 1 To intNumberOfDate
            For intTCnt = 1 To GC_MAXDATPHASE
                s1MData = DoMake1EcoSaveData(intYear, intMonth, intDate, intTCnt, G_Dat(intDate, intTCnt))
                PrintLine(iRetFF, s1MData)
            Next intTCnt
        Next intDate
        FileClose(iRetFF)
L1:
        DoSave1MEco2 = intRet
        Exit Function
L2:
        intRet = -1
        If iRetFF <> 0 Then FileClose(iRetFF)
        Resume L1
    End Function
    ''' <summary>
    ''' Builds "dd&lt;TAB&gt;hh:mm&lt;TAB&gt;g1&lt;TAB&gt;g2&lt;TAB&gt;g3&lt;TAB&gt;g4" from a
    ''' 16-character record. For example, day 7, slot 2, record "0234012300450067" gives "07 00:30
    ''' 0234 0123 0045 0067", with tabs between the parts.
    ''' </summary>
    Private Function DoMake1EcoSaveData(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intDate As Integer, ByVal intTimeNo As Integer, ByVal sDat As String) As String
        Dim s1MData As String
        Dim intErr As Integer
        s1MData = Right$(Format(intDate, "00"), 2)
        s1MData = s1MData & C_TAB & DoRetTimeZoneOfBeone(intTimeNo)
        intErr = -1
        Try

            ' Empty or wrongly sized records fall through to zeros. A Nothing record makes .Length
            ' throw, and the Catch routes that case to zeros as well.
            If sDat.Length = 16 Then
                s1MData = s1MData & C_TAB & DoMakeEcoData(Mid(sDat, 1, 4))
                s1MData = s1MData & C_TAB & DoMakeEcoData(Mid(sDat, 5, 4))
                s1MData = s1MData & C_TAB & DoMakeEcoData(Mid(sDat, 9, 4))
                s1MData = s1MData & C_TAB & DoMakeEcoData(Mid(sDat, 13, 4))
                intErr = 0
            End If
        Catch ex As Exception
            intErr = -1
        End Try



        If intErr <> 0 Then
            s1MData = s1MData & C_TAB & "0000"
            s1MData = s1MData & C_TAB & "0000"
            s1MData = s1MData & C_TAB & "0000"
            s1MData = s1MData & C_TAB & "0000"
        End If
        DoMake1EcoSaveData = s1MData
    End Function
    ''' <summary>
    ''' Returns the four characters unchanged.
    ''' </summary>
    Private Function DoMakeEcoData(ByVal s1EcoData As String) As String
        Dim s As String
        s = s1EcoData
        DoMakeEcoData = s
    End Function
    ''' <summary>
    ''' Uses the same line format and zero fallback as DoMake1EcoSaveData, but this version is used
    ''' for the daily temperature files.
    ''' </summary>
    Private Function DoMake1TemperatureSaveData(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intDate As Integer, ByVal intTimeNo As Integer, ByVal sDat As String) As String
        Dim s1MData As String
        Dim intErr As Integer
        s1MData = Right$(Format(intDate, "00"), 2)
        s1MData = s1MData & C_TAB & DoRetTimeZoneOfBeone(intTimeNo)
        intErr = -1
        Try
            If sDat.Length = 16 Then
                s1MData = s1MData & C_TAB & DoMakeEcoData(Mid(sDat, 1, 4))
                s1MData = s1MData & C_TAB & DoMakeEcoData(Mid(sDat, 5, 4))
                s1MData = s1MData & C_TAB & DoMakeEcoData(Mid(sDat, 9, 4))
                s1MData = s1MData & C_TAB & DoMakeEcoData(Mid(sDat, 13, 4))
                intErr = 0
            End If
        Catch ex As Exception
            intErr = -1
        End Try

        If intErr <> 0 Then
            s1MData = s1MData & C_TAB & "0000"
            s1MData = s1MData & C_TAB & "0000"
            s1MData = s1MData & C_TAB & "0000"
            s1MData = s1MData & C_TAB & "0000"
        End If
        DoMake1TemperatureSaveData = s1MData
    End Function
    ''' <summary>
    ''' Splits a 14-character record into two 6-character fields and one status character; the 14th
    ''' character is not written. A record of any other length gives "00000", "00000", "9". The date
    ''' prefix is yy/mm/dd.
    ''' </summary>
    Private Function DoMake1DemandSaveData(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intDate As Integer, ByVal intTimeNo As Integer, ByVal sDat As String) As String
        Dim s1MData As String
        Dim intErr As Integer
        s1MData = Right$(Format(intYear, "0000"), 2) & "/" & Right$(Format(intMonth, "00"), 2) & "/" & Right$(Format(intDate, "00"), 2)
        s1MData = s1MData & C_TAB & DoRetTimeZoneOfBeone(intTimeNo)
        intErr = -1
        Try

            If sDat.Length = 14 Then
                s1MData = s1MData & C_TAB & DoMakeDemandData(Mid(sDat, 1, 6))
                s1MData = s1MData & C_TAB & DoMakeDemandData(Mid(sDat, 7, 6))
                s1MData = s1MData & C_TAB & Mid(sDat, 13, 1)
                intErr = 0
            End If
        Catch ex As Exception
            intErr = -1
        End Try

        If intErr <> 0 Then
            s1MData = s1MData & C_TAB & "00000"
            s1MData = s1MData & C_TAB & "00000"
            s1MData = s1MData & C_TAB & "9"
        End If
        DoMake1DemandSaveData = s1MData
    End Function
    Private Function DoMakeDemandData(ByVal s1DemandData As String) As String
        Dim s As String
        s = s1DemandData
        DoMakeDemandData = s
    End Function
    Private Function DoRetTimeZoneOfBeone(ByVal intTimeNo As Integer) As String
        Dim s1 As String
        Dim intHour As Integer
        Dim intMunit As Integer
        ' Integer division and Mod map slots to times: slot 1 gives 00:00, slot 2 gives 00:30,
        ' slot 48 gives 23:30.
        intHour = (intTimeNo - 1) \ 2   ' / -> \  1998.07.29
        intMunit = (intTimeNo - 1) Mod 2        '   MOD機能追加
        ' A remainder of 1 is nonzero and therefore true, which selects the half hour.
        If intMunit Then
            intMunit = 30
        End If
        s1 = Right$(Format(intHour, "00"), 2) & ":" & Right$(Format(intMunit, "00"), 2)
        DoRetTimeZoneOfBeone = s1
    End Function
    '*************************************
    '* 1 character process1               *
    '* Ret:0=No corresponding data        *
    '*     1=Receive 1 Eco data end       *
    '*                                    *
    '* Arguments                          *
    '*   Incoming 1 character             *
    '*************************************
    Public Function DoRcv1Proc(ByVal s1Chr As String) As Integer
        ' Cleared on every character, so the function returns -1 only on the character that
        ' completed a recognised reply.
        Loc_Ret = 0
        Select Case G_Phase
            Case 0
                Call DoRcv1Proc_Sub()
                G_Phase = 1
            Case 1  'Data
                ' A new STX in the middle of a frame discards the partial buffer and starts again.
                If s1Chr = GC_STX Then
                    Call DoRcv1Proc_Sub()
                    G_Phase = 1
                    ' Returns without assigning a result, so this path returns 0.
                    Exit Function   'No End Process
                ElseIf s1Chr = GC_ETX Then  ' End of Text
                    ' The full frame is logged before dispatch.
                    Call KSPWrite_Logging(G_MyLOGLevelNow, 3, "RECV:" & G_Buf)
                    ' Frames of zero or one character are not handled.
                    If G_Buf.Length > 1 Then
                        Select Case Mid(G_Buf, 1, 1)
                            Case "A"
                                Call DoRcv1Proc_A()
                            Case "D"
                                Call DoRcv1Proc_D()
                            Case "E"
                                Call DoRcv1Proc_E()
                            Case "M"
                                Call DoRcv1Proc_M()
                            Case "O"
                                Call DoRcv1Proc_O()
                            Case "Y"
                                Call DoRcv1Proc_Y()
                        End Select
                    End If
                Else
                    ' Phase stays 1 after most ETX frames, so any later characters append to the
                    ' old buffer until an STX clears it.
                    G_Buf = G_Buf & s1Chr
                End If
        End Select
        DoRcv1Proc = Loc_Ret
    End Function
    '*************************************
    '* Process the string of "AKCCR"      *
    '* Ret:0=No corresponding data        *
    '*                                    *
    '*************************************
    Private Sub DoRcv1Proc_A()
        ' "AK" sets the ACK flag and returns the receiver to phase 0.
        If G_Buf.Length < 2 Then Return
        If Mid$(G_Buf, 2, 1) = "K" Then
            G_AKFlag = 1
            Loc_Ret = -1    'ACK
            G_Phase = 0
        End If
    End Sub
    '*************************************
    '* DK xxxxx ETX                       *
    '* Ret:0=No corresponding data        *
    '*                                    *
    '*************************************
    Private Sub DoRcv1Proc_D()
        If G_Buf.Length < 2 Then Exit Sub
        If Mid$(G_Buf, 2, 1) = "K" Then
            ' "DK" ends record receipt by setting G_DatPhase to -1, signals completion through
            ' G_DataGetFlag, and returns the receiver to phase 0.
            G_DatPhase = -1
            G_OKFlag = 1
            Loc_Ret = -1
            G_Phase = 0
            G_DataGetFlag = 1
        End If
    End Sub
    '*************************************
    '* Process the string of "ERR"        *
    '* Ret:0=No corresponding data        *
    '*                                    *
    '*************************************
    Private Sub DoRcv1Proc_E()
        ' At least 7 characters are required so that the seventh character exists. For example,
        ' "E101CN5" sets flag 1.
        If G_Buf.Length <= 6 Then Exit Sub
        If Mid$(G_Buf, 2, 1) = "1" _
        And Mid$(G_Buf, 3, 1) = "0" _
        And Mid$(G_Buf, 4, 1) = "1" Then
            If Mid$(G_Buf, 5, 1) = "C" And Mid$(G_Buf, 6, 1) = "N" Then
                If Mid$(G_Buf, 7, 1) >= "0" And Mid$(G_Buf, 7, 1) <= "9" Then
                    G_SetDataFlag = 1   'Set OK then CH no = G_Buf , Mid$(G_Buf, 7, 1)
                    Loc_Ret = -1
                End If
            ElseIf Mid$(G_Buf, 5, 1) = "S" And Mid$(G_Buf, 6, 1) = "N" Then
                If Mid$(G_Buf, 7, 1) >= "0" And Mid$(G_Buf, 7, 1) <= "9" Then
                    G_SetDataFlag = 2   'Set OK then CH no = G_Buf , Mid$(G_Buf, 7, 1)
                    Loc_Ret = -1
                End If
            ElseIf Mid$(G_Buf, 5, 1) = "Z" And Mid$(G_Buf, 6, 1) = "N" Then
                If Mid$(G_Buf, 7, 1) >= "0" And Mid$(G_Buf, 7, 1) <= "9" Then
                    G_SetDataFlag = 3   'Set OK then CH no = G_Buf , Mid$(G_Buf, 7, 1)
                    Loc_Ret = -1
                End If
            ElseIf Mid$(G_Buf, 5, 1) = "M" And Mid$(G_Buf, 6, 1) = "M" Then
                If Mid$(G_Buf, 7, 1) >= "0" And Mid$(G_Buf, 7, 1) <= "9" Then
                    G_SetDataFlag = 21   'Set OK then CH no = G_Buf , Mid$(G_Buf, 7, 1)
                    Loc_Ret = -1
                End If
            Else
                ' Only an "E101" frame with an unknown two-letter code clears the flag; other E
                ' frames leave it as it was.
                G_SetDataFlag = 0
            End If
        End If
    End Sub
    Private Sub DoRcv1Proc_M()
        Dim sWork As String
        If G_Buf.Length < 2 Then Exit Sub
        ' The second letter chooses the record handler.
        sWork = Mid$(G_Buf, 2, 1)
        If sWork = "D" Then
            Call DoRcv1Proc_M_D()
        ElseIf sWork = "P" Then
            Call DoRcv1Proc_M_P()
        Else
            Call DoRcv1Proc_M_Else()
        End If
    End Sub
    '*************************************
    '* MD xxxxx ETX                       *
    '*************************************
    Private Sub DoRcv1Proc_M_D()
        Dim s1Buf As String
        s1Buf = "DEBUG:" & G_CurrentDate.ToString & ":" & G_Buf
        'MD除去 DEBUG:0:MD11/09 00:30  88883222
        If G_Buf.Length < 3 Then Exit Sub
        ' Accepted only when the third character is "D" and the length is exactly 17. The last 14
        ' characters are stored, which is the length DoMake1DemandSaveData splits.
        If Mid$(G_Buf, 3, 1) = "D" Then
            ' The guard allows slots 1..48 only; -1 after DK or OK, or a full day, blocks the
            ' record.
            If G_DatPhase >= 0 And G_DatPhase < GC_MAXDATPHASE And G_Buf.Length = GC_MDATA_LEN Then
                G_DatPhase = G_DatPhase + 1
                ' If the date is outside 1..31, the slot counter still advances but nothing is
                ' stored.
                If G_CurrentDate >= 1 And G_CurrentDate <= GC_MAXDATE Then
                    G_Dat(G_CurrentDate, G_DatPhase) = Right$(G_Buf, 14)
                End If
            End If
        End If
    End Sub
    '*************************************
    '* Process the string of "MP"        *
    '* Ret:0=No corresponding data        *
    '*                                    *
    '*************************************
    Private Sub DoRcv1Proc_M_P()
        ' More than two characters are required; "MP" alone is ignored.
        If G_Buf.Length <= 2 Then Exit Sub
        If Mid$(G_Buf, 2, 1) = "P" Then
            G_SetDataFlag = 11   'Set OK
            Loc_Ret = -1
        End If
    End Sub
    '*************************************
    '* 12:00 xxxxxxxx                   *
    '*                                    *
    '*************************************
    Private Sub DoRcv1Proc_M_Else()
        ' Any other M frame of exactly 17 characters is a record. Taking the last 16 characters
        ' drops the leading "M".
        If G_DatPhase >= 0 And G_DatPhase < GC_MAXDATPHASE And G_Buf.Length = GC_MDDDATA_LEN Then
            G_DatPhase = G_DatPhase + 1
            If G_CurrentDate >= 1 And G_CurrentDate <= GC_MAXDATE Then
                G_Dat(G_CurrentDate, G_DatPhase) = Right$(G_Buf, 16)
            End If
        End If
    End Sub


    '*************************************
    '* OK                               *
    '* Ret:0=No corresponding data        *
    '*                                    *
    '*************************************
    Private Sub DoRcv1Proc_O()
        If G_Buf.Length < 2 Then Exit Sub
        If Mid$(G_Buf, 2, 1) = "K" Then
            ' Works like DK but leaves G_Phase at 1.
            G_DatPhase = -1
            G_OKFlag = 1
            Loc_Ret = -1    'OK
            G_DataGetFlag = 1
        End If
    End Sub
    Private Sub DoRcv1Proc_Y()
        ' Only 3- or 4-character frames set the channel. For example, "Y12" gives 12, while "Y5"
        ' is too short and is ignored. Val turns non-numeric text into 0.
        If G_Buf.Length = 3 Or G_Buf.Length = 4 Then
            G_CH = CInt(Val(Right$(G_Buf, G_Buf.Length - 1)))
        End If

    End Sub


    Private Sub DoRcv1Proc_Sub()
        ' Starts a clean frame by emptying the buffer and clearing every reply flag set by the
        ' previous frame.
        G_Buf = ""
        G_BufPnt = 0
        G_AKFlag = 0
        G_OKFlag = 0
        G_SetDataFlag = 0
    End Sub

End Module
