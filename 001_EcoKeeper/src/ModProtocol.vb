' Turns bytes arriving from serial devices into frames and hands each finished frame to
' EcoKeeperPrj_PutData, tagged #POWERMETER#, #ECOKEEPER## or #ECOPWMETER#. DoProtocol_Rcv1Proc is
' the byte entry point. A '%' byte starts a MEWTOCOL frame kept in the byte buffers here, while
' STX and '@' frames, and every phase below 201, go to DoRcv1ProcCommon, which builds text in
' G_Rcv. G_Protocol_Phase is the shared state that decides how the next byte is read, and both
' functions return it. Checked MEWTOCOL responses are appended to a save buffer until
' DoProtocol_IsPowerMeterCmdEnd reports the sequence done; the combined text is then published and
' DoProtocol_ClearProc resets everything. Failed STX and '@' frames are still published with a
' $$$$$$$$$$$$ marker, while failed MEWTOCOL frames are only logged and leave the phase at
' GC_Protocol_Phase_ERR.
Option Explicit On
Option Strict On

Module ModProtocol
    ''' <summary>
    ''' Phases 2 and 3 belong to STX frames, 102 to '@' frames and 201 to '%' frames.
    ''' DoProtocol_Rcv1Proc sends every phase below 201 to DoRcv1ProcCommon, so any new text-frame
    ''' phase must stay below 201.
    ''' </summary>
    Public Const GC_Protocol_Phase_IDLE As Integer = 0

    Public Const GC_Protocol_Phase_PWMETER_WAITETX As Integer = 2
    Public Const GC_Protocol_Phase_PWMETER_WAITBCC As Integer = 3

    Public Const GC_Protocol_Phase_ECOKPER_WAITCR As Integer = 102

    Public Const GC_Protocol_Phase_PANAWAITTERM As Integer = 201

    ''' <summary>
    ''' ERR and END are set only by DoProtocol_Rcv1Proc; in either phase every byte is ignored until
    ''' a '%', STX or '@' byte starts a new frame.
    ''' </summary>
    Public Const GC_Protocol_Phase_ERR As Integer = 9998
    Public Const GC_Protocol_Phase_END As Integer = 9999

    ''' <summary>
    ''' Upper bounds of the address arrays below; the CmdEnd checks also cap the send pointers with
    ''' them.
    ''' </summary>
    Public Const GC_ECOKEEPER_NUMADR As Integer = 3
    Public Const GC_PWMETER_NUMADR As Integer = 4

    Public Const GC_ECOKEEPERACTIONMAX As Integer = 4
    Public G_EcoKeeperActBackColor_ON As System.Drawing.Color
    Public G_EcoKeeperActBackColor_OF As System.Drawing.Color
    Public G_EcoKeeperActBackColor_ON2 As System.Drawing.Color
    Public G_EcoKeeperActForeColor_ON As System.Drawing.Color
    Public G_EcoKeeperActForeColor_OF As System.Drawing.Color


    Public Const GC_ECOKPERALARMMAX As Integer = 12

    Public Const GC_ECOKPERALARM_OF As Integer = 0
    Public Const GC_ECOKPERALARM_ON As Integer = 1

    Public G_EcoKeeperAlmBackColor_ON As System.Drawing.Color
    Public G_EcoKeeperAlmBackColor_OF As System.Drawing.Color

    '#############################################################################################
    Public G_Protocol_Phase As Integer = 0
    Public G_Protocol_ErrFlag As Integer = 0

    Public G_EcoKeeper_StartAdr(GC_ECOKEEPER_NUMADR) As Integer
    Public G_EcoKeeper_DataLeng(GC_ECOKEEPER_NUMADR) As Integer
    Public G_EcoKeeper_NumAdr As Integer = 0
    Public G_EcoKeeperSndPnt As Integer = 0

    Public G_PowerMeter_Select As Integer = 0

    Public G_PowerMeter_StartAdr(GC_PWMETER_NUMADR) As Integer
    Public G_PowerMeter_DataLeng(GC_PWMETER_NUMADR) As Integer
    Public G_PWMeter_NumAdr As Integer = 0
    Public G_PowrMeterSndPnt As Integer = 0

    '  Eco計測表情報
    '---------------------------------------------------
    Public G_EcoKeeperAction(GC_ECOKEEPERACTIONMAX) As Integer
    Public G_EcoKeperAlarm(GC_ECOKPERALARMMAX) As Integer
    Public G_EcoKeeperParaVal(6) As Double
    Public G_EcoKeeperStatusReqFlg As Integer = 0

    ''' <summary>
    ''' Each stored value spans 4 characters of a response: DoPanaPowerMeter_StoreData steps by this
    ''' amount, and a response's data length must be a multiple of it.
    ''' </summary>
    Private Const C_ECOPOWERMETER_1WORDLEN As Integer = 4
    Public Const GC_ECOPOWERMETER_MAXDT As Integer = 4
    ''' <summary>
    ''' Saved response text shorter than this is logged as a length error and is not published.
    ''' </summary>
    Public Const GC_ECOPOWERMETER_MINDATALEN As Integer = 30       '2016.07.02
    ''' <summary>
    ''' Multiplier for the high part when two 16-bit readings are combined into one value.
    ''' </summary>
    Private Const C_16BITSVAL As Double = 65536

    ''' <summary>
    ''' Offset from the position read as a value's low part to the position read as its high part.
    ''' </summary>
    Private Const C_ECOPOWERMETER_RESLOC As Integer = 2


    '#############################################################################################
    Public GC_Protocol_MEWTOCOL_MaxRcvData As Integer = 1024
    ''' <summary>
    ''' Bytes of the current '%' frame after the '%' itself, with the CR not included. Index 2 must
    ''' hold '$' for the frame to be accepted, and writes stop at index 1023.
    ''' </summary>
    Public G_Protocol_MEWTOCOLRcvData(GC_Protocol_MEWTOCOL_MaxRcvData) As Byte
    Public G_Protocol_MEWTOCOLRcvDataCnt As Integer = 0

    ''' <summary>
    ''' Holds accepted frames back to back across a command sequence; DoProtocol_ClearProc2 leaves
    ''' it alone, and only DoProtocol_ClearProc3 empties it.
    ''' </summary>
    Public G_Protocol_MEWTOCOLSavData(GC_Protocol_MEWTOCOL_MaxRcvData) As Byte
    Public G_Protocol_MEWTOCOLSavDataCnt As Integer = 0

    ''' <summary>
    ''' Running BCC, zeroed at each '%' and fed by DoCalcMEWTOCOLBCC and DoCalcMEWTOCOLBCCAll, then
    ''' compared with the value read from the frame's last two bytes.
    ''' </summary>
    Public G_Protocol_MEWTOCOL_BCC As Integer = 0

    ''''''''''''''''' Pana Data '''''''''''''''''''
    Public G_EcoPowerMeter(4) As Double                             '2016.7.28 CHG
    ''' <summary>
    ''' This counter is raised before the bound test, so it ends above GC_ECOPOWERMETER_MAXDT once
    ''' more values arrive than fit.
    ''' </summary>
    Public G_EcoPowerMeterCnt As Integer = 0                        '2016.7.28 ADD

    Dim Loc_GOUKI(2) As Byte
    Dim Loc_GOUKIPnt As Integer = 0
    Dim Loc_ResultCode(2) As Byte
    Dim Loc_ResultCodePnt As Integer = 0

    '-------------------------------------------------------------------------------------------
    '   1文字単位の処理
    '-------------------------------------------------------------------------------------------
    Public Function DoRcv1ProcCommon(ByVal s1Chr As String) As Integer
        ' Feeds one character into STX or '@' frame assembly and returns the phase after it. A
        ' return of 0 means idle: either no frame has started or a frame was just finished.
        Dim iProcessExit As Integer = 0
        Dim sBCC As String
        Dim sRcvBCC As String
        Dim sTMPRcv As String

        ' STX restarts assembly in any phase; leftover text from an unfinished frame is logged and
        ' dropped, not published.
        If s1Chr = Chr(2) Then
            If G_Rcv <> "" Then
                Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "SHORTDATA-ERR[" & DoRetComData2Disp(G_Rcv) & "]")
            End If
            G_Rcv = ""
            G_Protocol_Phase = GC_Protocol_Phase_PWMETER_WAITETX
            Return G_Protocol_Phase
        End If

        ' '@' starts an EcoKeeper frame the same way. The '@' is not kept in G_Rcv but is put back
        ' in front for the FCS check.
        If s1Chr = "@" Then
            If G_Rcv <> "" Then
                Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "SHORTDATA-ERR[" & DoRetComData2Disp(G_Rcv) & "]")
            End If
            G_Rcv = ""
            G_Protocol_Phase = GC_Protocol_Phase_ECOKPER_WAITCR
            Return G_Protocol_Phase
        End If

        Select Case G_Protocol_Phase
            Case GC_Protocol_Phase_PWMETER_WAITETX
                If s1Chr = Chr(2) Then
                    G_Protocol_Phase = GC_Protocol_Phase_PWMETER_WAITETX
                    Return iProcessExit
                ElseIf s1Chr = Chr(3) Then
                    G_Protocol_Phase = GC_Protocol_Phase_PWMETER_WAITBCC
                Else
                    G_Rcv = G_Rcv & s1Chr
                End If


            Case GC_Protocol_Phase_PWMETER_WAITBCC

                '--------------------------------------------------------------------------------2016.07.02
                iProcessExit = 1
                ' A body of one character or none is dropped without any log or publish, but the
                ' phase still returns to idle.
                If G_Rcv.Length > 1 Then                'BCC値を含む
                    sTMPRcv = Chr(2) & G_Rcv & Chr(3)
                    ' The checksum covers STX, the body and ETX together.
                    sBCC = Omron.Do_Checksum_KM100(sTMPRcv)
                    If sBCC = s1Chr Then                 'BCC OK
                        ' Bodies under 14 characters pass the BCC check but are published as
                        ' short-data errors.
                        If G_Rcv.Length < 14 Then
                            Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "#POWERMETER#$$$$$$$$$$$$SHORTDATA-ERR[" & G_Rcv & "]")
                            Call EcoKeeperPrj_PutData("#POWERMETER#$$$$$$$$$$$$SHORTDATA-ERR[" & G_Rcv & "]")            '2016.07.02

                        Else
                            ' Characters 5 and 6 of the body (1-based) are read as the response
                            ' code. Only 00 counts as good data; for example, in xxxx00... the 00
                            ' follows the first four characters.
                            If Mid$(G_Rcv, 5, 2) = "00" Then
                                If G_DebugLog1 > 0 Then Call KSPWrite_Logging(G_MyLOGLevelNow, 3, "#POWERMETER#" & G_Rcv)
                                Call EcoKeeperPrj_PutData("#POWERMETER#" & G_Rcv)            '2016.07.02
                            Else
                                Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "#POWERMETER#$$$$$$$$$$$$RESPONSE-ERR[" & G_Rcv & "] RESPONSE[" & Mid$(G_Rcv, 5, 2) & "]")           '2016.08.29 CHG
                                Call EcoKeeperPrj_PutData("#POWERMETER#$$$$$$$$$$$$RESPONSE-ERR[" & G_Rcv & "] RESPONSE[" & Mid$(G_Rcv, 5, 2) & "]")            '2016.07.02
                            End If
                        End If

                    Else                                '2016.08.29
                        Call KSPWrite_Logging(G_MyLOGLevelNow, 3, "#POWERMETER#$$$$$$$$$$$$BCC-ERR[" & G_Rcv & "]")       '2016.08.29
                        Call EcoKeeperPrj_PutData("#POWERMETER#$$$$$$$$$$$$BCC-ERR[" & G_Rcv & "]")                       '2016.08.29
                    End If
                End If
                ' Whatever the outcome, the single BCC character always finishes the frame.
                G_Rcv = ""
                G_Protocol_Phase = GC_Protocol_Phase_IDLE

            Case GC_Protocol_Phase_ECOKPER_WAITCR
                If s1Chr = vbCr Then
                    '=============================================================== 2015.10.25
                    If G_Rcv.Length > 22 Then
                        ' The FCS is the two characters before the last one, and the last
                        ' character is left out of both the FCS and the checked text. For a
                        ' 25-character frame the FCS is characters 23 and 24, and the checked text
                        ' is '@' plus characters 1 to 22.
                        sRcvBCC = Mid$(G_Rcv, G_Rcv.Length - 2, 2)
                        sTMPRcv = "@" & Mid$(G_Rcv, 1, G_Rcv.Length - 3)
                        If G_DebugLog1 > 0 Then Call KSPWrite_Logging(G_MyLOGLevelNow, 3, "DoRcv1ProcCommon G_RCV:" & G_Rcv)
                        If G_DebugLog1 > 0 Then Call KSPWrite_Logging(G_MyLOGLevelNow, 3, "DoRcv1ProcCommon  sRCV:" & sTMPRcv)
                        sBCC = Omron.DoCalcFCS(sTMPRcv)
                        If sRcvBCC = sBCC Then                                            '2016.08.29 CHG
                            If G_DebugLog1 > 0 Then Call KSPWrite_Logging(G_MyLOGLevelNow, 3, "#ECOKEEPER##" & G_Rcv) '2016.08.29 CHG
                            Call EcoKeeperPrj_PutData("#ECOKEEPER##" & G_Rcv)                        '2016.08.29 add
                        Else
                            Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "BCC Err: dataBCC[" & sRcvBCC & "] CalcBCC" & sBCC & "]")                             '2016.08.29 CHG
                            Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "#ECOKEEPER##$$$$$$$$$$$$" & G_Rcv)       '2016.08.29 CHG
                            Call EcoKeeperPrj_PutData("#ECOKEEPER##$$$$$$$$$$$$" & G_Rcv)                    '2016.08.29 CHG
                        End If
                    Else
                        Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "#ECOKEEPER##$$$$$$$$$$$$" & G_Rcv)       '2016.08.29 CHG
                        Call EcoKeeperPrj_PutData("#ECOKEEPER##$$$$$$$$$$$$" & G_Rcv)                    '2016.08.29 CHG
                    End If

                    G_Rcv = ""
                    G_Protocol_Phase = GC_Protocol_Phase_IDLE
                    iProcessExit = 1
                    Return G_Protocol_Phase
                Else
                    G_Rcv = G_Rcv & s1Chr
                End If

            Case Else
                ' Any phase without a case, idle included, discards the character and settles on
                ' idle.
                G_Protocol_Phase = GC_Protocol_Phase_IDLE
        End Select
        Return G_Protocol_Phase
    End Function

    '-------------------------------------------------------------------------------------------
    '   1文字単位の処理
    '-------------------------------------------------------------------------------------------
    Public Function DoProtocol_Rcv1Proc(ByVal b1Chr As Byte) As Integer
        ' Byte-level entry point: the three start bytes are checked first, in every phase, and
        ' then the byte is routed by G_Protocol_Phase; the return value is the phase after the
        ' byte.
        Dim DATALine As Integer = 0
        Dim RESLine As Integer = 0
        Dim ResValue As Integer = 0
        Dim iProcessExit As Integer = 0                                   '2016.07.02
        Dim sTmp As String
        Dim sTMPSAV As String
        Dim iDataLen As Integer
        Dim iStrLen As Integer                                     '2016.7.28

        ' '%' (0x25) opens a MEWTOCOL frame. Receive state and BCC are reset and the '%' goes into
        ' the BCC but not into the buffer, while the save buffer is kept so several responses can
        ' pile up.
        If b1Chr = &H25 Then
            Call DoProtocol_ClearProc2()
            DoCalcMEWTOCOLBCC(b1Chr)
            G_Protocol_Phase = GC_Protocol_Phase_PANAWAITTERM
            Return G_Protocol_Phase
        End If

        ' STX (0x02) and '@' (0x40) are caught before the phase test, so one of these bytes inside
        ' a '%' frame abandons that frame and switches to text-frame handling.
        If b1Chr = &H2 Then
            If G_Rcv <> "" Then
                Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "SHORTDATA-ERR[" & DoRetComData2Disp(G_Rcv) & "]")
            End If
            G_Rcv = ""
            G_Protocol_Phase = GC_Protocol_Phase_PWMETER_WAITETX        '2016.05.30
            Return G_Protocol_Phase
        End If

        If b1Chr = &H40 Then
            If G_Rcv <> "" Then
                Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "SHORTDATA-ERR[" & DoRetComData2Disp(G_Rcv) & "]")
            End If
            G_Rcv = ""
            G_Protocol_Phase = GC_Protocol_Phase_ECOKPER_WAITCR
            Return G_Protocol_Phase
        End If

        ' Phases 0, 2, 3 and 102 pass the byte on as a character; ERR and END fall through to the
        ' Select below, where the byte is ignored.
        If G_Protocol_Phase < GC_Protocol_Phase_PANAWAITTERM Then
            iProcessExit = DoRcv1ProcCommon(Chr(b1Chr))
            Return iProcessExit
        End If

        '-----------------------------------------------------------------------------------------------------　　201

        RESLine = 0
        ResValue = 0
        iProcessExit = 0

        '----------------------------------------------------------------2016.07.02
        Select Case G_Protocol_Phase
            Case GC_Protocol_Phase_PANAWAITTERM

                If b1Chr = &HD Then                                     ' 13  Last 
                    G_Protocol_Phase = GC_Protocol_Phase_END
                    ' Seven bytes of the count are framing. A count of 15 leaves 8 data
                    ' characters, two 4-character words, and passes; a count of 9 (data 2) fails
                    ' with code 1, and 17 (data 10) fails with code 2.
                    iDataLen = G_Protocol_MEWTOCOLRcvDataCnt - 7        'STX.. %01#GD00..**  CRは含まれない
                    If G_Debug1 > 0 Then                                                                '2016.7.28
                        sTmp = DoPanaPowerMeter_Rcv2Str(G_Protocol_MEWTOCOLRcvDataCnt)                  '2016.7.28
                        iStrLen = sTmp.Length                                                           '2016.7.28
                    End If
                    If iDataLen < 4 Then                                                                '7Byte overheader
                        iProcessExit = 1
                    Else
                        If iDataLen Mod 4 <> 0 Then
                            iProcessExit = 2
                        Else
                            ' The last two stored bytes hold the frame's BCC. DoCalcMEWTOCOLBCCAll
                            ' is given the same index, and its result in G_Protocol_MEWTOCOL_BCC
                            ' is compared with the value read there.
                            RESLine = G_Protocol_MEWTOCOLRcvDataCnt - 2
                            ResValue = DoMEWTOCOL_Get1Word16(RESLine)
                            DoCalcMEWTOCOLBCCAll(RESLine)

                            If ResValue <> G_Protocol_MEWTOCOL_BCC Then
                                iProcessExit = 3
                            Else
                                ' Any byte other than '$' at index 2 gives result code 4.
                                If G_Protocol_MEWTOCOLRcvData(2) <> CByte(Asc("$")) Then
                                    iProcessExit = 4
                                Else
                                    If G_Debug0 > 0 Then Call KSPWrite_Logging(G_MyLOGLevelNow, 5, "G_Protocol_MEWTOCOLSavDataCnt=" & G_Protocol_MEWTOCOLSavDataCnt.ToString) '2017.11.20
                                    ' The whole accepted frame, BCC bytes included, is appended to
                                    ' the save buffer.
                                    Call DoSaveMEWTOCOLData(G_Protocol_MEWTOCOLRcvDataCnt)
                                    If G_Debug0 > 0 Then Call KSPWrite_Logging(G_MyLOGLevelNow, 5, "G_Protocol_MEWTOCOLSavDataCnt=" & G_Protocol_MEWTOCOLSavDataCnt.ToString) '2017.11.20

                                    ' Publishing waits until the power-meter send pointer reports
                                    ' the sequence done; until then the phase stays END and later
                                    ' '%' frames keep appending.
                                    If DoProtocol_IsPowerMeterCmdEnd() Then

                                        sTMPSAV = DoPanaPowerMeter_Sav2Str(G_Protocol_MEWTOCOLSavDataCnt)
                                        ' Text below 30 characters is only logged, and the save
                                        ' buffer is not cleared, so the next frames add to it.
                                        If sTMPSAV.Length >= GC_ECOPOWERMETER_MINDATALEN Then                              '2016.7.28
                                            Call EcoKeeperPrj_PutData("#ECOPWMETER#" & sTMPSAV)
                                            Call DoProtocol_ClearProc()
                                        Else
                                            Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "SAVEDATA-LENGTH-ERR Len[" & G_Protocol_MEWTOCOLSavDataCnt.ToString & "][" & sTMPSAV & "]")       '2016.7.28
                                        End If
                                        If G_DebugLog1 > 0 Then Call KSPWrite_Logging(G_MyLOGLevelNow, 3, "DoProtocol_Rcv1Proc RvData:" & sTMPSAV)
                                    End If

                                End If
                            End If
                        End If
                    End If
                Else
                    ' Any other byte is stored. Bytes past the buffer limit are dropped silently
                    ' while the frame carries on to its CR.
                    Call DoSetRcvDataToRcvBuff(b1Chr)                  'PanaECOバッファへ格納
                End If
        End Select

        ' Codes 1 to 4 are logged and put the phase at ERR, so nothing is published and bytes are
        ' ignored until the next start byte.
        Select Case iProcessExit
            Case 0
                '----------------------------正常の場合はなにもしない
            Case 1
                Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "#ECOPWMETER#$$$$$$$$$$$$DATA-LENGTH-ERR Length[" & iDataLen.ToString & "]") '2016.05.30
                G_Protocol_Phase = GC_Protocol_Phase_ERR
            Case 2
                Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "#ECOPWMETER#$$$$$$$$$$$$DATA-LENGTH-ERR Length[" & iDataLen.ToString & "]") '2016.05.30
                G_Protocol_Phase = GC_Protocol_Phase_ERR
            Case 3
                Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "#ECOPWMETER#$$$$$$$$$$$$BCC-ERR RcvBCC[" & Convert.ToString(ResValue, 16) & "] calcBCC[" & Convert.ToString(G_Protocol_MEWTOCOL_BCC, 16) & "]") '2016.05.30
                G_Protocol_Phase = GC_Protocol_Phase_ERR
            Case 4
                Call KSPWrite_Logging(G_MyLOGLevelERR, 2, "#ECOPWMETER#$$$$$$$$$$$$RES-ERR Rcv[" & DoPanaPowerMeter_Rcv2Str(G_Protocol_MEWTOCOLRcvDataCnt) & "]")
                G_Protocol_Phase = GC_Protocol_Phase_ERR
        End Select

        Return G_Protocol_Phase
        '             ------------------------------------------------------------------------------2016.05.30
    End Function

    '  Receive process clear
    '
    Public Sub DoProtocol_ClearProc()
        ' Full reset, in this order: receive state, both byte buffers with the save count, then
        ' the power values.
        DoProtocol_ClearProc2()
        DoProtocol_ClearProc3()
        DoPanaPowerMeter_DataOpeInit()
    End Sub

    Public Sub DoProtocol_ClearProc2()
        ' Partial reset done at each '%'; it leaves the save buffer and the power values
        ' untouched.
        G_Protocol_Phase = GC_Protocol_Phase_IDLE
        G_Protocol_ErrFlag = 0
        Loc_GOUKI(1) = CByte(Asc("0"))
        Loc_GOUKI(2) = CByte(Asc("0"))
        Loc_GOUKIPnt = 0
        Loc_ResultCodePnt = 0
        G_Protocol_MEWTOCOLRcvDataCnt = 0
        G_Protocol_MEWTOCOL_BCC = 0                                      '2016.07.02
    End Sub

    Public Sub DoProtocol_ClearProc3()
        Dim I As Integer                                                    '2016.07.02
        ' Array bounds are inclusive, so all 1025 elements of each buffer are zeroed.
        For I = 0 To GC_Protocol_MEWTOCOL_MaxRcvData
            G_Protocol_MEWTOCOLRcvData(I) = CByte(0)
        Next
        G_Protocol_MEWTOCOLSavDataCnt = 0
        For I = 0 To GC_Protocol_MEWTOCOL_MaxRcvData
            G_Protocol_MEWTOCOLSavData(I) = CByte(0)
        Next                                                   '2016.07.02
    End Sub

    '
    '
    '
    'PanaBufferへ格納
    '-----------------------------------------------------------------------------------------
    Private Sub DoSetRcvDataToRcvBuff(ByVal byt1Chr As Byte)

        ' Writes stop at index 1023, one short of the array's last element, and extra bytes are
        ' not counted.
        If G_Protocol_MEWTOCOLRcvDataCnt < GC_Protocol_MEWTOCOL_MaxRcvData Then
            G_Protocol_MEWTOCOLRcvData(G_Protocol_MEWTOCOLRcvDataCnt) = byt1Chr
            G_Protocol_MEWTOCOLRcvDataCnt = G_Protocol_MEWTOCOLRcvDataCnt + 1
        End If

    End Sub

    '============================================================================2016.05.30  
    Private Function DoPanaPowerMeter_Rcv2Str(ByVal intLen As Integer) As String
        Dim I As Integer
        Dim strData As String
        Dim intLenWK As Integer

        intLenWK = intLen
        ' The requested length is capped at the bytes actually received, so a larger value just
        ' returns the whole frame.
        If intLenWK > G_Protocol_MEWTOCOLRcvDataCnt Then intLenWK = G_Protocol_MEWTOCOLRcvDataCnt

        strData = ""
        For I = 0 To intLenWK - 1
            strData = strData & Chr(G_Protocol_MEWTOCOLRcvData(I))
        Next
        Return strData
    End Function

    '--παPOWER計No1～No4　データ獲得
    ''//////////////////////////////////////////////////////////////////////////////////////////////
    '   Protocol Saveバッファにセットする
    '   
    '   intNumByte  - STX.. ～　CR　まで( 7Byteを含む)
    '//////////////////////////////////////////////////////////////////////////////////////////////
    Public Sub DoSaveMEWTOCOLData(ByVal intNumByte As Integer)
        Dim I As Integer
        Dim intStored As Integer = 0

        ' Appends from receive index 0 and stops when the save buffer reaches
        ' GC_Protocol_MEWTOCOL_MaxRcvData. With 1020 saved and 10 requested, only 4 bytes are
        ' copied and the count becomes 1024.
        For I = 0 To intNumByte - 1
            If G_Protocol_MEWTOCOLSavDataCnt + I >= GC_Protocol_MEWTOCOL_MaxRcvData Then Exit For
            ' This also stops before reading past the receive array's upper bound.
            If I > G_Protocol_MEWTOCOLRcvData.GetUpperBound(0) Then Exit For
            G_Protocol_MEWTOCOLSavData(G_Protocol_MEWTOCOLSavDataCnt + I) = G_Protocol_MEWTOCOLRcvData(I)
            intStored = intStored + 1
        Next
        G_Protocol_MEWTOCOLSavDataCnt = G_Protocol_MEWTOCOLSavDataCnt + intStored
    End Sub


    '============================================================================2016.05.30  
    Private Function DoPanaPowerMeter_Sav2Str(ByVal intLen As Integer) As String
        Dim I As Integer
        Dim strData As String
        Dim intLenWK As Integer

        intLenWK = intLen
        If intLenWK > G_Protocol_MEWTOCOLSavDataCnt Then intLenWK = G_Protocol_MEWTOCOLSavDataCnt

        strData = ""
        For I = 0 To intLenWK - 1
            strData = strData & Chr(G_Protocol_MEWTOCOLSavData(I))
        Next
        Return strData
    End Function


    'PanaECO No1～No4
    '   Ecoデータの確保
    ''//////////////////////////////////////////////////////////////////////////////////////////////
    '   戻り値： WORD数
    '
    '//////////////////////////////////////////////////////////////////////////////////////////////
    Public Function DoPanaPowerMeter_StoreData(ByVal intStartPnt As Integer, ByVal intLen As Integer) As Integer
        Dim I As Integer
        Dim intEndPnt As Integer
        Dim intStorePnt As Integer
        Dim iDataLine As Integer                                '2016.7.28
        Dim iResValue As Integer                                '2016.7.28

        ' Each value spans 4 characters, so start 5 and length 2 give an end of 12 and values read
        ' at 5 and 9. The end is capped at the last received byte.
        intEndPnt = intStartPnt + (intLen * C_ECOPOWERMETER_1WORDLEN) - 1
        If intEndPnt > G_Protocol_MEWTOCOLRcvDataCnt - 1 Then
            intEndPnt = G_Protocol_MEWTOCOLRcvDataCnt - 1
        End If
        Dim iTotalLen As Integer = 0                            '2016.7.28
        For intStorePnt = intStartPnt To intEndPnt Step C_ECOPOWERMETER_1WORDLEN

            '----2016.7.28 CHG    
            G_EcoPowerMeterCnt = G_EcoPowerMeterCnt + 1
            If G_EcoPowerMeterCnt > GC_ECOPOWERMETER_MAXDT Then Exit For     '2016.7.28
            G_EcoPowerMeter(G_EcoPowerMeterCnt) = DoMEWTOCOL_Get1Word16(intStorePnt)
            ' The reading at the step position is the low part, and the reading two characters on
            ' is multiplied by 65536; readings of 4660 and 1 give 70196.
            G_EcoPowerMeter(G_EcoPowerMeterCnt) += DoMEWTOCOL_Get1Word16(intStorePnt + C_ECOPOWERMETER_RESLOC) * C_16BITSVAL
            '                                           　　　                        ${Adr}${D1}${D2}${D3}.....${BCC}\r

            iTotalLen = iTotalLen + 1                                       '2016.7.28
        Next intStorePnt
        ' Returns the number of values stored by this call only, not the running total in
        ' G_EcoPowerMeterCnt.
        Return iTotalLen                                    '2016.7.28
    End Function

    Public Sub DoPanaPowerMeter_DataOpeInit()
        '---------------------2016.7.28
        G_EcoPowerMeterCnt = 0
        For iCnt As Integer = 0 To GC_ECOPOWERMETER_MAXDT
            G_EcoPowerMeter(iCnt) = 0
        Next
        '--------------------------------CHG END        2016.7.28

    End Sub

    Public Function DoProtocol_IsEcoKeeperCmdEnd() As Boolean
        ' True once the EcoKeeper pointer is past the configured count or past 3; with 2 addresses
        ' configured it becomes true at pointer 3.
        If G_EcoKeeperSndPnt > G_EcoKeeper_NumAdr Or G_EcoKeeperSndPnt > GC_ECOKEEPER_NUMADR Then
            Return True
        End If
        Return False
    End Function

    Public Function DoProtocol_IsPowerMeterCmdEnd() As Boolean
        ' Uses >= on the configured count, so with 2 addresses it is true at pointer 2, and with 0
        ' configured it is true at once; a pointer above 4 also ends the sequence.
        If G_PowrMeterSndPnt >= G_PWMeter_NumAdr Or G_PowrMeterSndPnt > GC_PWMETER_NUMADR Then
            Return True
        End If
        Return False
    End Function

End Module
