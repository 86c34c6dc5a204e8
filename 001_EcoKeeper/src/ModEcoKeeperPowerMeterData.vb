''' <summary>
''' Turns received text frames into numbers and comma-separated display records for an energy
''' controller and its power meters. DoGetData4TrendDisp takes at most one item from ModQueueDATA
''' and merges its fields into the shared G_DispTableData slots, keyed by date and time, so
''' consecutive frames for the same timestamp build one trend row. DoRetEcoKeeperData decodes
''' fixed-width decimal fields into G_dblEcoKeeperVal and derives action, alarm and parameter values
''' in other shared arrays. The Pana functions decode hex byte pairs into G_dblPanaVal and rebuild
''' little-endian integers with DoConvertDblRegToVal and DoConvertSngRegToVal. The day-data helpers
''' fold every row of a file structure into one summary record through DoMaxStrData or
''' DoApendStrData, chosen per column type.
''' </summary>
Module ModEcoKeeperPowerMeterData

    ''' <summary>
    ''' Separator placed between the output fields of the Pana meter records; the literal ",,," used
    ''' in their short form relies on the same character.
    ''' </summary>
    Const C_ECOPOWERMETER_1DUMMYCOLUMN As String = ","

    ''' <summary>
    ''' Pops one queued frame, merges it into the trend row held in G_DispTableData, then reports
    ''' the row's timestamp and slots 3 to 6 as numbers. Returns 0 when the queue was empty (outputs
    ''' untouched, intChgFlag 0), 2 for a meter frame and 1 for any other frame. intChgFlag becomes
    ''' 1 when a new row was started and 2 when the frame was added to the current row.
    ''' </summary>
    Public Function DoGetData4TrendDisp(ByRef sYYYYMMDD As String, ByRef sHHMM As String, ByRef dblKW1 As Double, ByRef dblKWH1 As Double, _
                                        ByRef dblKW2 As Double, ByRef dblKWH2 As Double, ByRef intChgFlag As Integer) As Integer

        Dim intStartCol1 As Integer
        Dim intEndCol1 As Integer
        Dim intStartCol2 As Integer
        Dim intEndCol2 As Integer

        ' Shared cursor for every KspGetField call below, so fields are taken in order from the
        ' same payload; it is reset to 1 for the frame.
        Dim StartPosi As Integer = 1

        Dim DispTableCol As Integer
        Dim sKOUSEIGYONO As String
        Dim intGOUKINo As Integer
        Dim intPowerMeterNo As Integer

        Dim sRCVBuf As String
        Dim sField As String
        Dim intRET As Integer = 0

        Dim i As Integer

        DoGetData4TrendDisp = 0

        DispTableCol = 0

        ' The body ends with Exit Do, so at most one queued item is processed per call; the While
        ' test only guards against an empty queue.
        Do While ModQueueDATA.DoRetQueueCntDATA > 0
            sRCVBuf = ModQueueDATA.DoGetQueueDATA
            intRET = 1

            ' Drops the 12-character tag at the front, such as #ECOKEEPER##, so field parsing
            ' starts at the payload.
            sKOUSEIGYONO = Mid(sRCVBuf, 13, sRCVBuf.Length - 12)

            StartPosi = 1
            sYYYYMMDD = KSPBAS1.KspGetField(StartPosi, sKOUSEIGYONO)
            ' An 8-character date YYYYMMDD becomes YYYY/MM/DD; a date of any other length is kept
            ' as received.
            If sYYYYMMDD.Length = 8 Then
                sYYYYMMDD = Mid(sYYYYMMDD, 1, 4) & "/" & Mid(sYYYYMMDD, 5, 2) & "/" & Mid(sYYYYMMDD, 7, 2)
            End If

            sHHMM = KSPBAS1.KspGetField(StartPosi, sKOUSEIGYONO)
            ' A 6-character time HHMMSS keeps only hours and minutes, so 123456 becomes 12:34;
            ' seconds are dropped, which makes frames within the same minute compare equal below.
            If sHHMM.Length = 6 Then
                sHHMM = Mid(sHHMM, 1, 2) & ":" & Mid(sHHMM, 3, 2)
            End If

            ' Third field is the unit number used to look up which power meter sent the frame; Val
            ' turns a non-numeric field into 0.
            intGOUKINo = Convert.ToInt32(Val(KSPBAS1.KspGetField(StartPosi, sKOUSEIGYONO)))

            ' An empty slot 1 means no row yet, and a different date or minute means a new row;
            ' both give DispTableCol 1, which clears all 24 slots. An equal timestamp gives 2 and
            ' the frame is merged into the existing row.
            If G_DispTableData(1) = "" Then
                DispTableCol = 1
            ElseIf (sYYYYMMDD <> G_DispTableData(1)) Or (sHHMM <> G_DispTableData(2)) Then
                DispTableCol = 1
            Else
                DispTableCol = 2
            End If

            If DispTableCol = 1 Then

                For i = 1 To 24
                    G_DispTableData(i) = ""
                Next

                G_DispTableData(1) = sYYYYMMDD
                G_DispTableData(2) = sHHMM
            End If

            ' Controller frames fill slots 7 to 14. In every branch a slot is written only while
            ' it is still empty, so the first value received for a timestamp is the one kept.
            If Mid(sRCVBuf, 1, "#ECOKEEPER##".Length) = "#ECOKEEPER##" Then
                If DispTableCol = 1 Or DispTableCol = 2 Then
                    For i = 7 To 14
                        Select Case i
                            Case 7 To 14
                                If G_DispTableData(i) = "" Then
                                    G_DispTableData(i) = KSPBAS1.KspGetField(StartPosi, sKOUSEIGYONO)
                                End If
                        End Select
                    Next
                End If
            ElseIf Mid(sRCVBuf, 1, "#ECOPWMETER#".Length) = "#ECOPWMETER#" Then
                ' Meter frames report 2 so the caller knows slots 3 to 6 may hold new meter
                ' readings.
                intRET = 2

                ' The meter number, not the unit number itself, decides which slot ranges this
                ' frame fills.
                intPowerMeterNo = ModEcoKeeperFile.DoGetPowerMeterNoFromGOUKINo(intGOUKINo)

                If DispTableCol = 1 Or DispTableCol = 2 Then
                    ' Meter 1 owns slots 3-4 and 15-19, meter 2 owns slots 5-6 and 20-24; for any
                    ' other meter number all bounds stay 0 and the tests below skip the frame's
                    ' values.
                    Select Case intPowerMeterNo
                        Case 1
                            intStartCol1 = 3
                            intEndCol1 = 4

                            intStartCol2 = 15
                            intEndCol2 = 19
                        Case 2
                            intStartCol1 = 5
                            intEndCol1 = 6

                            intStartCol2 = 20
                            intEndCol2 = 24
                        Case Else
                            intStartCol1 = 0
                            intEndCol1 = 0

                            intStartCol2 = 0
                            intEndCol2 = 0
                    End Select

                    If intStartCol1 > 0 And intEndCol1 > 0 Then
                        For i = intStartCol1 To intEndCol1
                            ' The field is read before the emptiness test, so the cursor advances
                            ' even when the slot is already filled and later fields stay aligned
                            ' with their slots.
                            sField = KSPBAS1.KspGetField(StartPosi, sKOUSEIGYONO)
                            If G_DispTableData(i) = "" Then
                                G_DispTableData(i) = sField
                            End If
                        Next
                    End If

                    If intStartCol2 > 0 And intEndCol2 > 0 Then
                        For i = intStartCol2 To intEndCol2
                            sField = KSPBAS1.KspGetField(StartPosi, sKOUSEIGYONO)
                            If G_DispTableData(i) = "" Then
                                G_DispTableData(i) = sField
                            End If
                        Next
                    End If
                End If
            ElseIf Mid(sRCVBuf, 1, "#POWERMETER#".Length) = "#POWERMETER#" Then
                ' Shorter meter frame layout: only the two values per meter, slots 3-4 or 5-6, are
                ' taken.
                intRET = 2

                intPowerMeterNo = ModEcoKeeperFile.DoGetPowerMeterNoFromGOUKINo(intGOUKINo)

                If DispTableCol = 1 Or DispTableCol = 2 Then
                    Select Case intPowerMeterNo
                        Case 1
                            intStartCol1 = 3
                            intEndCol1 = 4
                        Case 2
                            intStartCol1 = 5
                            intEndCol1 = 6
                        Case Else
                            intStartCol1 = 0
                            intEndCol1 = 0
                    End Select

                    For i = intStartCol1 To intEndCol1
                        Select Case i
                            ' For an unknown meter the loop runs once with i = 0 and this empty
                            ' arm does nothing, so slot 0 and the timestamp slots 1 and 2 are
                            ' never written here.
                            Case 0, 1, 2
                            Case Else
                                If G_DispTableData(i) = "" Then
                                    G_DispTableData(i) = KSPBAS1.KspGetField(StartPosi, sKOUSEIGYONO)
                                End If
                        End Select
                    Next
                End If
            End If
            Exit Do
        Loop

        ' Slots that were never filled are empty strings, and Val turns them into 0 in the
        ' returned readings.
        If intRET > 0 Then
            sYYYYMMDD = G_DispTableData(1)
            sHHMM = G_DispTableData(2)

            dblKW1 = Val(G_DispTableData(3))
            dblKWH1 = Val(G_DispTableData(4))
            dblKW2 = Val(G_DispTableData(5))
            dblKWH2 = Val(G_DispTableData(6))

            intChgFlag = DispTableCol
        Else
            intChgFlag = DispTableCol
        End If

        DoGetData4TrendDisp = intRET
    End Function

    ''' <summary>
    ''' Returns column Type of a record as a number; Val reads leading digits, so 12.5kW gives 12.5
    ''' and non-numeric text gives 0, and any exception, for example an index outside DataValue,
    ''' also yields 0.
    ''' </summary>
    Public Function DoGetEcoKeeperDataValue(ByVal T As T_EcoKeeperData, ByVal Type As Integer) As Double

        Dim ret As Double

        Try
            ret = Val(T.DataValue(Type))
        Catch ex As Exception
            ret = 0.0
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Folds every row of src into dist column by column: IsPowData columns go through
    ''' DoMaxStrData, SmPowData and NoSelect columns through DoApendStrData, and a column of any
    ''' other type keeps its dist value. dist is ByRef and is combined with its current contents, so
    ''' the caller must initialise it and repeated calls accumulate across files.
    ''' </summary>
    Public Sub DoApendEcoKeeperDayData1(ByRef dist As T_EcoKeeperData, ByVal src As T_EcoKeeperFileData)

        Dim i As Integer
        Dim j As Integer

        ' Rows run from 1 to GC_EcoKeeperFile_RowMax and columns from 1 to
        ' GC_EcoKeeperData_ColMax; index 0 is not touched.
        For i = 1 To GC_EcoKeeperFile_RowMax
            For j = 1 To GC_EcoKeeperData_ColMax
                Select Case G_EcoKeeperDataType(j)
                    Case ModEcoKeeperMain.EcoKeeperDataType.IsPowData
                        dist.DataValue(j) = ModEcoKeeperMain.DoMaxStrData(dist.DataValue(j), src.Data(i).DataValue(j)).ToString
                    Case ModEcoKeeperMain.EcoKeeperDataType.SmPowData
                        dist.DataValue(j) = ModEcoKeeperMain.DoApendStrData(dist.DataValue(j), src.Data(i).DataValue(j)).ToString
                    Case ModEcoKeeperMain.EcoKeeperDataType.NoSelect
                        dist.DataValue(j) = ModEcoKeeperMain.DoApendStrData(dist.DataValue(j), src.Data(i).DataValue(j)).ToString
                End Select
            Next
        Next

    End Sub

    ''' <summary>
    ''' Same folding as DoApendEcoKeeperDayData1 but for the single column ColNo, with the combining
    ''' rule taken from iType instead of G_EcoKeeperDataType.
    ''' </summary>
    Public Sub DoApendEcoKeeperDayData(ByRef dist As T_EcoKeeperData, ByVal src As T_EcoKeeperFileData, ByVal ColNo As Integer, ByVal iType As EcoKeeperDataType)

        Dim i As Integer

        For i = 1 To GC_EcoKeeperFile_RowMax
            Select Case iType
                Case ModEcoKeeperMain.EcoKeeperDataType.IsPowData
                    dist.DataValue(ColNo) = ModEcoKeeperMain.DoMaxStrData(dist.DataValue(ColNo), src.Data(i).DataValue(ColNo)).ToString
                Case ModEcoKeeperMain.EcoKeeperDataType.SmPowData
                    dist.DataValue(ColNo) = ModEcoKeeperMain.DoApendStrData(dist.DataValue(ColNo), src.Data(i).DataValue(ColNo)).ToString
                Case ModEcoKeeperMain.EcoKeeperDataType.NoSelect
                    dist.DataValue(ColNo) = ModEcoKeeperMain.DoApendStrData(dist.DataValue(ColNo), src.Data(i).DataValue(ColNo)).ToString
            End Select
        Next


    End Sub

    ''' <summary>
    ''' Power-meter counterpart of DoGetEcoKeeperDataValue: Val of column Type, or 0 if the access
    ''' throws.
    ''' </summary>
    Public Function DoGetPowerMeterDataValue(ByVal T As T_PowerMaterData, ByVal Type As Integer) As Double

        Dim ret As Double

        Try
            ret = Val(T.DataValue(Type))
        Catch ex As Exception
            ret = 0.0
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Folds column ColNum of each source row, 1 to GC_PowerMaterFile_RowMax, into column distCol
    ''' of dist, so source and summary may use different column positions; the rule follows iType as
    ''' in the EcoKeeper helpers, and other types leave dist unchanged.
    ''' </summary>
    Public Sub DoApendPowerMeterDayData(ByRef dist As T_PowerMaterData, ByVal distCol As Integer, ByVal src As T_PowerMaterFileData, ByVal ColNum As Integer, ByVal iType As EcoKeeperDataType)

        Dim hCnt As Integer


        For hCnt = 1 To GC_PowerMaterFile_RowMax
            Select Case iType
                Case ModEcoKeeperMain.EcoKeeperDataType.IsPowData
                    dist.DataValue(distCol) = ModEcoKeeperMain.DoMaxStrData(dist.DataValue(distCol), src.Data(hCnt).DataValue(ColNum)).ToString
                Case ModEcoKeeperMain.EcoKeeperDataType.SmPowData
                    dist.DataValue(distCol) = ModEcoKeeperMain.DoApendStrData(dist.DataValue(distCol), src.Data(hCnt).DataValue(ColNum)).ToString
                Case ModEcoKeeperMain.EcoKeeperDataType.NoSelect
                    dist.DataValue(distCol) = ModEcoKeeperMain.DoApendStrData(dist.DataValue(distCol), src.Data(hCnt).DataValue(ColNum)).ToString
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Decodes a controller frame into shared arrays and returns a record of the two-digit count,
    ''' 24 scaled or integer values from G_dblEcoKeeperVal, then the raw payload from character 23
    ''' on. Returns an empty string when the frame is shorter than 30 characters, after the value
    ''' and alarm arrays have already been cleared.
    ''' </summary>
    Public Function DoRetEcoKeeperData(ByVal sRcv As String) As String

        Dim i As Integer
        Dim iPos As Integer
        Dim iBufCnt As Integer

        Dim ret_500 As Double

        Dim ret_kw As Double
        Dim ret_kwh As String

        Dim ret_kw1 As String
        Dim ret_kwh1 As String

        ' The first two characters carry the frame count; Val makes a non-numeric count 0.
        iBufCnt = CInt(Val(Mid$(sRcv, 1, 2)))


        ' Clearing runs before the length checks, so a rejected frame leaves zeros and no alarms
        ' behind. Index 0 is not cleared here, but the loop below always writes it because an
        ' accepted frame holds at least two fields.
        For i = 1 To 62
            G_dblEcoKeeperVal(i) = 0
        Next

        For i = 1 To 12
            G_EcoKeperAlarm(i) = 0
        Next

        ' The payload starts at character 23 (1-based), offset 22; 30 characters are needed,
        ' enough for two 4-character fields.
        iPos = 23 - 1
        If (sRcv.Length < iPos) Then
            Return ""
        End If

        If (sRcv.Length < iPos + 8) Then
            Return ""
        End If

        G_intEcoKeeperCnt = 0

        ' Each value is 4 decimal characters, so 0123 gives 123, stored from index 0; at most 62
        ' are taken and a trailing piece shorter than 4 characters is ignored. Indexes past what
        ' the frame holds keep the 0 set above.
        Do While ((sRcv.Length >= (iPos + 4)) And (G_intEcoKeeperCnt < 62))
            G_dblEcoKeeperVal(G_intEcoKeeperCnt) = Val(Mid(sRcv, iPos + 1, 4))
            G_intEcoKeeperCnt = G_intEcoKeeperCnt + 1
            iPos = iPos + 4
        Loop

        ' Values 10 and 40 become the action states of the two channels; slots 3 and 4 are always
        ' 0 here.
        G_EcoKeeperAction(1) = CInt(G_dblEcoKeeperVal(10))
        G_EcoKeeperAction(2) = CInt(G_dblEcoKeeperVal(40))
        G_EcoKeeperAction(3) = 0
        G_EcoKeeperAction(4) = 0

        ' The status code in value 9 sets one alarm flag: codes 1, 2, 3, 4, 8 and 9 map to alarm
        ' slots 3, 4, 11, 5, 1 and 2; any other code sets none.
        Select Case CInt(G_dblEcoKeeperVal(9))
            Case 1
                G_EcoKeperAlarm(3) = 1
            Case 2
                G_EcoKeperAlarm(4) = 1
            Case 3
                G_EcoKeperAlarm(11) = 1
            Case 4
                G_EcoKeperAlarm(5) = 1
            Case 8
                G_EcoKeperAlarm(1) = 1
            Case 9
                G_EcoKeperAlarm(2) = 1
        End Select

        ' Value 39 is the second channel's status: codes 1 to 4 map to alarm slots 7, 8, 12 and 9.
        ' Alarm slots 6 and 10 are never set by this function.
        Select Case CInt(G_dblEcoKeeperVal(39))
            Case 1
                G_EcoKeperAlarm(7) = 1
            Case 2
                G_EcoKeperAlarm(8) = 1
            Case 3
                G_EcoKeperAlarm(12) = 1
            Case 4
                G_EcoKeperAlarm(9) = 1
        End Select


        ' Parameters are copied in display units: values 0, 1, 30 and 31 are tenths (raw 253 gives
        ' 25.3), values 3 and 33 are used unchanged.
        G_EcoKeeperParaVal(1) = G_dblEcoKeeperVal(0) * 0.1
        G_EcoKeeperParaVal(2) = G_dblEcoKeeperVal(1) * 0.1
        G_EcoKeeperParaVal(3) = G_dblEcoKeeperVal(3)
        G_EcoKeeperParaVal(4) = G_dblEcoKeeperVal(30) * 0.1
        G_EcoKeeperParaVal(5) = G_dblEcoKeeperVal(31) * 0.1
        G_EcoKeeperParaVal(6) = G_dblEcoKeeperVal(33)

        ' The parameters above must be filled before this feedback call, which runs only while a
        ' status request is pending.
        If G_EcoKeeperStatusReqFlg = 1 Then
            ModEcoKeeperParameter.DoFeedBackEcoKeeperData2Param()
        End If

        ' G_Para4 picks the decimal places for values 11 and 41: settings 1, 2 or 3 divide by 10,
        ' 100 or 1000 and format with that many decimals, any other setting divides by 1 and shows
        ' whole numbers. With G_Para4 = 2, raw 1234 becomes 12.34.
        ret_500 = 1.0#
        ret_kw1 = "0"
        Select Case ModEcoKeeperMain.G_Para4
            Case 1
                ret_500 = 10.0#
                ret_kw1 = "0.0"
            Case 2
                ret_500 = 100.0#
                ret_kw1 = "0.00"
            Case 3
                ret_500 = 1000.0#
                ret_kw1 = "0.000"
        End Select

        ret_kw = G_dblEcoKeeperVal(11) / ret_500
        ret_kwh1 = ret_kw.ToString(ret_kw1)

        ret_kw = G_dblEcoKeeperVal(41) / ret_500
        ret_kwh = ret_kw.ToString(ret_kw1)

        ' Field order: count; values 5-7 in tenths; scaled value 11; values 35-37 in tenths;
        ' scaled value 41; values 0-1 in tenths; values 2, 3, 4, 8, 9, 10 as integers; values
        ' 30-31 in tenths; values 32, 33, 34, 38, 39, 40 as integers; then the unparsed payload.
        ' Positions are fixed, so adding or moving a field shifts every later one.
        DoRetEcoKeeperData = Format(iBufCnt, "00") & "," & _
        Format((G_dblEcoKeeperVal(5) / 10.0#), "0.0") & "," & _
        Format((G_dblEcoKeeperVal(6) / 10.0#), "0.0") & "," & _
        Format((G_dblEcoKeeperVal(7) / 10.0#), "0.0") & "," & _
        ret_kwh1.ToString & "," & _
        Format((G_dblEcoKeeperVal(35) / 10.0#), "0.0") & "," & _
        Format((G_dblEcoKeeperVal(36) / 10.0#), "0.0") & "," & _
         Format((G_dblEcoKeeperVal(37) / 10.0#), "0.0") & "," & _
         ret_kwh.ToString & "," & _
        Format((G_dblEcoKeeperVal(0) / 10.0#), "0.0") & "," & _
        Format((G_dblEcoKeeperVal(1) / 10.0#), "0.0") & "," & _
        Format((G_dblEcoKeeperVal(2)), "0") & "," & _
         Format((G_dblEcoKeeperVal(3)), "0") & "," & _
         Format((G_dblEcoKeeperVal(4)), "0") & "," & _
          Format((G_dblEcoKeeperVal(8)), "0") & "," & _
         Format((G_dblEcoKeeperVal(9)), "0") & "," & _
         Format((G_dblEcoKeeperVal(10)), "0") & "," & _
         Format((G_dblEcoKeeperVal(30) / 10.0#), "0.0") & "," & _
         Format((G_dblEcoKeeperVal(31) / 10.0#), "0.0") & "," & _
         Format((G_dblEcoKeeperVal(32)), "0") & "," & _
         Format((G_dblEcoKeeperVal(33)), "0") & "," & _
         Format((G_dblEcoKeeperVal(34)), "0") & "," & _
          Format((G_dblEcoKeeperVal(38)), "0") & "," & _
         Format((G_dblEcoKeeperVal(39)), "0") & "," & _
         Format((G_dblEcoKeeperVal(40)), "0") & "," & _
         Mid$(sRcv, 23, sRcv.Length - 22)

    End Function

    ''' <summary>
    ''' Decodes a Pana meter frame of hex byte pairs and returns the count, five readings and, when
    ''' G_EcoPowerMeterDataNumFlag is set, two more, followed by the whole input. Returns an empty
    ''' string if the frame is too short or its blocks carry different counts.
    ''' </summary>
    Public Function DoRetPanaPowerMeterData(ByVal sQueueData As String) As String
        Dim iBufCnt As Integer
        Dim iRcvCnt As Integer

        Dim iPos As Integer

        Dim ret_kw3 As Double = 0.0
        Dim ret_kwh As Double = 0.0
        Dim ret_kwh3 As Double = 0.0

        Dim ret_kw As Double
        Dim ret_kw1 As Double
        Dim ret_kwh1 As Double

        Dim ret_kw2 As Double

        Dim iNonDataNumStart As Integer

        Dim iBlock2Len As Integer
        Dim iBlock2Start As Integer

        Dim iBlock3Cnt As Integer

        ret_kw1 = 0.0
        ret_kwh1 = 0.0

        iBlock3Cnt = 0

        iNonDataNumStart = 0

        ' Block 2 starts at zero-based offset 47 and is 15 characters long; with the flag set,
        ' block 3 follows at offset 62 and 23 extra characters are required, so the minimum length
        ' is 62 without the flag and 85 with it.
        iBlock2Start = 47
        iBlock2Len = 15

        If ModEcoKeeperMain.G_EcoPowerMeterDataNumFlag <> 0 Then
            iNonDataNumStart = 23
        Else
            iNonDataNumStart = 0
        End If

        If sQueueData.Length < (iBlock2Start + iBlock2Len + iNonDataNumStart) Then
            Return ""
        End If

        ' The count at offset 0 must equal the count at the start of block 2, and of block 3 when
        ' present, so blocks from different exchanges are rejected.
        iBufCnt = Convert.ToInt32(Val(sQueueData.Substring(0, 2)))
        iRcvCnt = Convert.ToInt32(Val(sQueueData.Substring(iBlock2Start, 2)))
        If iBufCnt <> iRcvCnt Then
            Return ""
        End If

        If ModEcoKeeperMain.G_EcoPowerMeterDataNumFlag <> 0 Then
            iBlock3Cnt = Convert.ToInt32(Val(sQueueData.Substring(iBlock2Start + iBlock2Len, 2)))
            If iBufCnt <> iBlock3Cnt Then
                Return ""
            End If
        End If

        ' G_intPanaCnt is reset and each byte read is appended to G_dblPanaVal from index 1,
        ' ending at 12 without the flag and 20 with it; each conversion takes the last two or four
        ' entries.
        G_intPanaCnt = 0

        ' Bytes are two hex characters each, read with Val("&H" & pair), so FF gives 255. The four
        ' bytes at offsets 5, 7, 9 and 11 form one 32-bit value, lowest byte first.
        iPos = 5
        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        ret_kw2 = DoConvertDblRegToVal(
            G_dblPanaVal(G_intPanaCnt - 3),
            G_dblPanaVal(G_intPanaCnt - 2),
            G_dblPanaVal(G_intPanaCnt - 1),
            G_dblPanaVal(G_intPanaCnt - 0))

        ' Value in hundredths: bytes 10 27 00 00 give 10000, so 100.00.
        ret_kw2 = ret_kw2 * 0.01

        ' Skips 22 characters, so the next byte is read at offset 33; the characters from 13 to 32
        ' are not used.
        iPos = iPos + 4
        iPos = iPos + 4
        iPos = iPos + 4
        iPos = iPos + 4
        iPos = iPos + 4
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        ret_kw3 = DoConvertSngRegToVal(
            G_dblPanaVal(G_intPanaCnt - 1),
            G_dblPanaVal(G_intPanaCnt - 0))

        ' Bytes at 33 and 35 form a 16-bit value in tenths, e.g. E8 03 gives 1000 and so 100.0;
        ' the pairs at 37/39 and 41/43 below are decoded the same way.
        ret_kw3 = ret_kw3 * 0.1


        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        ret_kwh = DoConvertSngRegToVal(
            G_dblPanaVal(G_intPanaCnt - 1),
            G_dblPanaVal(G_intPanaCnt - 0))

        ret_kwh = ret_kwh * 0.1

        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        ret_kwh3 = DoConvertSngRegToVal(
            G_dblPanaVal(G_intPanaCnt - 1),
            G_dblPanaVal(G_intPanaCnt - 0))

        ret_kwh3 = ret_kwh3 * 0.1

        ' Jumps into block 2: offset 52 lies five characters past its start, and the bytes at 52,
        ' 54, 56 and 58 form another 32-bit value in hundredths.
        iPos = iBlock2Start + 6 - 1

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        iPos = iPos + 2
        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        iPos = iPos + 2
        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        iPos = iPos + 2
        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        ret_kw = DoConvertDblRegToVal(
            G_dblPanaVal(G_intPanaCnt - 3),
            G_dblPanaVal(G_intPanaCnt - 2),
            G_dblPanaVal(G_intPanaCnt - 1),
            G_dblPanaVal(G_intPanaCnt - 0))

        ret_kw = ret_kw * 0.01

        ' Without the flag block 3 is not read, ret_kw1 and ret_kwh1 stay 0 and are left out of
        ' the record.
        If ModEcoKeeperMain.G_EcoPowerMeterDataNumFlag <> 0 Then
            ' Block 3 values start at offset 67: eight bytes from 67 to 81 give two 32-bit values
            ' in tenths, and the last pair occupies offsets 81 and 82, inside the 85-character
            ' minimum.
            iPos = iBlock2Start + iBlock2Len + 6 - 1


            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

            iPos = iPos + 2
            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

            iPos = iPos + 2
            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

            iPos = iPos + 2
            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

            ret_kw1 = DoConvertDblRegToVal(
                G_dblPanaVal(G_intPanaCnt - 3),
                G_dblPanaVal(G_intPanaCnt - 2),
                G_dblPanaVal(G_intPanaCnt - 1),
                G_dblPanaVal(G_intPanaCnt - 0))

            ret_kw1 = ret_kw1 * 0.1

            iPos = iPos + 2
            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

            iPos = iPos + 2
            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

            iPos = iPos + 2
            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

            iPos = iPos + 2
            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

            ret_kwh1 = DoConvertDblRegToVal(
                G_dblPanaVal(G_intPanaCnt - 3),
                G_dblPanaVal(G_intPanaCnt - 2),
                G_dblPanaVal(G_intPanaCnt - 1),
                G_dblPanaVal(G_intPanaCnt - 0))

            ret_kwh1 = ret_kwh1 * 0.1

            ' The whole input frame, header included, is appended after the parsed values.
            DoRetPanaPowerMeterData = iBufCnt.ToString("00") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw.ToString("0.00") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw2.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw3.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kwh.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kwh3.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw1.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kwh1.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        sQueueData.Substring(0, sQueueData.Length)

        Else

            ' The ",,," writes two empty fields in place of ret_kw1 and ret_kwh1, so both forms
            ' have nine comma-separated parts and the raw frame stays in the same position.
            DoRetPanaPowerMeterData = iBufCnt.ToString("00") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw.ToString("0.00") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw2.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw3.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kwh.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kwh3.ToString("0.0") & _
                                                        ",,," & _
                                                        sQueueData.Substring(0, sQueueData.Length)

        End If

        Return DoRetPanaPowerMeterData
    End Function

    ''' <summary>
    ''' Decoder for a shorter frame layout: block 2 starts at offset 19, so the minimum length is
    ''' 34, or 57 when the flag adds a third block at offset 34. Same count checks and empty-string
    ''' result as DoRetPanaPowerMeterData.
    ''' </summary>
    Public Function DoRetPanaPowerMeterDataOLD(ByVal sQueueData As String) As String
        Dim iBufCnt As Integer
        Dim iRcvCnt As Integer

        Dim iPos As Integer

        Dim ret_kw As Double
        Dim ret_kwh As Double
        Dim ret_kw1 As Double
        Dim ret_kwh1 As Double

        Dim iNonDataNumStart As Integer

        Dim iBlock2Len As Integer
        Dim iBlock2Start As Integer

        Dim iBlock3Cnt As Integer

        ret_kw1 = 0.0
        ret_kwh1 = 0.0

        iBlock3Cnt = 0

        iNonDataNumStart = 0

        iBlock2Start = 19
        iBlock2Len = 15

        If ModEcoKeeperMain.G_EcoPowerMeterDataNumFlag <> 0 Then
            iNonDataNumStart = 23
        Else
            iNonDataNumStart = 0
        End If

        If sQueueData.Length < (iBlock2Start + iBlock2Len + iNonDataNumStart) Then
            Return ""
        End If

        iBufCnt = Convert.ToInt32(Val(sQueueData.Substring(0, 2)))
        iRcvCnt = Convert.ToInt32(Val(sQueueData.Substring(iBlock2Start, 2)))
        If iBufCnt <> iRcvCnt Then
            Return ""
        End If

        If ModEcoKeeperMain.G_EcoPowerMeterDataNumFlag <> 0 Then
            iBlock3Cnt = Convert.ToInt32(Val(sQueueData.Substring(iBlock2Start + iBlock2Len, 2)))
            If iBufCnt <> iBlock3Cnt Then
                Return ""
            End If
        End If

        G_intPanaCnt = 0

        iPos = 5
        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        ' Fixed indexes 1 to 4 match the bytes just read because G_intPanaCnt was reset to 0; the
        ' value is in hundredths.
        ret_kw = DoConvertDblRegToVal(
            G_dblPanaVal(1),
            G_dblPanaVal(2),
            G_dblPanaVal(3),
            G_dblPanaVal(4))

        ret_kw = ret_kw * 0.01

        ' Block 2 value: four bytes at offsets 24, 26, 28 and 30, also in hundredths.
        iPos = iBlock2Start + 6 - 1

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
        iPos = iPos + 2

        G_intPanaCnt = G_intPanaCnt + 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

        ret_kwh = DoConvertDblRegToVal(
            G_dblPanaVal(5),
            G_dblPanaVal(6),
            G_dblPanaVal(7),
            G_dblPanaVal(8))

        ret_kwh = ret_kwh * 0.01

        If ModEcoKeeperMain.G_EcoPowerMeterDataNumFlag <> 0 Then
            ' Eight bytes from offset 39 to 53: indexes 9-12 form the first value and 13-16 the
            ' second, both in tenths.
            iPos = iBlock2Start + iBlock2Len + 6 - 1


            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
            iPos = iPos + 2
            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
            iPos = iPos + 2

            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
            iPos = iPos + 2

            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
            iPos = iPos + 2

            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
            iPos = iPos + 2

            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
            iPos = iPos + 2

            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))
            iPos = iPos + 2

            G_intPanaCnt = G_intPanaCnt + 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sQueueData.Substring(iPos, 2))

            ret_kw1 = DoConvertDblRegToVal(
                G_dblPanaVal(9),
                G_dblPanaVal(10),
                G_dblPanaVal(11),
                G_dblPanaVal(12))

            ret_kw1 = ret_kw1 * 0.1

            ret_kwh1 = DoConvertDblRegToVal(
                G_dblPanaVal(13),
                G_dblPanaVal(14),
                G_dblPanaVal(15),
                G_dblPanaVal(16))

            ret_kwh1 = ret_kwh1 * 0.1

            ' The block 2 value is written first with two decimals and the offset-5 value second
            ' with one decimal; the short form's ",,," gives six comma-separated parts in both
            ' cases, keeping the raw frame last.
            DoRetPanaPowerMeterDataOLD = iBufCnt.ToString("00") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kwh.ToString("0.00") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw1.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kwh1.ToString("0.0") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        sQueueData.Substring(0, sQueueData.Length)
        Else

            DoRetPanaPowerMeterDataOLD = iBufCnt.ToString("00") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kwh.ToString("0.00") & C_ECOPOWERMETER_1DUMMYCOLUMN & _
                                                        ret_kw.ToString("0.0") & _
                                                        ",,," & _
                                                        sQueueData.Substring(0, sQueueData.Length)

        End If

        Return DoRetPanaPowerMeterDataOLD
    End Function

    ''' <summary>
    ''' Rebuilds an unsigned 32-bit value from four bytes given lowest first: dblVal4*2^24 +
    ''' dblVal3*2^16 + dblVal2*256 + dblVal1. Bytes 01 00 00 00 give 1, bytes 00 00 00 01 give
    ''' 16777216, and byte inputs of 0-255 stay exact up to 4294967295.
    ''' </summary>
    Public Function DoConvertDblRegToVal(ByVal dblVal1 As Double, ByVal dblVal2 As Double, ByVal dblVal3 As Double, ByVal dblVal4 As Double) As Double
        Dim exist As Double

        exist = dblVal4
        exist = (exist * 256.0#) + dblVal3
        exist = (exist * 256.0#) + dblVal2
        exist = (exist * 256.0#) + dblVal1

        Return exist
    End Function

    ''' <summary>
    ''' Two-byte version, low byte first: dblVal2*256 + dblVal1, so hex bytes 34 12 give 0x1234 =
    ''' 4660.
    ''' </summary>
    Public Function DoConvertSngRegToVal(ByVal dblVal1 As Double, ByVal dblVal2 As Double) As Double
        Dim exist As Double

        exist = dblVal2
        exist = (exist * 256.0#) + dblVal1

        Return exist
    End Function

End Module
