' Lets the user pick a From/To date range and a data source, then writes every day in that range
' into one CSV file. The Load event sets the language and defaults the range to the previous whole
' month. The submit button runs DoGetScreen, which checks the text boxes and fills the
' LocFR_/LocTO_ fields and Loc_SelectResource. It then runs DoCSVOUT, which opens the shared
' Loc_StreamWriter and walks the dates one by one. For each day it calls either the hourly
' exporter, which merges three saved files into one row per hour, or the per-minute exporter,
' which copies trend file lines unchanged. Every write goes through DoCSVOUTFile_Write, which
' counts lines in LocLineCnt, and the form closes itself two seconds after an export.
Imports System.IO
Imports System.Text

Public Class FrmSELECTEDCSVOUT

    ''' <summary>
    ''' Selects the action tmrOneTime_Tick takes: 0 does nothing and 1 closes the form. It is set
    ''' only through DoSetOneTimeTimer.
    ''' </summary>
    Private Loc_OneTimeTimerProcNo As Integer = 0

    ''' <summary>
    ''' Index of the cmbSelectResource item, copied in by DoGetScreen. 0 means hourly saved files
    ''' and any other value means the per-minute trend file.
    ''' </summary>
    Private Loc_SelectResource As Integer = 0

    Private Loc_FRYYYYMMDD As String = ""
    Private Loc_TOYYYYMMDD As String = ""

    ''' <summary>
    ''' Parsed From date. DoCSVOUT starts its day walk here.
    ''' </summary>
    Private LocFR_Y As Integer
    Private LocFR_M As Integer
    Private LocFR_D As Integer

    Private LocTO_Y As Integer
    Private LocTO_M As Integer
    Private LocTO_D As Integer

    Private LocMonthCount As Integer = 0
    Private LocDayCount As Integer = 0

    ''' <summary>
    ''' Number of lines written successfully during the current export. Zero means the output file
    ''' is deleted and no success message is shown.
    ''' </summary>
    Private LocLineCnt As Integer = 0

    Private Loc_CSVOUT_FileFullName As String = ""
    ''' <summary>
    ''' Shared output writer. Loc_StreamWriterOpen lets Write and Close do nothing when opening
    ''' failed or the writer is already closed.
    ''' </summary>
    Private Loc_StreamWriter As StreamWriter
    Private Loc_StreamWriterOpen As Boolean = False


    Private C_SELECT_FR As Integer = 1
    Private C_SELECT_TO As Integer = 2

    ''' <summary>
    ''' Three file types per day: 0 comes from DoMakeEcoKeeperDataFileFullPath, and 1 and 2 come
    ''' from DoMakePowerMaterDataFileFullPath. The arrays below use this as an upper bound, so index
    ''' 3 exists but is never filled.
    ''' </summary>
    Private C_NUMFILETYPE As Integer = 3
    Private Loc_FileReadFullName(C_NUMFILETYPE) As String
    ''' <summary>
    ''' Per file type, either the number of lines read (0 to 24) or -1 when the file is absent or
    ''' cannot be opened. Hours past this count are output blank.
    ''' </summary>
    Private Loc_FileExistFlag(C_NUMFILETYPE) As Integer
    ''' <summary>
    ''' Raw lines of each file type, indexed by hour 1 to 24. Index 0 is not used.
    ''' </summary>
    Private Loc_FileData(C_NUMFILETYPE, 24) As String

    Private Loc_ProgressBar1_MaxCount As Integer
    Private Loc_ProgressBar2_MaxCount As Integer

    Private Loc_bBackColor As Color = Color.FromArgb(64, 64, 90)

    Private Loc_ERR_MSG1 As String = "年月日(From)の指定が間違っています。"
    Private Loc_ERR_MSG2 As String = "年月日(To)の指定が間違っています。"
    Private Loc_NOTE_MSG1 As String = "CSV出力するデータの範囲を指定してください。"
    'ファイル
    Private Const C_MAXCOLUMNALL As Integer = 11
    Private Const C_BASENUMCOLUMN As Integer = 3

    Private Const C_NUMCOLUN_TYPE0 As Integer = C_BASENUMCOLUMN + 5
    Private Const C_NUMCOLUN_TYPE1 As Integer = C_BASENUMCOLUMN - 1
    Private Const C_NUMCOLUN_TYPE2 As Integer = C_BASENUMCOLUMN - 1

    Private Const C_DEL As String = ","
    ''' <summary>
    ''' Fields split from the current hour's line of each file type, columns 1 to 11. The array is
    ''' cleared and refilled for every hour.
    ''' </summary>
    Private sDATA(C_NUMFILETYPE, C_MAXCOLUMNALL) As String

    ''' <summary>
    ''' Becomes 1 when tmrDelay fires after DoDelay has armed it.
    ''' </summary>
    Private Loc_DelayFlag As Integer = 0

    ''' <summary>
    ''' The progress bar runs from 0 to 100. C_PROGRESSBAR_MAX is also used as the factor 100 in
    ''' DoGetScreen's date comparison.
    ''' </summary>
    Private Const C_PROGRESSBAR_MIN As Integer = 0
    Private Const C_PROGRESSBAR_MAX As Integer = 100

    ''' <summary>
    ''' Returns -1 only when no file name is chosen or the file cannot be opened. Otherwise it
    ''' returns 0, whatever the per-day exporters returned.
    ''' </summary>
    Private Function DoCSVOUT() As Integer
        Dim i As Integer
        Dim intY As Integer = LocFR_Y
        Dim intM As Integer = LocFR_M
        Dim intD As Integer = LocFR_D
        Dim n As Integer
        Dim intT As Integer
        Dim intdays As Integer

        LocMonthCount = DoCalcNumMonth(LocFR_Y, LocFR_M, LocTO_Y, LocTO_M)
        ' Inclusive day count used as the progress total. For example, 2024/01/30 to 2024/02/02
        ' gives 2 days from January plus 2 from February, which is 4.
        LocDayCount = DoCalcNumDays(LocFR_Y, LocFR_M, LocFR_D, LocTO_Y, LocTO_M, LocTO_D)

        intT = DoCSVOUT_FileName(Loc_CSVOUT_FileFullName)
        If intT <> 0 Then
            Return -1
        End If

        intT = DoCSVOUTFile_Open(Loc_CSVOUT_FileFullName)
        If intT <> 0 Then
            Return -1
        End If

        Call DoInitProgressBar()
        LocLineCnt = 0
        n = 0
        ' Length of the month being walked. It is recomputed only when the month rolls over.
        intdays = KSPDaysInMonth(intY, intM)

        Do
            ' Progress is reported before each day is exported, so n counts the days already
            ' finished.
            Call DoUpdateProgressBar(n, LocDayCount)
            Select Case Loc_SelectResource
                Case 0
                    i = DoCSVOUT_1DAY_1HOURDATA(intY, intM, intD)
                Case Else
                    i = DoCSVOUT_1DAY_1MINUTEDATA(intY, intM, intD)
            End Select
            n += 1
            ' The end test runs after the day is written, so the To date is included. DoGetScreen
            ' rejects a From later than To and a To day that its month lacks, which lets the walk
            ' reach the To date.
            If intY = LocTO_Y And intM = LocTO_M And intD = LocTO_D Then Exit Do
            ' Moves to the next day, rolling the month and the year. For example, 2023/12/31
            ' becomes 2024/01/01 and intdays becomes 31.
            intD += 1
            If intD > intdays Then
                intD = 1
                intM += 1
                If intM > 12 Then
                    intM = 1
                    intY += 1
                End If
                intdays = KSPDaysInMonth(intY, intM)
            End If
        Loop

        ' The writer is closed before the deletion check so the file handle is released.
        Call DoCSVOUTFile_Close()
        ' An export that wrote nothing leaves no empty file behind. A result of 0 from
        ' KSPFileIsExist is treated as meaning the file exists, throughout this form.
        If LocLineCnt = 0 AndAlso KSPFileIsExist(Loc_CSVOUT_FileFullName) = 0 Then
            Call KSPFileDelete(Loc_CSVOUT_FileFullName)
        End If
        Call DoUpdateProgressBar(LocDayCount, LocDayCount)

        If LocLineCnt > 0 Then
            Dim sMsg As String = G_MSG_COMMON_SAVEOK & vbCrLf & "(" & LocLineCnt.ToString & ")"
            MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Loads the day's three files into Loc_FileData, then for each hour 1 to 24 splits every
    ''' file's line into sDATA and writes one row. The return value is the result of hour 24 only.
    ''' </summary>
    Private Function DoCSVOUT_1DAY_1HOURDATA(intY As Integer, intM As Integer, intD As Integer) As Integer
        Dim i As Integer
        Dim n As Integer
        Dim nC(C_NUMFILETYPE) As Integer
        Dim nMaxColumn As Integer = 0
        Dim intT As Integer
        Dim intRet As Integer = 0
        Dim sDATA4DISP As String
        Dim nH As Integer
        Dim sDebug1 As String
        Dim sDebug2 As String
        Dim sDebug3 As String

        For i = 0 To C_NUMFILETYPE - 1
            Select Case i
                Case 0
                    ' The type 0 path depends only on the date. Types 1 and 2 also pass the type
                    ' index to the path builder.
                    Loc_FileReadFullName(i) = DoMakeEcoKeeperDataFileFullPath(intY, intM, intD)
                Case 1
                    Loc_FileReadFullName(i) = DoMakePowerMaterDataFileFullPath(intY, intM, intD, i)
                Case 2
                    Loc_FileReadFullName(i) = DoMakePowerMaterDataFileFullPath(intY, intM, intD, i)
                Case Else
                    Exit For
            End Select
            ' A -1 return, meaning no file, makes the test below false for every hour, so that
            ' type stays blank. Lines left from earlier days are never read because the count
            ' limits them.
            Loc_FileExistFlag(i) = DoRead1HOURSavedData(Loc_FileReadFullName(i), i)
        Next i

        For nH = 1 To 24
            For i = 0 To C_NUMFILETYPE - 1
                ' Field cursor given to KspGetField, restarted at 1 before each line is split.
                nC(i) = 1
                nMaxColumn = 0
                ' Type 0 lines supply 11 fields and the two power-meter types supply 5 each.
                Select Case i
                    Case 0
                        nMaxColumn = C_MAXCOLUMNALL
                    Case 1
                        nMaxColumn = 5
                    Case 2
                        nMaxColumn = 5
                End Select

                ' All 11 columns are cleared first, so a missing hour or a shorter type gives
                ' empty cells rather than the previous hour's values.
                For n = 1 To C_MAXCOLUMNALL
                    sDATA(i, n) = ""
                Next n

                If nH <= Loc_FileExistFlag(i) Then
                    ' Debug-only copies under G_Debug0. They do not affect the output.
                    If G_Debug0 > 0 Then
                        If nH > 10 Then
                            sDATA4DISP = Loc_FileData(i, nH)
                        End If
                    End If
                    For n = 1 To nMaxColumn
                        sDATA(i, n) = KspGetField(nC(i), Loc_FileData(i, nH))
                    Next n
                End If

            Next i

            If G_Debug0 > 0 Then
                If nH > 10 Then
                    sDebug1 = Loc_FileData(0, nH)
                    sDebug2 = Loc_FileData(1, nH)
                    sDebug3 = Loc_FileData(2, nH)
                    intT = 0
                End If
            End If

            ' One row per hour. An hour with no date or time in any file writes nothing.
            intRet = DoCSVOUT_1DAY_1HOURDATA_SUB(nH)
        Next nH

        Return intRet
    End Function

    ''' <summary>
    ''' Builds one CSV row in this order: date, time, columns 4 to 5 of type 1, columns 4 to 5 of
    ''' type 2, then columns 4 to 11 of type 0. That makes 14 fields. Returns 0 when the row is
    ''' written, otherwise -1.
    ''' </summary>
    Private Function DoCSVOUT_1DAY_1HOURDATA_SUB(intHourNo As Integer) As Integer
        Dim n As Integer
        Dim i As Integer
        Dim intT As Integer
        Dim sLine As String
        Dim sCsvDataTmp(3) As String
        '①特定のフィールドが存在するか？
        For n = 1 To 3
            For i = 0 To C_NUMFILETYPE - 1
                Dim sDebug1 As String
                Dim sDebug2 As String
                Dim sDebug3 As String
                Dim sDebug4 As String

                If G_Debug0 > 0 Then
                    sDebug1 = sDATA(i, 1)
                    sDebug2 = sDATA(i, 2)
                    sDebug3 = sDATA(i, 3)
                    sDebug4 = sDATA(i, 4)
                End If

                sCsvDataTmp(n) = sDATA(i, n)
                If sCsvDataTmp(n) <> "" Then Exit For
            Next i
        Next n
        n = 1
        ' A row without a date is skipped.
        If sCsvDataTmp(n) = "" Then
            Return -1
        End If

        ' An 8-character date such as "20240115" becomes "2024/01/15". Any other length is copied
        ' unchanged.
        If sCsvDataTmp(n).Length = 8 Then
            sLine = sCsvDataTmp(n).Substring(0, 4) + "/" + sCsvDataTmp(n).Substring(4, 2) + "/" + sCsvDataTmp(n).Substring(6, 2)
        Else
            sLine = sCsvDataTmp(n)
        End If
        n += 1
        If sCsvDataTmp(n) = "" Then
            Return -1
        End If
        ' The first four characters are taken as HHMM, so "1300" becomes "13:00". Shorter values
        ' are appended unchanged.
        If sCsvDataTmp(n).Length >= 4 Then
            sLine = sLine + "," + sCsvDataTmp(n).Substring(0, 2) + ":" + sCsvDataTmp(n).Substring(2, 2)
        Else
            sLine += "," + sCsvDataTmp(n)
        End If

        For i = 1 To 2
            For n = 4 To 5
                sLine = sLine + "," + sDATA(i, n)
            Next n
        Next i

        For i = 0 To 0
            For n = 4 To C_MAXCOLUMNALL
                sLine = sLine + "," + sDATA(i, n)
            Next n
        Next i

        intT = DoCSVOUTFile_Write(sLine)

        If intT = 0 Then
            Return 0
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Returns -1 when the file is absent or cannot be opened. Otherwise it returns the number of
    ''' lines stored in Loc_FileData, at most 24, starting at index 1.
    ''' </summary>
    Private Function DoRead1HOURSavedData(sFileFullName As String, intFileType As Integer) As Integer
        Dim intT As Integer
        Dim Reader As StreamReader
        Dim sLine As String
        Dim intNumLine As Integer
        Dim p As Integer

        intT = KSPFileIsExist(sFileFullName)
        If intT <> 0 Then
            Return -1
        End If

        Try
            Reader = New StreamReader(sFileFullName, Encoding.GetEncoding(G_enc_sjis))
        Catch e1 As Exception
            Loc_FileExistFlag(intFileType) = -1
            Return -1
        End Try

        intNumLine = 0
        While Reader.Peek > -1
            sLine = Reader.ReadLine
            ' The test comes before the increment, so at most 24 lines are stored. Later lines are
            ' read and dropped.
            If intNumLine <= 23 Then
                intNumLine += 1
                If G_Debug0 > 0 Then
                    If intNumLine > 9 Then
                        p = 1
                    End If
                End If

                Loc_FileData(intFileType, intNumLine) = sLine
            End If
        End While
        Reader.Close()

        Return intNumLine
    End Function

    ''' <summary>
    ''' Copies each line of the day's trend file into the CSV without changing it. Returns -1 when
    ''' the file is absent or cannot be opened, or when reading throws. The result of each
    ''' individual write is not used.
    ''' </summary>
    Private Function DoCSVOUT_1DAY_1MINUTEDATA(intY As Integer, intM As Integer, intD As Integer) As Integer
        Dim sLine As String
        Dim sFileFullName As String
        Dim Reader As StreamReader

        Dim intRet As Integer = 0
        Dim intT As Integer

        sFileFullName = DoMakeTRENDDATAFileFullPath_ForRead(intY, intM, intD)
        intT = KSPFileIsExist(sFileFullName)
        If intT <> 0 Then
            Return -1
        End If

        Try
            Reader = New StreamReader(sFileFullName, Encoding.GetEncoding(G_enc_sjis))
        Catch e1 As Exception
            Return -1
        End Try

        Try
            While Reader.Peek > -1
                sLine = Reader.ReadLine
                intT = DoCSVOUTFile_Write(sLine)

            End While
        Catch e2 As Exception
            intRet = -1
        Finally
            ' Closes the reader on both the normal path and the exception path.
            Reader.Close()
        End Try

        Return intRet
    End Function

    ''' <summary>
    ''' bAppend is False, so an existing file at the chosen path is overwritten. Writing uses the
    ''' same G_enc_sjis encoding that the readers use.
    ''' </summary>
    Private Function DoCSVOUTFile_Open(sFileFullName As String) As Integer
        Dim intRet As Integer = 0
        Dim bAppend As Boolean

        bAppend = False
        Loc_StreamWriterOpen = False
        Try
            Loc_StreamWriter = New StreamWriter(sFileFullName, bAppend, Encoding.GetEncoding(G_enc_sjis))
            Loc_StreamWriterOpen = True
        Catch e As Exception
            intRet = -1
        End Try

        Return intRet
    End Function

    Private Function DoCSVOUTFile_Write(sLine As String) As Integer
        Dim intRet As Integer = 0

        ' With no open writer, the call returns 0 without counting a line.
        If Loc_StreamWriterOpen = False Then Return intRet

        Try
            Loc_StreamWriter.WriteLine(sLine)
            LocLineCnt += 1
        Catch e As Exception
            intRet = -1
        End Try

        Return intRet
    End Function

    Private Function DoCSVOUTFile_Close() As Integer
        Dim intRet As Integer = 0

        If Loc_StreamWriterOpen = False Then Return intRet
        ' The flag is cleared before closing, so a second call returns at once even if Close
        ' threw.
        Loc_StreamWriterOpen = False

        Try
            Loc_StreamWriter.Close()
        Catch e As Exception
            intRet = -1
        End Try

        Return intRet
    End Function


    ''' <summary>
    ''' Month difference from From to To, never negative. When the To year is not later, it is
    ''' simply TO_M - FR_M, clamped to 0. Otherwise it steps month by month; for example, 2023/11 to
    ''' 2024/02 gives 3.
    ''' </summary>
    Public Function DoCalcNumMonth(intFR_Y As Integer, intFR_M As Integer,
                            intTO_Y As Integer, intTO_M As Integer) As Integer
        Dim n As Integer = 0
        Dim intT As Integer

        intT = intTO_Y - intFR_Y
        If intT <= 0 Then
            n = intTO_M - intFR_M
        Else
            Do
                If intFR_Y = intTO_Y And intFR_M = intTO_M Then
                    Exit Do
                Else
                    n += 1
                    intFR_M += 1
                    If intFR_M > 12 Then
                        intFR_M = 1
                        intFR_Y += 1
                    End If
                End If
            Loop
        End If
        If n < 0 Then n = 0

        Return n
    End Function

    ''' <summary>
    ''' Inclusive day count. Within one month it is TO_D - FR_D + 1, so 5 to 9 gives 5. Otherwise it
    ''' is the rest of the From month, plus each full month between, plus TO_D days of the To month.
    ''' </summary>
    Public Function DoCalcNumDays(intFR_Y As Integer, intFR_M As Integer, intFR_D As Integer,
                            intTO_Y As Integer, intTO_M As Integer, intTO_D As Integer) As Integer
        Dim n As Integer = 0
        Dim intT As Integer
        Dim intM As Integer


        intM = DoCalcNumMonth(intFR_Y, intFR_M, intTO_Y, intTO_M)
        If intM <= 0 Then
            n = intTO_D - intFR_D + 1
        Else
            '開始月
            n += KSPDaysInMonth(intFR_Y, intFR_M) - intFR_D + 1
            intM -= 1
            For intT = 1 To intM
                intFR_M += 1
                If intFR_M > 12 Then
                    intFR_M = 1
                    intFR_Y += 1
                End If
                n += KSPDaysInMonth(intFR_Y, intFR_M)
            Next intT
            n += intTO_D
        End If

        Return n
    End Function

    ''' <summary>
    ''' Proposes a name built from KSPToday2, KSPTime and "SELECTED" in G_RootDir + G_MyDirName. It
    ''' restores the current directory after the dialog. An empty result, such as a cancelled
    ''' dialog, returns -1.
    ''' </summary>
    Private Function DoCSVOUT_FileName(ByRef sFileFullName As String) As Integer
        Dim currentDir As String = Directory.GetCurrentDirectory()   'カレントフォルダを取得
        Dim sDirName As String = G_RootDir + G_MyDirName
        Dim sFileTitle As String = KSPToday2() + KSPTime() + "SELECTED"
        Dim sExtName As String
        Dim sTitle As String
        sExtName = ".CSV"
        sTitle = "CSVファイル(*.CSV)|*.CSV"
        sFileFullName = DoShowSaveDialog(sDirName, sFileTitle, sExtName, sTitle)
        System.Environment.CurrentDirectory = currentDir   'カレントフォルダを戻す
        If sFileFullName.Length < 1 Then
            Return -1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Defaults the range to the whole previous month. In January it rolls back to December of the
    ''' previous year, so a date in 2024/01 gives 2023/12/01 to 2023/12/31.
    ''' </summary>
    Private Sub DoInitScreen()
        Const strFormat As String = "0000"
        Dim intDD As Integer
        Dim intDD2 As Integer
        Dim sDATE As String
        Dim eDATE As String
        Dim YY As Integer
        Dim MM As Integer

        ToolStripStatusLblMsg.Text = Loc_NOTE_MSG1

        lblProgress1.Text = ""
        ProgressBar1.Visible = False
        lblProgress1.Visible = False

        Call cmbSelectResource.Items.Clear()
        Call cmbSelectResource.Items.Add("１時間毎の保存データより")
        Call cmbSelectResource.Items.Add("１分毎のログデータより")
        cmbSelectResource.SelectedIndex = Loc_SelectResource


        YY = Today.Year
        MM = Today.Month
        MM -= 1
        If MM < 1 Then
            MM = 12
            YY -= 1
        End If
        intDD = 1
        intDD2 = KSPDaysInMonth(YY, MM)
        sDATE = YY.ToString(strFormat) & "/" & MM.ToString("00") & "/" & intDD.ToString("00")
        eDATE = YY.ToString(strFormat) & "/" & MM.ToString("00") & "/" & intDD2.ToString("00")

        txtFr.Text = DoMakeYYYYMMDD4Disp(C_SELECT_FR, sDATE)
        txtTo.Text = DoMakeYYYYMMDD4Disp(C_SELECT_TO, eDATE)

        ' Both calendars are set to single-day selections matching the text boxes.
        MonthCalendar1.SelectionStart = Convert.ToDateTime(sDATE)
        MonthCalendar1.SelectionEnd = Convert.ToDateTime(sDATE)
        MonthCalendar2.SelectionStart = Convert.ToDateTime(eDATE)
        MonthCalendar2.SelectionEnd = Convert.ToDateTime(eDATE)

    End Sub

    ''' <summary>
    ''' Returns 0 or a distinct negative code for the first failed check, shows the matching message
    ''' and focuses the bad box. The format check is limited to a length of 10 and a "/" as the
    ''' fifth character. Val turns any non-digit part into 0.
    ''' </summary>
    Private Function DoGetScreen() As Integer
        Dim intTmp As Integer

        txtFr.Text = txtFr.Text.Trim
        txtTo.Text = txtTo.Text.Trim

        Loc_FRYYYYMMDD = txtFr.Text
        Loc_TOYYYYMMDD = txtTo.Text
        If Loc_FRYYYYMMDD.Length <> 10 Then
            Call DoErrMsg1()
            txtFr.Focus()
            Return -1
        End If
        If Loc_TOYYYYMMDD.Length <> 10 Then
            DoErrMsg2()
            txtTo.Focus()
            Return -2
        End If

        If Loc_FRYYYYMMDD.Substring(4, 1) <> "/" Then
            Call DoErrMsg1()
            txtFr.Focus()
            Return -3
        End If
        If Loc_TOYYYYMMDD.Substring(4, 1) <> "/" Then
            Call DoErrMsg2()
            txtTo.Focus()
            Return -4
        End If

        LocFR_Y = Convert.ToInt32(Val(Loc_FRYYYYMMDD.Substring(0, 4)))
        LocFR_M = Convert.ToInt32(Val(Loc_FRYYYYMMDD.Substring(5, 2)))
        LocFR_D = Convert.ToInt32(Val(Loc_FRYYYYMMDD.Substring(8, 2)))
        LocTO_Y = Convert.ToInt32(Val(Loc_TOYYYYMMDD.Substring(0, 4)))
        LocTO_M = Convert.ToInt32(Val(Loc_TOYYYYMMDD.Substring(5, 2)))
        LocTO_D = Convert.ToInt32(Val(Loc_TOYYYYMMDD.Substring(8, 2)))

        If LocFR_Y < 2000 Or LocFR_M < 1 Or LocFR_M > 12 Then
            Call DoErrMsg1()
            txtFr.Focus()
            Return -5
        End If

        If LocTO_Y < 2000 Or LocTO_M < 1 Or LocTO_M > 12 Then
            DoErrMsg2()
            txtTo.Focus()
            Return -6
        End If
        If LocTO_D < 1 Or LocTO_D > KSPDaysInMonth(LocTO_Y, LocTO_M) Then
            DoErrMsg2()
            txtTo.Focus()
            Return -6
        End If

        ' Packs each date into one integer of the form YYYYMMDD, so 2024/03/05 becomes 20240305
        ' and the order can be compared directly.
        intTmp = (LocFR_Y * C_PROGRESSBAR_MAX + LocFR_M) * C_PROGRESSBAR_MAX + LocFR_D
        Dim intTmp2 As Integer

        intTmp2 = (LocTO_Y * C_PROGRESSBAR_MAX + LocTO_M) * C_PROGRESSBAR_MAX + LocTO_D
        If intTmp > intTmp2 Then
            Call DoErrMsg1()
            txtFr.Focus()
            Return -7
        End If

        ' The source choice is stored only after every check has passed.
        Loc_SelectResource = cmbSelectResource.SelectedIndex

        Return 0
    End Function

    Private Sub DoErrMsg1()
        MsgBox(Loc_ERR_MSG1, MsgBoxStyle.Exclamation, Me.Text)
    End Sub

    Private Sub DoErrMsg2()
        MsgBox(Loc_ERR_MSG2, MsgBoxStyle.Exclamation, Me.Text)
    End Sub

    Private Sub FrmSELECTEDCSVOUT_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub


    ''' <summary>
    ''' DoSwitchingLanguage must run before DoInitScreen, because DoInitScreen shows Loc_NOTE_MSG1
    ''' in the status bar. The 500 ms timer uses action 0 and so does nothing.
    ''' </summary>
    Private Sub FrmSELECTEDCSVOUT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        Loc_OneTimeTimerProcNo = 0
        Call KSPCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()

        Call DoSetOneTimeTimer(500, 0)
    End Sub

    Private Sub tmrOneTime_Tick(sender As Object, e As EventArgs) Handles tmrOneTime.Tick
        ' Disabling the timer first makes each armed timer fire once.
        tmrOneTime.Enabled = False

        Select Case Loc_OneTimeTimerProcNo
            Case 0

            Case 1
                Call Me.Close()
        End Select

    End Sub

    Private Sub DoSetOneTimeTimer(intMSEC As Integer, intOneTimeTimerProcNo As Integer)
        tmrOneTime.Enabled = False
        Loc_OneTimeTimerProcNo = intOneTimeTimerProcNo
        tmrOneTime.Interval = intMSEC
        tmrOneTime.Enabled = True
    End Sub

    Private Sub tmrDelay_Tick(sender As Object, e As EventArgs) Handles tmrDelay.Tick
        tmrDelay.Enabled = False
        Loc_DelayFlag = 1
    End Sub

    ''' <summary>
    ''' Clamps the interval to 1 to 10000 ms and clears Loc_DelayFlag. tmrDelay_Tick later sets the
    ''' flag to 1.
    ''' </summary>
    Private Sub DoDelay(intMSec As Integer)
        Loc_DelayFlag = 0
        If intMSec < 1 Then intMSec = 1
        If intMSec > 10000 Then intMSec = 10000
        tmrDelay.Interval = intMSec
        tmrDelay.Enabled = True
    End Sub

    ''' <summary>
    ''' After a valid range, both buttons stay disabled during the export. The form then closes two
    ''' seconds later through timer action 1, whether or not the export succeeded.
    ''' </summary>
    Private Sub CmdSubmit_Click(sender As Object, e As EventArgs) Handles CmdSubmit.Click
        Dim intRet As Integer

        intRet = DoGetScreen()
        If intRet <> 0 Then Return

        CmdSubmit.Enabled = False
        CmdExit.Enabled = False

        ToolStripStatusLblMsg.Text = """"

        intRet = DoCSVOUT()

        Call DoSetOneTimeTimer(2000, 1)
        Return
    End Sub

    Private Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click
        Me.Close()
    End Sub

    Private Sub MonthCalendar1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ' Writes the picked date into the text box. DoMakeYYYYMMDD4Disp also sets the same
        ' calendar's selection to that single day.
        txtFr.Text = DoMakeYYYYMMDD4Disp(C_SELECT_FR, MonthCalendar1.SelectionStart.ToString("yyyy/MM/dd"))
    End Sub

    Private Sub MonthCalendar2_DateChanged(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar2.DateChanged
        txtTo.Text = DoMakeYYYYMMDD4Disp(C_SELECT_TO, MonthCalendar2.SelectionStart.ToString("yyyy/MM/dd"))
    End Sub

    ''' <summary>
    ''' Accepts a text of length 10 or 7 with year 2000 or later and month 1 to 12. Any other input
    ''' returns an empty string. It moves the From or To calendar to that date, with the day taken
    ''' from characters 9 to 10 or set to 1 when none is given.
    ''' </summary>
    Private Function DoMakeYYYYMMDD4Disp(intSelectFrTo As Integer, sDate As String) As String
        Dim sRetVal As String = ""
        Dim intD As Integer
        Dim intM As Integer
        Dim intY As Integer
        Dim sYYYYMMDD As String


        If sDate.Length = 10 Or sDate.Length = 7 Then

        Else
            Return sRetVal
        End If

        intY = Convert.ToInt32(Val(sDate.Substring(0, 4)))
        intM = Convert.ToInt32(Val(sDate.Substring(5, 2)))

        If intY < 2000 Or intM < 1 Or intM > 12 Then
            Return sRetVal
        End If

        intD = 1
        If sDate.Length = 10 Then
            intD = Convert.ToInt32(Val(sDate.Substring(8, 2)))
        End If

        If intSelectFrTo = C_SELECT_FR Then
            sYYYYMMDD = intY.ToString("0000") + "/" + intM.ToString("00") + "/" + intD.ToString("00")
            MonthCalendar1.SelectionStart = Convert.ToDateTime(sYYYYMMDD)
            MonthCalendar1.SelectionEnd = Convert.ToDateTime(sYYYYMMDD)
        Else
            sYYYYMMDD = intY.ToString("0000") + "/" + intM.ToString("00") + "/" + intD.ToString("00")
            MonthCalendar2.SelectionStart = Convert.ToDateTime(sYYYYMMDD)
            MonthCalendar2.SelectionEnd = Convert.ToDateTime(sYYYYMMDD)
        End If



        Return sDate.Substring(0, 10)

    End Function

    ''' <summary>
    ''' Scales progress to 0 to 100. For example, 3 of 4 days gives 75. A total of 0 leaves the bar
    ''' at 0, and values above 100 are clamped.
    ''' </summary>
    Private Sub DoUpdateProgressBar(intValNow As Integer, intValMax As Integer)
        Dim intTmp As Integer = 0
        If intValMax > 0 Then
            intTmp = Convert.ToInt32(intValNow * C_PROGRESSBAR_MAX / intValMax)
        End If
        If intTmp > C_PROGRESSBAR_MAX Then intTmp = C_PROGRESSBAR_MAX

        lblProgress1.Text = "(" + intValNow.ToString + " / " + intValMax.ToString + ")"
        ProgressBar1.Value = intTmp
    End Sub


    Private Sub DoInitProgressBar()
        lblProgress1.Text = ""
        ProgressBar1.Minimum = C_PROGRESSBAR_MIN
        ProgressBar1.Maximum = C_PROGRESSBAR_MAX
        ProgressBar1.Visible = True
        lblProgress1.Visible = True
    End Sub

    ''' <summary>
    ''' G_Language 0 keeps the texts set by the field initializers. Any other value switches the
    ''' title, the messages and the button captions to English.
    ''' </summary>
    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
        Else
            Me.Text = "SelectedData CSVOUT"
            Loc_ERR_MSG1 = "The date (From) is specified incorrectly."
            Loc_ERR_MSG2 = "The date (To) is specified incorrectly."
            Loc_NOTE_MSG1 = "Specify the range of data to be output in CSV."

            CmdExit.Text = G_MSG_FORM_BTN02
            CmdSubmit.Text = G_MSG_FORM_BTN01
        End If
    End Sub


End Class
