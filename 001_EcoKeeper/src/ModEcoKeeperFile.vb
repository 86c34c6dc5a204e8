Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Module holding one day of hourly records in memory for the controller and for two power meters,
''' and reading and writing the matching day files. Each save routine parses a record, resets and
''' reloads the day through DoInit_EcoKeeperSaveFile when the date changes, keeps the first record
''' per hour, and then rewrites the whole day file from the arrays. The reader routines fill
''' caller-supplied T_ structures from the same files for display.
''' </summary>
Module ModEcoKeeperFile

    ''' <summary>
    ''' Highest hour index. Every hour loop runs 0 to this value, so slot 24 of the day arrays lies
    ''' outside every clear, save and reload loop.
    ''' </summary>
    Public Const GC_MAX_HOUR1Day As Integer = 23
    ''' <summary>
    ''' The comment arrays hold indexes 0 to 5, but reading stores at most GC_MAX_COMMENT lines.
    ''' </summary>
    Public Const GC_MAX_COMMENT As Integer = 5
    ''' <summary>
    ''' Used only for the day-change copy. Slot occupancy checks use C_POWERMETRDATA_MINIMUMLEN.
    ''' </summary>
    Private Const C_DATA_MINIMUMLEN As Integer = 5

    ''' <summary>
    ''' Used by DoSave1FileCommon_ByNo when writing day files. The readers name Shift_JIS directly
    ''' or use the system default, and DoSaveEcoPowerMeterFile1Day also names shift_jis directly, so
    ''' changing this value alters only the day-file writer.
    ''' </summary>
    Public G_EncodingFile As String = "shift_jis"        '読込み書込みに使用するエンコード

    ''' <summary>
    ''' The YYYYMMDD date the controller slots belong to. DoSaveEcoKeeperFile compares each incoming
    ''' record's date against it to detect a new day.
    ''' </summary>
    Public G_EcoKeeperData_Today As String
    ''' <summary>
    ''' Upper bound 24 gives 25 slots: 0 to 23 for hours, and 24 for the previous day's hour 23.
    ''' </summary>
    Public G_EcoKeeperData_1Day(24) As String
    ''' <summary>
    ''' Number of comment lines DoRead1FileCommon has stored, which is also the next free comment
    ''' index.
    ''' </summary>
    Public G_EcoKeeperData_CmtCnt As Integer
    Public G_EcoKeeperData_Comment(GC_MAX_COMMENT) As String

    Private Const C_POWERMETRDATA_MINIMUMLEN As Integer = 10
    ''' <summary>
    ''' Date of the power meter slots. DoInit_EcoKeeperSaveFile sets it together with
    ''' G_EcoKeeperData_Today, so the two dates always change together.
    ''' </summary>
    Public G_PowerMetrData_Today As String
    ''' <summary>
    ''' Hour slots for meter 1, and G_PowerMetrData_1DayPM2 below for meter 2. Both use the same 0
    ''' to 23 plus spare 24 layout as the controller array.
    ''' </summary>
    Public G_PowerMetrData_1DayPM1(24) As String
    Public G_PowerMetrData_1DayPM2(24) As String
    Public G_PowerMetrData_CmtCnt As Integer
    Public G_PowerMetrData_Comment(GC_MAX_COMMENT) As String

    ''' <summary>
    ''' G_OKCnt gets indexes 0 to 31, so a day of month from 1 to 31 fits as an index.
    ''' </summary>
    Public Const GC_MAX_DATE As Integer = 31
    ''' <summary>
    ''' Hour lines for one meter day, built elsewhere. DoNormalizeHourData and
    ''' DoSaveEcoPowerMeterFile1Day touch only indexes 0 to 23.
    ''' </summary>
    Public G_HourData(24) As String
    Public G_OKCnt(GC_MAX_DATE) As Integer

    'ファイルタイプ
    Public Const C_FILETYPE_ECOKEEPER As Integer = 1
    ''' <summary>
    ''' These routines test only for C_FILETYPE_ECOKEEPER, so any other intType value is handled as
    ''' a power meter.
    ''' </summary>
    Public Const C_FILETYPE_POWERMETR As Integer = 2

    ''' <summary>
    ''' Starts a new day for all three record sets at once, whichever save path noticed the change:
    ''' it resets the comments, sets both dates, clears the hour slots, and reloads any day files
    ''' that already exist. Because of the reload, records saved earlier in the same day, for
    ''' example before a restart, are back in the slots, and the first-record-wins checks in the
    ''' save routines still see them.
    ''' </summary>
    Public Sub DoInit_EcoKeeperSaveFile(Optional ByVal sYYYYMMDD As String = "")
        Dim strYYYYMMDD As String
        Dim IntI As Integer
        Dim i_MultiPuposeNo As Integer = 0
        Dim dbg_GOUKINo As Integer = 0

        Dim sFileName As String
        Dim sFpath As String

        '日付更新
        Try
            ' At a day change, hour 23 of the old day is copied into spare slot 24 before hours 0
            ' to 23 are cleared below. Slot 24 is never cleared here, so it keeps the last hour of
            ' the previous day. The Try absorbs the exception when the slot is still Nothing on
            ' the first call.
            If G_EcoKeeperData_1Day(GC_MAX_HOUR1Day).Length > C_DATA_MINIMUMLEN Then
                G_EcoKeeperData_1Day(24) = G_EcoKeeperData_1Day(GC_MAX_HOUR1Day)
            End If
        Catch ex As Exception

        End Try
        Try
            If G_PowerMetrData_1DayPM1(GC_MAX_HOUR1Day).Length > C_DATA_MINIMUMLEN Then
                G_PowerMetrData_1DayPM1(24) = G_PowerMetrData_1DayPM1(GC_MAX_HOUR1Day)
            End If
        Catch ex As Exception

        End Try
        Try
            If G_PowerMetrData_1DayPM2(GC_MAX_HOUR1Day).Length > C_DATA_MINIMUMLEN Then
                G_PowerMetrData_1DayPM2(24) = G_PowerMetrData_1DayPM2(GC_MAX_HOUR1Day)
            End If
        Catch ex As Exception

        End Try

        ' Only the counters are reset here, and the loop below empties every comment entry, so no
        ' comment from the previous day reaches the new file.
        G_EcoKeeperData_CmtCnt = 0
        G_PowerMetrData_CmtCnt = 0
        For IntI = 0 To GC_MAX_COMMENT
            G_EcoKeeperData_Comment(IntI) = ""
            G_PowerMetrData_Comment(IntI) = ""
        Next

        ' The record's own day, so that a record stamped before midnight joins that day's hours.
        If sYYYYMMDD = "" Then sYYYYMMDD = KSPToday2()
        G_EcoKeeperData_Today = sYYYYMMDD
        G_PowerMetrData_Today = sYYYYMMDD

        ' Empties hours 0 to 23 before the reload, so an hour missing from the file stays empty
        ' and counts as free.
        For IntI = 0 To GC_MAX_HOUR1Day
            G_EcoKeeperData_1Day(IntI) = ""
            G_PowerMetrData_1DayPM1(IntI) = ""
            G_PowerMetrData_1DayPM2(IntI) = ""
        Next

        '当日データを読む
        'シーケンサー
        If G_GOUKINumber(1) <> "" Then
            dbg_GOUKINo = Val(G_GOUKINumber(1))
            strYYYYMMDD = G_EcoKeeperData_Today & ".TXT"
            sFpath = DoMakeEcoKeeperDataFilePath(Mid(G_EcoKeeperData_Today, 1, 4))
            sFileName = sFpath & strYYYYMMDD
            ' dbg_GOUKINo is passed, but DoRead1FileCommon does not use the third argument for the
            ' controller type.
            Call DoRead1FileCommon(1, sFileName, dbg_GOUKINo)
        End If

        'パワーモニター１
        If G_GOUKINumberPM1(1) <> "" Then
            i_MultiPuposeNo = 1
            dbg_GOUKINo = Val(G_GOUKINumberPM1(1))
            strYYYYMMDD = G_PowerMetrData_Today & ".TXT"
            sFpath = DoMakePowerMaterDataFilePath(Mid(G_PowerMetrData_Today, 1, 4), i_MultiPuposeNo)
            sFileName = sFpath & strYYYYMMDD
            ' The third argument is the meter number, not the unit number, because
            ' DoRead1FileCommon uses it to pick the array.
            Call DoRead1FileCommon(C_FILETYPE_POWERMETR, sFileName, i_MultiPuposeNo)
        End If

        'パワーモニター２
        If G_GOUKINumberPM2(1) <> "" Then
            i_MultiPuposeNo = 2
            dbg_GOUKINo = Val(G_GOUKINumberPM2(1))
            strYYYYMMDD = G_PowerMetrData_Today & ".TXT"
            sFpath = DoMakePowerMaterDataFilePath(Mid(G_PowerMetrData_Today, 1, 4), i_MultiPuposeNo)
            sFileName = sFpath & strYYYYMMDD
            Call DoRead1FileCommon(C_FILETYPE_POWERMETR, sFileName, i_MultiPuposeNo)
        End If

        'CSV
        G_CSVType1Order(1) = 1
        G_CSVType1Order(2) = 2
        G_CSVType1Order(3) = 11
        G_CSVType1Order(4) = 15
        G_CSVType1Order(5) = 12
        G_CSVType1Order(6) = 16
        G_CSVType1Order(7) = 3
        G_CSVType1Order(8) = 4
        G_CSVType1Order(9) = 5
        G_CSVType1Order(10) = 6
        G_CSVType1Order(11) = 7
        G_CSVType1Order(12) = 8
        G_CSVType1Order(13) = 9
        G_CSVType1Order(14) = 10
        G_CSVType1Order(15) = 13
        G_CSVType1Order(16) = 14
        G_CSVType1Order(17) = 17
        G_CSVType1Order(18) = 18
        G_CSVType1Order(19) = 19
        G_CSVType1Order(20) = 20

    End Sub

    ''' <summary>
    ''' Stores one controller record. The record is dropped if its date is not 8 characters, its
    ''' time is not 6 characters, its hour is outside 0 to 23 or its dbg_GOUKINo is outside 0 to 99.
    ''' It is also dropped if its hour slot is already taken. Otherwise the day file is rewritten.
    ''' </summary>
    Public Sub DoSaveEcoKeeperFile(sDat As String)
        Dim IntP As Integer
        Dim IntH As Integer
        Dim sYYYYMMDD As String
        Dim strHM As String
        Dim strYYYYMMDD As String
        Dim strHH As String
        Dim dbg_GOUKINo As Integer = 0

        Dim sFileName As String
        Dim sFpath As String

        ' IntP is the read position given to each KspGetField call, and the fields are taken in
        ' order: date, time, then dbg_GOUKINo.
        IntP = 1

        '-----------------------------------------------------------------
        'ヘッダーを読む
        '-----------------------------------------------------------------

        ''年月日
        sYYYYMMDD = KspGetField(IntP, sDat)
        ' The date has to be exactly 8 characters, and it becomes both the day key and the file
        ' name. For example, "00010203" gives "00010203.TXT".
        If sYYYYMMDD.Length <> 8 Then
            Exit Sub
        End If

        ''時分
        strHM = KspGetField(IntP, sDat)
        ' The time is 6 characters, HHMMSS, and only its first two characters pick the slot. For
        ' example, "070000" gives hour 7.
        If strHM.Length <> 6 Then
            Exit Sub
        End If

        'HH
        IntH = Val(Mid(strHM, 1, 2))
        ' Val returns 0 for a non-numeric hour, so such a record passes this check and lands in
        ' hour 0.
        If IntH < 0 Or IntH > GC_MAX_HOUR1Day Then
            Exit Sub
        End If

        ''号機
        dbg_GOUKINo = Val(KspGetField(IntP, sDat))
        ' A unit field that Val reads as 0, including text, also passes this check.
        If dbg_GOUKINo < 0 Or dbg_GOUKINo > 99 Then
            Exit Sub
        End If

        '-----------------------------------------------------------------
        '日付が変わったので初期化
        '-----------------------------------------------------------------
        If G_EcoKeeperData_Today.Length = 0 Or sYYYYMMDD <> G_EcoKeeperData_Today Then
            ' Passing the record's own date makes DoInit use it instead of today's date, so the
            ' slots, the folder and the file name all follow the record.
            Call DoInit_EcoKeeperSaveFile(sYYYYMMDD)
        End If

        '-----------------------------------------------------------------
        '同日同時刻を登録済みの場合は読込んだレコードを捨てる
        '-----------------------------------------------------------------
        If G_EcoKeeperData_1Day(IntH).Length < C_POWERMETRDATA_MINIMUMLEN Then
            ' A slot with fewer than 10 characters counts as free, so the first record received
            ' for an hour wins. Records arriving later for that hour change neither memory nor the
            ' file.
            G_EcoKeeperData_1Day(IntH) = sDat
            '-----------------------------------------------------------------
            'データファイル格納
            '-----------------------------------------------------------------
            strYYYYMMDD = sYYYYMMDD & ".TXT"
            ' The year folder is taken from the first 4 characters of the raw record.
            sFpath = DoMakeEcoKeeperDataFilePath(sDat.Substring(0, 4))
            ' The file name is the date plus ".TXT" inside the year's "00" folder.
            sFileName = sFpath & strYYYYMMDD

            ' The third argument is ignored for the controller type.
            Call DoSave1FileCommon(C_FILETYPE_ECOKEEPER, sFileName, 0)
        End If

    End Sub
    ''' <summary>
    ''' Stores one power meter record. The header checks and day handling are the same as in
    ''' DoSaveEcoKeeperFile. dbg_GOUKINo is then matched against the two configured meters, and a
    ''' record matching neither meter is neither stored nor written.
    ''' </summary>
    Public Sub DoSaveEcoPowerMeterFile(sDat As String)
        Dim IntP As Integer
        Dim IntH As Integer
        Dim sYYYYMMDD As String
        Dim strHM As String
        Dim strYYYYMMDD As String
        Dim strHH As String
        Dim dbg_GOUKINo As Integer = 0
        Dim dbg_PowerMeterNo As Integer = 0
        Dim sFileName As String
        Dim sFpath As String

        IntP = 1


        '-----------------------------------------------------------------
        'ヘッダーを読む
        '-----------------------------------------------------------------

        ''年月日
        sYYYYMMDD = KspGetField(IntP, sDat)
        If sYYYYMMDD.Length <> 8 Then
            Exit Sub
        End If

        ''時分
        strHM = KspGetField(IntP, sDat)
        If strHM.Length <> 6 Then
            Exit Sub
        End If

        'HH
        IntH = Val(Mid(strHM, 1, 2))
        If IntH < 0 Or IntH > GC_MAX_HOUR1Day Then
            Exit Sub
        End If

        ''号機
        dbg_GOUKINo = Val(KspGetField(IntP, sDat))
        If dbg_GOUKINo < 0 Or dbg_GOUKINo > 99 Then
            Exit Sub
        End If

        '-----------------------------------------------------------------
        '日付が変わったので初期化
        '-----------------------------------------------------------------
        If G_PowerMetrData_Today.Length = 0 Or sYYYYMMDD <> G_PowerMetrData_Today Then
            ' This re-initialises the controller slots as well, because DoInit_EcoKeeperSaveFile
            ' resets all three record sets and their shared dates together.
            Call DoInit_EcoKeeperSaveFile(sYYYYMMDD)
        End If

        '-----------------------------------------------------------------
        '同日同時刻を登録済みの場合は読込んだレコードを捨てる
        '-----------------------------------------------------------------
        dbg_PowerMeterNo = DoGetPowerMeterNoFromGOUKINo(dbg_GOUKINo)
        ' A result of -1 from DoGetPowerMeterNoFromGOUKINo reaches the Else branch and becomes 0,
        ' so the write step below is skipped.
        If dbg_PowerMeterNo = 1 Then
            ' Same first-record-wins rule per hour, kept separately for meter 1 and meter 2. A
            ' duplicate leaves without touching the file.
            If G_PowerMetrData_1DayPM1(IntH).Length < C_POWERMETRDATA_MINIMUMLEN Then
                G_PowerMetrData_1DayPM1(IntH) = sDat
            Else
                Exit Sub
            End If
        ElseIf dbg_PowerMeterNo = 2 Then
            If G_PowerMetrData_1DayPM2(IntH).Length < C_POWERMETRDATA_MINIMUMLEN Then
                G_PowerMetrData_1DayPM2(IntH) = sDat
            Else
                Exit Sub
            End If
        Else
            dbg_PowerMeterNo = 0
        End If

        '-----------------------------------------------------------------
        'データファイル格納
        '-----------------------------------------------------------------
        If dbg_PowerMeterNo > 0 Then
            Call DoDBG_MULTIPUPOSESet(0, 0)
            strYYYYMMDD = sYYYYMMDD & ".TXT"
            ' The folder comes from the first 4 characters of the record and the meter number. For
            ' example, meter 2 writes into "...\0001\02\" when the record starts with "0001".
            sFpath = DoMakePowerMaterDataFilePath(Mid(sDat, 1, 4), dbg_PowerMeterNo)
            sFileName = sFpath & strYYYYMMDD

            ' DoSave1FileCommon maps the unit number to the meter number again to pick the array.
            Call DoSave1FileCommon(C_FILETYPE_POWERMETR, sFileName, dbg_GOUKINo)
        End If
    End Sub
    ''' <summary>
    ''' Follows the same steps as DoSaveEcoPowerMeterFile, except that it does not call
    ''' DoDBG_MULTIPUPOSESet before writing.
    ''' </summary>
    Public Sub DoSaveOmronPowerMeterFile(sDat As String)
        Dim IntP As Integer
        Dim IntH As Integer
        Dim sYYYYMMDD As String
        Dim strHM As String
        Dim strYYYYMMDD As String
        Dim strHH As String
        Dim dbg_GOUKINo As Integer = 0
        Dim dbg_PowerMeterNo As Integer = 0
        Dim sFileName As String
        Dim sFpath As String

        IntP = 1

        '-----------------------------------------------------------------
        'ヘッダーを読む
        '-----------------------------------------------------------------

        ''年月日
        sYYYYMMDD = KspGetField(IntP, sDat)
        If sYYYYMMDD.Length <> 8 Then
            Exit Sub
        End If

        ''時分
        strHM = KspGetField(IntP, sDat)
        If strHM.Length <> 6 Then
            Exit Sub
        End If

        'HH
        IntH = Val(Mid(strHM, 1, 2))
        If IntH < 0 Or IntH > GC_MAX_HOUR1Day Then
            Exit Sub
        End If

        ''号機
        dbg_GOUKINo = Val(KspGetField(IntP, sDat))
        If dbg_GOUKINo < 0 Or dbg_GOUKINo > 99 Then
            Exit Sub
        End If

        '-----------------------------------------------------------------
        '日付が変わったので初期化
        '-----------------------------------------------------------------
        If G_PowerMetrData_Today.Length = 0 Or sYYYYMMDD <> G_PowerMetrData_Today Then
            Call DoInit_EcoKeeperSaveFile(sYYYYMMDD)
        End If

        '-----------------------------------------------------------------
        '同日同時刻を登録済みの場合は読込んだレコードを捨てる
        '-----------------------------------------------------------------
        dbg_PowerMeterNo = DoGetPowerMeterNoFromGOUKINo(dbg_GOUKINo)
        If dbg_PowerMeterNo = 1 Then
            If G_PowerMetrData_1DayPM1(IntH).Length < C_POWERMETRDATA_MINIMUMLEN Then
                G_PowerMetrData_1DayPM1(IntH) = sDat
            Else
                Exit Sub
            End If
        ElseIf dbg_PowerMeterNo = 2 Then
            If G_PowerMetrData_1DayPM2(IntH).Length < C_POWERMETRDATA_MINIMUMLEN Then
                G_PowerMetrData_1DayPM2(IntH) = sDat
            Else
                Exit Sub
            End If
        Else
            dbg_PowerMeterNo = 0
        End If

        '-----------------------------------------------------------------
        'データファイル格納
        '-----------------------------------------------------------------
        If dbg_PowerMeterNo > 0 Then
            strYYYYMMDD = sYYYYMMDD & ".TXT"
            sFpath = DoMakePowerMaterDataFilePath(Mid(sDat, 1, 4), dbg_PowerMeterNo)
            sFileName = sFpath & strYYYYMMDD
            ' dbg_GOUKINo is passed instead of the meter number, and DoSave1FileCommon looks the
            ' meter up again from it.
            Call DoSave1FileCommon(C_FILETYPE_POWERMETR, sFileName, dbg_GOUKINo)
        End If

    End Sub
    ''' <summary>
    ''' Reads at most 48 lines into T.Data(1 to 48), and blank lines use up an index. A '#' line
    ''' becomes the header only if it comes before any other line. Per-line errors leave that row
    ''' partly filled.
    ''' </summary>
    Public Sub DoReadEcoKeeperFile(ByRef T As T_EcoKeeperFileData)
        ' With no file, T keeps whatever the caller's initialisation put in it.
        If Not File.Exists(T.FPath) Then Exit Sub
        Dim Records As String
        Dim IntP As Integer
        Dim strKey As String
        Dim IntI As Integer
        Dim IntJ As Integer
        Dim IntD As Integer
        Dim strLine As String

        Try

            ' IntI is the T.Data index. It starts at 0, so the first line taken becomes T.Data(1).
            IntI = 0
            ' The parser only supplies whole lines. Fields are split by KspGetField, so the
            ' delimiter setting has no effect on the result.
            Using MyReader As New FileIO.TextFieldParser(T.FPath, System.Text.Encoding.GetEncoding("Shift_JIS"))
                MyReader.TextFieldType = FieldType.Delimited
                MyReader.SetDelimiters(",")

                Dim currentRow As String()
                Do While Not MyReader.EndOfData
                    strLine = MyReader.ReadLine()

                    ' A blank line still takes an index, which keeps hours aligned. In a file
                    ' written by DoSave1FileCommon_ByNo, the leading '#' lines take no index, so
                    ' hour h lands in T.Data(h + 1); for example, hour 7 lands in T.Data(8).
                    If strLine.Length < 1 Then
                        IntI += 1
                        Continue Do
                    End If

                    If strLine.Substring(0, 1) = "#" Then
                        ' Header lines are recognised only while IntI is still 0. With several
                        ' leading '#' lines, each one overwrites G_EcoKeeperHeader from index 1,
                        ' so the last of them is what remains.
                        If IntI = 0 Then
                            IntP = 1
                            IntJ = 0
                            ' Fields 1 and 2 of the header are skipped, and fields 3 to 15 go to
                            ' G_EcoKeeperHeader(1 to 13).
                            For IntD = 1 To 15
                                strKey = KspGetField(IntP, strLine)
                                Select Case IntD
                                    Case 1, 2
                                    Case Else
                                        IntJ = IntJ + 1
                                        G_EcoKeeperHeader(IntJ) = strKey
                                End Select
                            Next IntD
                        End If
                    Else
                        IntI = IntI + 1
                        ' Exit Try leaves the Using block, so the parser is still disposed.
                        If IntI > 48 Then Exit Try
                        ' The inner Try lets one bad line be skipped without stopping the read of
                        ' the lines after it.
                        Try
                            IntP = 1
                            IntJ = 0
                            For IntD = 1 To 15
                                strKey = KspGetField(IntP, strLine)
                                ' Once a value has been stored, any later field longer than 10
                                ' characters is skipped without using up a value slot. A "DUMMY"
                                ' field has only 5 characters, so it is kept. Date, time and the
                                ' first value are taken at any length.
                                If IntJ > 0 And strKey.Length > C_POWERMETRDATA_MINIMUMLEN Then
                                    Continue For
                                End If

                                Select Case IntD
                                    Case 1
                                        ' Field 1 goes to YMD and field 2 to HM, and field 3 is
                                        ' dropped without using up a value index.
                                        T.Data(IntI).YMD = strKey
                                        Continue For
                                    Case 2
                                        T.Data(IntI).HM = strKey
                                        Continue For
                                    Case 3
                                        Continue For
                                End Select
                                ' The values that follow are numbered 1, 2, 3 and so on. Only 1 to
                                ' 8 are stored, so any further values on the line are read and
                                ' thrown away.
                                IntJ = IntJ + 1
                                Select Case IntJ
                                    Case 1 To 8
                                        T.Data(IntI).DataValue(IntJ) = strKey
                                End Select
                            Next IntD
                        Catch Ex As Exception
                        End Try

                    End If
                Loop
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' T is initialised before any check, so a missing folder, file or unit leaves it empty.
    ''' Example path for pY 1, pM 2, pD 3: "...\0001\00\00010203.TXT".
    ''' </summary>
    Public Sub DoReadEcoKeeperData(pY As Integer, pM As Integer, pD As Integer, ByRef T As T_EcoKeeperFileData)
        ' Loads one controller day into T from its year folder and "00" subfolder, using channel
        ' 1's configured number only as a check that the controller is set up.
        Dim strYYYYMMDD As String = ""
        Dim LPath As String = ""
        Dim strFPath As String = ""

        Dim i_multiPurpose_No As Integer = 1

        Dim dbg_GOUKINo As Integer

        ' The configured string is turned into an Integer implicitly, which Option Strict Off
        ' permits.
        dbg_GOUKINo = DoGetEcoKeeperGOUKINo(i_multiPurpose_No)

        Call DoInitEcoKeeperDataFileContents(T)
        If dbg_GOUKINo < 0 Then Exit Sub

        LPath = DoMakeEcoKeeperDataFilePath(pY.ToString("0000"))

        If Directory.Exists(LPath) Then
            ' The name is built with zero padding. For example, pY 1, pM 2, pD 3 give
            ' "00010203.TXT".
            strYYYYMMDD = pY.ToString("0000") & pM.ToString("00") & pD.ToString("00") & ".TXT"
            strFPath = LPath & strYYYYMMDD
            If File.Exists(strFPath) Then
                ' T records the path and date only when the file exists, so an empty FPath after
                ' the call means nothing was read.
                T.FPath = strFPath
                T.FName = strYYYYMMDD
                T.YYYY = pY
                T.MM = pM
                T.DD = pD

                Call DoAppDoEvents()
                Call DoReadEcoKeeperFile(T)
                Call DoAppDoEvents()
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' There is no '#' handling here, so comment lines are read as data rows. Only the first two
    ''' values are kept.
    ''' </summary>
    Public Sub DoReadPowerMeterFile(ByRef T As T_PowerMaterFileData)
        ' Reads a meter day file into T. Only the first two values of each row are kept, and the
        ' second value is either the raw reading or, when G_KWH_UseDiffFlag is 1, its change since
        ' the previous row.
        If Not File.Exists(T.FPath) Then Exit Sub
        Dim Records As String
        Dim IntP As Integer
        Dim strKey As String
        Dim IntI As Integer
        Dim IntJ As Integer
        Dim IntD As Integer
        Dim strLine As String
        ' Holds the previous row's raw second value, which is where each difference starts from.
        Dim strPrevKey As String = ""   '前のレコードの積算値

        Try
            IntI = 0    '単にデータ数のカウント

            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(T.FPath,
                                                                               System.Text.Encoding.GetEncoding("Shift_JIS"))
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(",")

                Dim currentRow As String()
                Do While Not MyReader.EndOfData
                    strLine = MyReader.ReadLine()

                    ' Each blank line takes an index, as in DoReadEcoKeeperFile. Because '#' lines
                    ' also count here, a file that starts with two comment lines puts hour 0 in
                    ' T.Data(3).
                    If strLine.Length < 1 Then
                        IntI += 1
                        Continue Do
                    Else
                        IntI = IntI + 1
                        If IntI > 48 Then Exit Try
                        Try
                            IntP = 1
                            IntJ = 0
                            For IntD = 1 To 15
                                strKey = KspGetField(IntP, strLine)
                                ' Same rule as in DoReadEcoKeeperFile: after the first value,
                                ' fields longer than 10 characters are skipped and do not move
                                ' IntJ on.
                                If IntJ > 0 And strKey.Length > C_POWERMETRDATA_MINIMUMLEN Then
                                    Continue For
                                End If

                                Select Case IntD
                                    Case 1
                                        T.Data(IntI).YMD = strKey
                                        Continue For
                                    Case 2
                                        T.Data(IntI).HM = strKey
                                        Continue For
                                    Case 3
                                        Continue For
                                End Select
                                IntJ = IntJ + 1
                                Select Case IntJ
                                    Case 1
                                        T.Data(IntI).DataValue(IntJ) = strKey
                                    Case 2
                                        ' Under the difference mode, each row shows its increase
                                        ' over the previous row, worked out by DoRetDiffStr. For
                                        ' example, "103.0" after "100.5" gives "2.5".
                                        If G_KWH_UseDiffFlag = 1 Then

                                            '前のレコードがない場合は前段が無意味なので抑止
                                            If T.Data(IntI - 1).YMD.Length = 8 Then
                                                T.Data(IntI).DataValue(IntJ) = DoRetDiffStr(strKey, strPrevKey)
                                            Else
                                                T.Data(IntI).DataValue(IntJ) = ""
                                            End If
                                            ' The raw value is kept whether or not a difference
                                            ' was produced, so the next row compares against this
                                            ' reading.
                                            strPrevKey = strKey
                                        Else
                                            T.Data(IntI).DataValue(IntJ) = strKey
                                        End If
                                End Select
                            Next IntD
                        Catch Ex As Exception
                        End Try

                    End If
                Loop

            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only channel 1 of the meter configuration is consulted. An unconfigured meter gives -1, and
    ''' T stays empty.
    ''' </summary>
    Public Sub DoReadPowerMeterData(pY As Integer, pM As Integer, pD As Integer, ByRef T As T_PowerMaterFileData, intNo As Integer)
        ' Loads one day for meter 1 or meter 2 into T from the year folder and the meter's
        ' two-digit subfolder.
        Dim strYYYYMMDD As String = ""
        Dim LPath As String = ""
        Dim strFPath As String = ""
        Dim dbg_GOUKINo As Integer
        Dim i_MultiPuposeNo As Integer = 1

        ' T is emptied before any check, so a caller never sees data left from an earlier day.
        Call DoInitPowerMeterDataFileContents(T)

        '号機取得
        If intNo = 1 Then
            If G_GOUKINumberPM1(i_MultiPuposeNo) <> "" Then
                dbg_GOUKINo = Val(G_GOUKINumberPM1(i_MultiPuposeNo))
            Else
                dbg_GOUKINo = -1
            End If
        ElseIf intNo = 2 Then

            If G_GOUKINumberPM2(i_MultiPuposeNo) <> "" Then
                dbg_GOUKINo = Val(G_GOUKINumberPM2(i_MultiPuposeNo))
            Else
                dbg_GOUKINo = -1
            End If
        Else
            intNo = 0
        End If

        If dbg_GOUKINo >= 0 Then

            ' The same value, intNo, picks both the folder and, through DoReadPowerMeterFile,
            ' nothing else, so meter 1 reads "01" and meter 2 reads "02".
            LPath = DoMakePowerMaterDataFilePath(pY.ToString("0000"), intNo)

            If Directory.Exists(LPath) Then
                strYYYYMMDD = pY.ToString("0000") & pM.ToString("00") & pD.ToString("00") & ".TXT"
                strFPath = LPath & strYYYYMMDD
                If File.Exists(strFPath) Then
                    T.FPath = strFPath
                    T.FName = strYYYYMMDD
                    T.YYYY = pY
                    T.MM = pM
                    T.DD = pD
                    Call DoAppDoEvents()
                    Call DoReadPowerMeterFile(T)
                    Call DoAppDoEvents()
                End If
            Else
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' The controller always uses array and folder 0. A meter unit with no match means nothing is
    ''' written.
    ''' </summary>
    Public Sub DoSave1FileCommon(intType As Integer, sFileName As String, intGOUKINo As Integer)
        ' Turns a type and dbg_GOUKINo into the array number that DoSave1FileCommon_ByNo needs, so
        ' callers never pass a meter number directly.
        Dim dbg_PowerMeterNo As Integer

        If intType = C_FILETYPE_ECOKEEPER Then
            dbg_PowerMeterNo = 0
        Else
            dbg_PowerMeterNo = DoGetPowerMeterNoFromGOUKINo(intGOUKINo)
            If dbg_PowerMeterNo < 1 Then Exit Sub
        End If

        Call DoSave1FileCommon_ByNo(intType, sFileName, dbg_PowerMeterNo)

    End Sub
    ''' <summary>
    ''' The whole day file is rewritten each time: comment lines first, then exactly 24 lines for
    ''' hours 0 to 23. Empty hours are written as blank lines, and slot 24 is never written. For the
    ''' power meter type, any intNo other than 1 writes meter 2.
    ''' </summary>
    Public Sub DoSave1FileCommon_ByNo(intType As Integer, sFileName As String, intNo As Integer)
        ' Rewrites the day file from memory, so what is on disk is always whatever the arrays hold
        ' at that moment. For example, with two comment lines the file has 26 lines.
        Dim IntI As Integer
        Dim IntP As Integer
        Dim c_Fs As String

        Call KSPDoMakeCascadeDir2MakeFile(sFileName)
        Try
            ' Passing False to the StreamWriter overwrites the file rather than appending to it,
            ' so the file always mirrors the arrays in memory.
            Using objFile As StreamWriter = New StreamWriter(sFileName, False, System.Text.Encoding.GetEncoding(G_EncodingFile))
            For IntI = 0 To GC_MAX_HOUR1Day

                ' The comment lines are written once, at the top of the file, before hour 0.
                If IntI = 0 Then
                    If intType = C_FILETYPE_ECOKEEPER Then

                        For IntP = 0 To GC_MAX_COMMENT
                            ' Empty comment entries are skipped, so the file holds only the
                            ' comments that were read, with no blank gaps.
                            If G_EcoKeeperData_Comment(IntP).Length <> 0 Then
                                objFile.WriteLine(G_EcoKeeperData_Comment(IntP))
                            End If
                        Next
                    Else

                        For IntP = 0 To GC_MAX_COMMENT
                            If G_PowerMetrData_Comment(IntP).Length <> 0 Then
                                objFile.WriteLine(G_PowerMetrData_Comment(IntP))
                            End If
                        Next
                    End If
                End If

                If intType = C_FILETYPE_ECOKEEPER Then
                    ' An empty slot is still written as a line, which keeps each hour on a fixed
                    ' line after the comments. The readers depend on that layout.
                    objFile.WriteLine(G_EcoKeeperData_1Day(IntI))
                Else
                    If intNo = 1 Then
                        objFile.WriteLine(G_PowerMetrData_1DayPM1(IntI))
                    Else
                        objFile.WriteLine(G_PowerMetrData_1DayPM2(IntI))
                    End If
                End If
            Next IntI
            objFile.Close()
            End Using

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes G_HourData for hours 0 to 23 with no comment lines, replacing any existing file.
    ''' </summary>
    Public Function DoSaveEcoPowerMeterFile1Day(intYYYY As Integer, intMM As Integer, intDD As Integer, intPowerMeterNo As Integer) As Integer
        ' Writes G_HourData as a meter day file for the given date and meter. For example, year 1,
        ' month 2, day 3 and meter 1 give "...\0001\01\00010203.TXT".
        Dim strYYYY As String
        Dim strMM As String
        Dim strDD As String
        Dim IntI As Integer
        Dim IntP As Integer
        Dim c_Fs As String = ","
        Dim sFileName As String
        Dim sFpath As String
        Dim strYYYYMMDD As String
        Dim strYMD As String

        ''年月日
        strYMD = intYYYY.ToString("0000") & intMM.ToString("00") & intDD.ToString("00")
        strYYYYMMDD = strYMD & ".TXT"
        ' The year folder comes from the first 4 characters of the padded date string, so year 1
        ' gives "0001".
        sFpath = DoMakePowerMaterDataFilePath(strYMD.Substring(0, 4), intPowerMeterNo)
        sFileName = sFpath & strYYYYMMDD

        Call KSPDoMakeCascadeDir2MakeFile(sFileName)

        Try
            Using objFile As StreamWriter = New StreamWriter(sFileName, False, System.Text.Encoding.GetEncoding("shift_jis"))

            For IntI = 0 To GC_MAX_HOUR1Day
                objFile.WriteLine(G_HourData(IntI))
            Next IntI
            objFile.Close()
            End Using

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' For the power meter type, intPowerMeterNo 1 fills meter 1, and any other value fills meter
    ''' 2. For the controller type it is ignored.
    ''' </summary>
    Public Sub DoRead1FileCommon(intType As Integer, sFileName As String, intPowerMeterNo As Integer)
        ' Loads an existing day file back into the in-memory slots and comments. It is called from
        ' DoInit_EcoKeeperSaveFile after the slots have been cleared.
        Dim strInputLine As String
        Dim strHM As String
        Dim strYYYYMMDD As String
        Dim strHH As String
        Dim IntP As Integer
        Dim IntH As Integer
        Dim IntI As Integer
        Dim c_Fs As String = ","


        ' Resetting the count makes the comment entries fill again from index 0.
        If intType = C_FILETYPE_ECOKEEPER Then
            G_EcoKeeperData_CmtCnt = 0
        Else
            G_PowerMetrData_CmtCnt = 0
        End If

        Call KSPDoMakeCascadeDir2MakeFile(sFileName)
        Try
            ' This reads with the system's ANSI code page, while the writer uses G_EncodingFile.
            ' Text outside ASCII round-trips only when that code page is Shift_JIS.
            Using objR As StreamReader = New StreamReader(sFileName, System.Text.Encoding.Default)
            ' Peek returns -1 at end of stream, so the loop reads every remaining line.
            While objR.Peek() >= 0
                strInputLine = objR.ReadLine()

                ' Lines under 10 characters are ignored, so blank hour lines written by the save
                ' routine do not clear a slot. If the file holds a later line for the same hour,
                ' it overwrites the earlier one, which is the opposite of the save path.
                If strInputLine.Length < C_POWERMETRDATA_MINIMUMLEN Then Continue While

                If Mid(strInputLine, 1, 1) <> "#" Then
                    'レコード
                    IntP = 1
                    strYYYYMMDD = KspGetField(IntP, strInputLine)
                    strHM = KspGetField(IntP, strInputLine)

                    ' A time that is not 6 characters gets hour -1, and the range test below then
                    ' drops the line silently.
                    If strHM.Length = 6 Then
                        IntH = Val(strHM.Substring(0, 2))
                    Else
                        IntH = -1
                    End If

                    If IntH >= 0 And IntH <= GC_MAX_HOUR1Day Then
                        ' 時間毎
                        If intType = C_FILETYPE_ECOKEEPER Then
                            '自動ダイアル１
                            G_EcoKeeperData_1Day(IntH) = strInputLine
                        Else
                            If intPowerMeterNo = 1 Then
                                'パワーモニター１
                                G_PowerMetrData_1DayPM1(IntH) = strInputLine
                            Else
                                'パワーモニター２
                                G_PowerMetrData_1DayPM2(IntH) = strInputLine
                            End If
                        End If
                    Else
                        ' 時間外処理
                    End If
                Else
                    ' A '#' line counts as a comment for the given type, whatever its position in
                    ' the file.
                    If intType = C_FILETYPE_ECOKEEPER Then
                        ' At most 5 comment lines are kept, in indexes 0 to 4. Index 5 is only
                        ' ever emptied.
                        If G_EcoKeeperData_CmtCnt < GC_MAX_COMMENT Then
                            G_EcoKeeperData_Comment(G_EcoKeeperData_CmtCnt) = strInputLine
                            G_EcoKeeperData_CmtCnt = G_EcoKeeperData_CmtCnt + 1
                        End If
                    Else
                        If G_PowerMetrData_CmtCnt < GC_MAX_COMMENT Then
                            G_PowerMetrData_Comment(G_PowerMetrData_CmtCnt) = strInputLine
                            G_PowerMetrData_CmtCnt = G_PowerMetrData_CmtCnt + 1
                        End If
                    End If
                End If
            End While
            objR.Close()
            End Using

        Catch ex As Exception
            ' If opening or reading throws, the hour slots for that type or meter are emptied, so
            ' the day starts with no records. Comments already read stay in memory.
            If intType = C_FILETYPE_ECOKEEPER Then
                '当日指定分は無条件に消去
                For IntI = 0 To GC_MAX_HOUR1Day
                    G_EcoKeeperData_1Day(IntI) = ""
                Next
            Else
                'パワーメーター指定分は無条件に消去
                For IntI = 0 To GC_MAX_HOUR1Day
                    If intPowerMeterNo = 1 Then
                        'パワーモニター１
                        G_PowerMetrData_1DayPM1(IntI) = ""
                    Else
                        'パワーモニター２
                        G_PowerMetrData_1DayPM2(IntI) = ""
                    End If
                Next
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Builds the full path of a controller day file. The parts are simply joined, so any
    ''' separators between G_RootDir, G_MyDirName and the year must already be in those two values.
    ''' For example, 1, 2, 3 give "...0001\00\00010203.TXT".
    ''' </summary>
    Public Function DoMakeEcoKeeperDataFileFullPath(intYYYY As Integer, intMM As Integer, intDD As Integer) As String
        Dim strYYYY As String : strYYYY = intYYYY.ToString("0000")
        Dim strMM As String : strMM = intMM.ToString("00")
        Dim strDD As String : strDD = intDD.ToString("00")
        Dim strYYYYMMDD As String = strYYYY & strMM & strDD & ".TXT"
        Dim strNO As String = Format(0, "00")

        DoMakeEcoKeeperDataFileFullPath = G_RootDir & G_MyDirName _
                                       & strYYYY & "\" _
                                       & strNO & "\" _
                                       & strYYYYMMDD

    End Function

    ''' <summary>
    ''' Gives the same layout as the controller path, with the meter number as the subfolder. For
    ''' example, meter 2 on 1, 2, 3 gives "...0001\02\00010203.TXT".
    ''' </summary>
    Public Function DoMakePowerMaterDataFileFullPath(intYYYY As Integer, intMM As Integer, intDD As Integer, intPowerMeterNo As Integer) As String

        Dim strYYYY As String : strYYYY = intYYYY.ToString("0000")
        Dim strMM As String : strMM = intMM.ToString("00")
        Dim strDD As String : strDD = intDD.ToString("00")
        Dim strYYYYMMDD As String = strYYYY & strMM & strDD & ".TXT"
        Dim strNO As String = Format(intPowerMeterNo, "00")

        DoMakePowerMaterDataFileFullPath = G_RootDir & G_MyDirName _
                                       & strYYYY & "\" _
                                       & strNO & "\" _
                                       & strYYYYMMDD

    End Function
    ''' <summary>
    ''' The controller uses folder "00", and the meters use "01" and "02" under the same year
    ''' folder.
    ''' </summary>
    Function DoMakeEcoKeeperDataFilePath(ByVal year As String) As String
        ' Returns the folder only, ending in a backslash, so callers can append a file name
        ' directly.
        DoMakeEcoKeeperDataFilePath = G_RootDir & G_MyDirName _
                                            & year & "\" _
                                            & "00" & "\"
    End Function

    ''' <summary>
    ''' The meter number is zero-padded to two digits, so 2 gives "02".
    ''' </summary>
    Function DoMakePowerMaterDataFilePath(ByVal year As String, intPowerMeterNo As Integer) As String
        ' The year string is used as given, without padding, so callers pass a 4-character year.
        DoMakePowerMaterDataFilePath = G_RootDir & G_MyDirName _
                                            & year & "\" _
                                            & Format(intPowerMeterNo, "00") & "\"
    End Function
    ''' <summary>
    ''' Does the same as DoMakePowerMaterDataFilePath, but takes the year as an integer and pads it
    ''' to 4 digits. For example, 1 gives "0001".
    ''' </summary>
    Function DoMakePowerMaterDataFilePath2(ByVal intYYYY As Integer, intPowerMeterNo As Integer) As String
        Dim year As String
        year = intYYYY.ToString("0000")
        DoMakePowerMaterDataFilePath2 = G_RootDir & G_MyDirName _
                                            & year & "\" _
                                            & Format(intPowerMeterNo, "00") & "\"
    End Function
    ''' <summary>
    ''' The parameter file sits in the application's own directory, so each installation folder has
    ''' its own settings.
    ''' </summary>
    Public Function DoMakeEcoKeeperParameterFileFullPath() As String
        DoMakeEcoKeeperParameterFileFullPath = My.Application.Info.DirectoryPath & "\EcoKeeperParameter.ini"
    End Function

    '-----------------------------------------------------------------
    'パワーメーターの号機取得
    '-----------------------------------------------------------------
    Public Function DoGetPowerMeterNoFromGOUKINo(intGOUKINo As Integer) As Integer
        'パワーモニター
        If Val(G_GOUKINumberPM1(G_CH)) = intGOUKINo Then
            ' Meter 1 is checked first, so if both meters have the same configured number, the
            ' match is always meter 1. Only the channel in G_CH is compared.
            DoGetPowerMeterNoFromGOUKINo = 1
            Exit Function
        End If
        If Val(G_GOUKINumberPM2(G_CH)) = intGOUKINo Then
            DoGetPowerMeterNoFromGOUKINo = 2
            Exit Function
        End If

        ' -1 means no meter matched, and every caller here treats it as "skip the record".
        DoGetPowerMeterNoFromGOUKINo = -1

    End Function

    '-----------------------------------------------------------------
    '自動ダイアルの号機取得
    '-----------------------------------------------------------------
    Public Function DoGetEcoKeeperGOUKINo(intCH As Integer) As Integer

        ' GOUKI
        If G_GOUKINumber(intCH) <> "" Then
            ' The configured string is returned as an Integer through implicit conversion, and -1
            ' stands for an empty entry.
            Return G_GOUKINumber(intCH)
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Works like DoGetEcoKeeperGOUKINo, reading the meter 1 configuration, and
    ''' DoGetPowerMeter2GOUKINo below reads meter 2.
    ''' </summary>
    Public Function DoGetPowerMeter1GOUKINo(intCH As Integer) As Integer
        'パワーモニター１
        If G_GOUKINumberPM1(intCH) <> "" Then
            Return G_GOUKINumberPM1(intCH)
        End If

        Return -1

    End Function

    Public Function DoGetPowerMeter2GOUKINo(intCH As Integer) As Integer
        'パワーモニター２
        If G_GOUKINumberPM2(intCH) <> "" Then
            Return G_GOUKINumberPM2(intCH)
        End If

        Return -1

    End Function

    '-----------------------------------------------------------------
    '差分取得
    '-----------------------------------------------------------------
    Public Function DoRetDiffStr(strValNew As String, strValOld As String) As String

        Dim dblNew As Double
        Dim dblOld As Double
        Dim dblDiff As Double

        ' Val turns text that isn't a number into 0. When the new value is lower, for example new
        ' "5" after old "100", the new value itself is returned, so a counter that starts again
        ' from zero still gives its consumption since the reset.
        dblNew = Val(strValNew)
        dblOld = Val(strValOld)
        Try
            If dblNew >= dblOld Then
                dblDiff = dblNew - dblOld
                Return dblDiff.ToString
            Else
                Return dblNew.ToString
            End If
        Catch Ex As Exception
            Return ""
        End Try

    End Function

    '-----------------------------------------------------------------
    '異常データの正規化（PowerMeter用）
    '-----------------------------------------------------------------
    Public Function DoNormalizeHourData(intYYYY As Integer, intMM As Integer, intDD As Integer, intEcoPowerMeterNo As Integer) As Integer
        ' Fills every empty hour from 0 to 23 with a placeholder line and returns how many it
        ' filled. For example, if hours 3 and 4 are empty, it returns 2. A slot that is Nothing
        ' also counts, because VB string equality treats Nothing as equal to "".
        Dim intCnt As Integer
        Dim intI As Integer
        Dim intM As Integer

        intCnt = 0

        For intI = 0 To GC_MAX_HOUR1Day
            If G_HourData(intI) = "" Then
                intCnt = intCnt + 1
                G_HourData(intI) = DoMakeEcoPowerMeter1HourDataDUMMY(intYYYY, intMM, intDD, intI, intEcoPowerMeterNo)
            End If
        Next
        Return intCnt
    End Function

    '-----------------------------------------------------------------
    '１時間分のデータを生成（PowerMeter用）
    '-----------------------------------------------------------------
    Public Function DoMakeEcoPowerMeter1HourData(intYYYY As Integer, intMM As Integer, intDD As Integer, intHH As Integer, intEcoPowerMeterNo As Integer _
                                        , sKW As String, sKWH As String, dblH1 As Double, dblH2 As Double) As String

        Dim strTARGET As String
        Dim c_Fs As String

        c_Fs = ","
        ' Builds one comma-separated hour line whose time is always on the hour. For example, year
        ' 1, month 2, day 3, hour 7, meter 1, "1.2", "345", 20 and 21.5 give
        ' "00010203,070000,01,1.2,345,20.0,21.5".
        strTARGET = intYYYY.ToString("0000") & intMM.ToString("00") & intDD.ToString("00") & c_Fs _
                  & intHH.ToString("00") & "0000" & c_Fs _
                  & intEcoPowerMeterNo.ToString("00") & c_Fs _
                  & sKW & c_Fs _
                  & sKWH & c_Fs _
                  & dblH1.ToString("0.0") & c_Fs _
                  & dblH2.ToString("0.0")

        DoMakeEcoPowerMeter1HourData = strTARGET

    End Function


    '-----------------------------------------------------------------
    '１時間分のデータを生成（PowerMeter用）(DUMMY)
    '-----------------------------------------------------------------
    Public Function DoMakeEcoPowerMeter1HourDataDUMMY(intYYYY As Integer, intMM As Integer, intDD As Integer, intHH As Integer, intEcoPowerMeterNo As Integer _
                                        ) As String

        Dim strTARGET As String
        Dim c_Fs As String

        c_Fs = ","
        ' Keeps the date, time and meter fields of a real hour line, leaves the four value fields
        ' empty and ends with "DUMMY". For example, year 1, month 2, day 3, hour 7 and meter 1
        ' give "00010203,070000,01,,,,,DUMMY".
        strTARGET = intYYYY.ToString("0000") & intMM.ToString("00") & intDD.ToString("00") & c_Fs _
                  & intHH.ToString("00") & "0000" & c_Fs _
                  & intEcoPowerMeterNo.ToString("00") & c_Fs _
                  & c_Fs _
                  & c_Fs _
                  & c_Fs _
                  & "" & c_Fs _
                  & "DUMMY"

        DoMakeEcoPowerMeter1HourDataDUMMY = strTARGET

    End Function

End Module
