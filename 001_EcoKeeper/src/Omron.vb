''' <summary>
''' Builds command frames for power meters and turns their hex replies into comma-separated text. It
''' makes two framings. DoSendCompoWayFCmd wraps a body from the DoMakeFINSMini* builders as STX,
''' unit number, body, ETX and a one-character XOR BCC. DoSendCMODECmd builds "@", unit, header,
''' decimal fields, a two-hex-digit XOR FCS and "*" CR LF. Both framings go out through
''' FrmMain.DoSendCommand. The reply parsers share the module-level arrays G_dblOmronVal and
''' G_dblOmronPar and their counters, all used 1-based. Values stay in these arrays between calls,
''' so later parses and callers read what earlier ones left.
''' </summary>
Module Omron
    ''' <summary>
    ''' These delimit DoSendCompoWayFCmd frames. The BCC covers everything after GC_STX, including
    ''' GC_ETX.
    ''' </summary>
    Const GC_STX As String = ChrW(2)
    Const GC_ETX As String = ChrW(3)

    Public G_Rcv As String
    Public G_Rcv_2 As String
    Public Const GC_Omron_StartCode As String = "@"
    Public Const GC_Omron_CR As String = vbCr
    Public Const GC_Omron_LF As String = vbLf
    Public G_CMODE_StartCode As String
    Public G_CMODE_Terminator As String
    Public G_CMODE_Delimitter As String
    Public G_FINS_Wait As Integer

    ''' <summary>
    ''' The parsers assume this reply layout: chars 1–2 are the unit number, chars 7–8 and 9–10 are
    ''' two two-digit codes, and data starts after the first 14 chars in eight-hex-digit fields.
    ''' </summary>
    Public Const GC_Omron_BaseLen As Integer = 14
    Public Const GC_Omron_ONEDATALENGTH As Integer = 8
    Public Const GC_OmronMaxNumData As Integer = 20
    ''' <summary>
    ''' Declared 0 to 20, but the shown code uses only indices 1 to 20.
    ''' </summary>
    Public G_dblOmronVal(GC_OmronMaxNumData) As Double
    Public G_intOmronCnt As Integer = 0

    '上記に増設分BASEPARA,ONEPARA,Macroをそろえる
    Public Const GC_Omron_BaseParaLen As Integer = 26
    Public Const GC_Omron_ONEPARALENGTH As Integer = 8
    Public Const GC_OmronMaxNumPara As Integer = 10
    Public G_dblOmronPar(GC_OmronMaxNumPara) As Double
    Public G_intOmronParaCnt As Integer = 0

    Public Const GC_EcoKeeper_BaseLen As Integer = 22
    Public Const GC_EcoKeeper_ONEDATALENGTH As Integer = 4
    Public Const GC_EcoKeeperMaxNumData As Integer = 62
    Public G_dblEcoKeeperVal(GC_EcoKeeperMaxNumData) As Double
    Public G_intEcoKeeperCnt As Integer = 0

    ''' <summary>
    ''' DoRetOmronPWMETERData divides its two output values by these. At 1.0 the values print
    ''' unscaled.
    ''' </summary>
    Public G_OMRONPWMWTER_WARIKW As Double = 1.0#
    Public G_OMRONPWMWTER_WARIKWH As Double = 1.0#

    Public Sub DoInitOmron()
        Dim i As Integer
        ' Index 0 is left untouched. DoInitCMode runs afterwards so that C-mode framing is ready
        ' before the first DoSendCMODECmd.
        For i = 1 To GC_OmronMaxNumData
            G_dblOmronVal(i) = 0.0
        Next
        DoInitCMode()
    End Sub
    Public Sub DoInitCMode()
        G_CMODE_StartCode = GC_Omron_StartCode
        G_CMODE_Delimitter = GC_Omron_CR & GC_Omron_LF
        ' DoSendCMODECmd appends this after the FCS. Until DoInitCMode runs, the start code and
        ' terminator are Nothing and concatenate as empty text.
        G_CMODE_Terminator = "*" & GC_Omron_CR & GC_Omron_LF
        G_FINS_Wait = 1
    End Sub

    Private Sub DoSendString(ByVal sMsg As String)
        ' Every frame of both framings leaves through this one call.
        FrmMain.DoSendCommand("" & (sMsg))
    End Sub

    Public Sub DoCompoWayF_ReadVarC0(ByVal intGOUKINO As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer)
        Dim sFINSMINI As String
        sFINSMINI = DoMakeFINSMini_ReadVarC0(intStartCH, intNumCH)
        DoSendCompoWayFCmd(intGOUKINO, sFINSMINI)
    End Sub
    Public Sub DoCompoWayF_ReadParaC000(ByVal intGOUKINO As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer)
        Dim sFINSMINI As String
        sFINSMINI = DoMakeFINSMini_ReadParaC000(intStartCH, intNumCH)
        DoSendCompoWayFCmd(intGOUKINO, sFINSMINI)
    End Sub
    Public Sub DOCompoWayF_ReadAttr(ByVal intGOUKINo As Integer)
        Dim intMRC As Integer = 5
        Dim intSRC As Integer = 3
        Dim strFINSMINI As String
        ' MRC 5 and SRC 3 give the body "0503", with no type, address or count fields.
        ' DOCompoWayF_ReadTime sends "0701" the same way.
        strFINSMINI = DoMakeFINSMiniEtc(intMRC, intSRC)
        DoSendCompoWayFCmd(intGOUKINo, strFINSMINI)
    End Sub
    Public Sub DOCompoWayF_ReadTime(ByVal intGOUKINo As Integer)
        Dim intMRC As Integer = 7
        Dim intSRC As Integer = 1
        Dim strFINSMINI As String
        strFINSMINI = DoMakeFINSMiniEtc(intMRC, intSRC)
        DoSendCompoWayFCmd(intGOUKINo, strFINSMINI)
    End Sub
    Public Sub DoSendCompoWayFCmd(ByVal intGOUKINo As Integer, ByVal sFINSMINI As String)
        Dim sMsg, FCS As String
        ' For unit 1 and body "0503", this gives STX "010000503" ETX. The single BCC character is
        ' then appended after ETX.
        sMsg = GC_STX & DoReturnStringByLength(intGOUKINo, 2) & "000" & sFINSMINI & GC_ETX
        FCS = Do_Checksum_KM100(sMsg)
        sMsg = sMsg & FCS
        DoSendString(sMsg)
    End Sub
    Public Function DoMakeFINSMini_ReadParaC000(ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        Dim intMRC As Integer = 2
        Dim intSRC As Integer = 1
        Dim sSHUBETU As String = "C000"
        DoMakeFINSMini_ReadParaC000 = DoMakeFINSMiniPara(intMRC, intSRC, sSHUBETU, intStartCH, intNumCH)
    End Function

    Public Function DoMakeFINSMini_ReadVarC0(ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        Dim intMRC As Integer = 1
        Dim intSRC As Integer = 1
        Dim sSHUBETU As String = "C0"
        DoMakeFINSMini_ReadVarC0 = DoMakeFINSMiniVar(intMRC, intSRC, sSHUBETU, intStartCH, intNumCH)
    End Function
    Public Function DoMakeFINSMini_ReadVarC1(ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        Dim intMRC As Integer = 1
        Dim intSRC As Integer = 1
        Dim sSHUBETU As String = "C1"
        DoMakeFINSMini_ReadVarC1 = DoMakeFINSMiniVar(intMRC, intSRC, sSHUBETU, intStartCH, intNumCH)
    End Function
    Public Function DoMakeFINSMini_ReadVarC2(ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        Dim intMRC As Integer = 1
        Dim intSRC As Integer = 1
        Dim sSHUBETU As String = "C2"
        DoMakeFINSMini_ReadVarC2 = DoMakeFINSMiniVar(intMRC, intSRC, sSHUBETU, intStartCH, intNumCH)
    End Function
    Public Function DoMakeFINSMini_ReadVarC3(ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        Dim intMRC As Integer = 1
        Dim intSRC As Integer = 1
        Dim sSHUBETU As String = "C3"
        DoMakeFINSMini_ReadVarC3 = DoMakeFINSMiniVar(intMRC, intSRC, sSHUBETU, intStartCH, intNumCH)
    End Function
    Public Function DoMakeFINSMiniPara(ByVal intMRC As Integer, ByVal intSRC As Integer, ByVal sSHUBETU As String, ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        Dim sMsg As String

        ' Parameter-read body: two-digit MRC and SRC, the type text, a four-hex-digit start, and a
        ' count with bit 15 set. DoMakeFINSMini_ReadParaC000(0, 10) yields "0201C0000000800A".
        sMsg = DoReturnStringByLength(intMRC, 2) & DoReturnStringByLength(intSRC, 2) & _
                sSHUBETU & DoReturnHexByLength(intStartCH, 4) & DoReturnHexByLength(intNumCH Or &H8000, 4)
        DoMakeFINSMiniPara = sMsg
    End Function

    Public Function DoMakeFINSMiniVar(ByVal intMRC As Integer, ByVal intSRC As Integer, ByVal sSHUBETU As String, ByVal intStartCH As Integer, ByVal intNumCH As Integer) As String
        Dim sMsg As String

        ' Unlike the parameter form, this variable-read body puts "00" before the count and does
        ' not set &H8000. DoMakeFINSMini_ReadVarC0(0, 10) yields "0101C0000000000A".
        sMsg = DoReturnStringByLength(intMRC, 2) & DoReturnStringByLength(intSRC, 2) & _
               sSHUBETU & DoReturnHexByLength(intStartCH, 4) & "00" & DoReturnHexByLength(intNumCH, 4)
        DoMakeFINSMiniVar = sMsg
    End Function
    Public Function DoMakeFINSMiniEtc(ByVal intMRC As Integer, ByVal intSRC As Integer) As String
        Dim sMsg As String

        sMsg = DoReturnStringByLength(intMRC, 2) & DoReturnStringByLength(intSRC, 2)
        DoMakeFINSMiniEtc = sMsg
    End Function
    Public Sub DoSendCMODE_RD(ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer)
        Dim strHeadercode As String = "RD"

        DoSendCMODECmd(strHeadercode, intGOUKINo, intStartCH, intNumCH)
    End Sub
    Public Sub DoSendCMODECmd(ByVal strHeaderCode As String, ByVal intGOUKINo As Integer, ByVal intStartCH As Integer, ByVal intNumCH As Integer)
        Dim strGOUKINo, strStartCH, strNumCH, sMsg, FCS As String

        strGOUKINo = DoReturnStringByLength(intGOUKINo, 2)
        ' Start and count go out as four decimal digits, not hex, so 100 becomes "0100".
        strStartCH = DoReturnStringByLength(intStartCH, 4)
        strNumCH = DoReturnStringByLength(intNumCH, 4)

        sMsg = G_CMODE_StartCode & strGOUKINo & strHeaderCode & strStartCH & strNumCH
        ' The XOR covers the whole text including the start code. For "@01RD" alone it would be
        ' &H40 Xor &H30 Xor &H31 Xor &H52 Xor &H44 = &H57, giving "57".
        FCS = Do_Checksum(1, sMsg)
        sMsg = sMsg & FCS & G_CMODE_Terminator
        DoSendString(sMsg)
    End Sub

    Public Function DoRetKM100Par(ByVal sRcv As String) As String
        Dim i, intSrc, intMrc As Integer
        Dim StartIppanCH As Integer = 0
        Dim NumIppanCH As Integer = 0

        Dim sPar As String = ""
        For i = 1 To GC_OmronMaxNumPara
            G_dblOmronPar(i) = 0
        Next
        StartIppanCH = GC_Omron_BaseParaLen
        ' Returns empty text for replies shorter than 26 chars, or when chars 7–10 are not "0201".
        ' The parameter array has already been zeroed, so no values from an earlier reply survive
        ' a rejected one.
        If sRcv.Length < GC_Omron_BaseParaLen Then Return sPar
        intMrc = Val(Mid(sRcv, 7, 2))
        intSrc = Val(Mid(sRcv, 9, 2))
        If intMrc = 2 And intSrc = 1 Then
        Else
            Return sPar
        End If

        If sRcv.Length < StartIppanCH + GC_Omron_ONEPARALENGTH Then Return sPar

        G_intOmronParaCnt = 0

        ' Reads up to ten fields starting at char 27. When more data remains, the counter reaches
        ' 11 before the loop exits, so G_intOmronParaCnt can end one above the number of stored
        ' fields.
        While sRcv.Length >= StartIppanCH + GC_Omron_ONEPARALENGTH
            G_intOmronParaCnt = G_intOmronParaCnt + 1
            If G_intOmronParaCnt > GC_OmronMaxNumPara Then
                Exit While
            End If
            G_dblOmronPar(G_intOmronParaCnt) = Val("&H" & Mid(sRcv, StartIppanCH + 1, GC_Omron_ONEPARALENGTH))
            StartIppanCH = StartIppanCH + GC_Omron_ONEPARALENGTH
        End While

        ' Fields missing from a short reply stay 0 and map like code 0. An unknown code gives an
        ' empty field, so the result always has ten comma-separated positions. Codes 0, 1 and 2
        ' here give the Japanese texts for single-phase two-wire, single-phase three-wire and
        ' three-phase three-wire.
        Select Case G_dblOmronPar(1)
            Case 0
                sPar = sPar & "単相２線"
            Case 1
                sPar = sPar & "単相３線"
            Case 2
                sPar = sPar & "三相３線"
            Case Else
                sPar = sPar & ""
        End Select
        sPar = sPar & ","
        Select Case G_dblOmronPar(2)
            Case 0
                sPar = sPar & "100"
            Case 1
                sPar = sPar & "200"
            Case Else
                sPar = sPar & ""
        End Select
        sPar = sPar & ","

        Select Case G_dblOmronPar(3)
            Case 0
                sPar = sPar & "1"
            Case 1
                sPar = sPar & "5"
            Case Else
                sPar = sPar & ""
        End Select
        sPar = sPar & ","
        Select Case G_dblOmronPar(4)
            Case 0
                sPar = sPar & ""
            Case 1
                sPar = sPar & "220"
            Case 2
                sPar = sPar & "440"
            Case 3
                sPar = sPar & "3300"
            Case 4
                sPar = sPar & "6600"
            Case Else
                sPar = sPar & ""
        End Select
        sPar = sPar & ","
        '       ﾃﾞｰﾀﾉｳﾘｮｸｼﾞｶﾝ	0(00H)～65,535(FFFFH) min
        If G_dblOmronPar(5) < 0 Then G_dblOmronPar(5) = 0
        ' Values above 9999 become 0 rather than 9999, so 12000 prints as "0".
        If G_dblOmronPar(5) > 9999 Then G_dblOmronPar(5) = 0
        sPar = sPar & Format(G_dblOmronPar(5), "")
        sPar = sPar & ","
        '         ﾍｲｷﾝｶｹｲｿｸｼﾞｶﾝ    1(01H)～199(C7H)  0.1min
        If G_dblOmronPar(6) < 1 Then G_dblOmronPar(6) = 1
        If G_dblOmronPar(6) > 199 Then G_dblOmronPar(6) = 199

        sPar = sPar & Format(G_dblOmronPar(6) / 10, "0.0")
        sPar = sPar & ","
        '        Total計量開始時刻  0(0000H)～9,999(270FH)   0.01kWh
        If G_dblOmronPar(7) < 0 Then G_dblOmronPar(7) = 0
        ' Clamped to 0–9999 and shown in hundredths: 1234 prints "12.34".
        If G_dblOmronPar(7) > 9999 Then G_dblOmronPar(7) = 9999
        sPar = sPar & Format(G_dblOmronPar(7) / 100, "0.00")
        sPar = sPar & ","
        '             ﾃﾞﾏﾝﾄﾞﾊｲｷｼﾞｶﾝ    1(0001H)～1,999(07CFH)   0.01min
        If G_dblOmronPar(8) < 1 Then G_dblOmronPar(8) = 1
        ' Clamped to 1–1999 and shown in hundredths: 150 prints "1.50".
        If G_dblOmronPar(8) > 1999 Then G_dblOmronPar(8) = 1999
        sPar = sPar & Format(G_dblOmronPar(8) / 100, "0.00")
        sPar = sPar & ","
        ' Codes 0–9 select 1, 10, 100, 1000, 2000, 5000, 10000, 20000, 50000 or 100000. Any other
        ' code leaves this field empty.
        Select Case G_dblOmronPar(9)
            Case 0
                sPar = sPar & "1"
            Case 1
                sPar = sPar & "10"
            Case 2
                sPar = sPar & "100"
            Case 3
                sPar = sPar & "1000"
            Case 4
                sPar = sPar & "2000"
            Case 5
                sPar = sPar & "5000"
            Case 6
                sPar = sPar & "10000"
            Case 7
                sPar = sPar & "20000"
            Case 8
                sPar = sPar & "50000"
            Case 9
                sPar = sPar & "100000"
        End Select
        sPar = sPar & ","
        ' GC_OmronMaxNumPara is 10, so this reads the last parameter. Codes 0–2 select 0.05, 0.5
        ' or 5, and anything else leaves the field empty.
        Select Case G_dblOmronPar(GC_OmronMaxNumPara)
            Case 0
                sPar = sPar & "0.05"
            Case 1
                sPar = sPar & "0.5"
            Case 2
                sPar = sPar & "5"
        End Select

        Return sPar
    End Function

    Public Function DoRetOmronPWMETERData(ByVal sRcv As String) As String
        'VA,WH
        Dim StartIppanCH As Integer = 0
        Dim NumIppanCH As Integer = 0
        Dim intMrc, intSrc, intSubSrc, i As Integer
        Dim Rtn As Long
        Dim sHEXA8 As String
        Dim sDCPower As String = ""

        StartIppanCH = 15
        ' Chars 1–2 choose the base slot. A reply whose first two chars read as 2 writes slot 3 or
        ' 4, and any other value writes slot 1 or 2.
        intMrc = Convert.ToInt32(Val(Mid(sRcv, 1, 2)))
        intSrc = Convert.ToInt32(Val(Mid(sRcv, 7, 2)))
        intSubSrc = Convert.ToInt32(Val(Mid(sRcv, 9, 2)))
        ' The value field is chars 15–22. This guard needs 22 chars so that Mid reads all eight
        ' digits.
        If sRcv.Length < StartIppanCH + 8 - 1 Then Return ""
        Select Case intMrc
            Case 2
                G_intOmronCnt = 2
            Case Else
                G_intOmronCnt = 0
        End Select
        sHEXA8 = Mid(sRcv, StartIppanCH, 8)
        Rtn = DoRetOMRONlongVal(sHEXA8)

        ' The reply length picks the slot. With 30 chars or more the value goes to the odd slot,
        ' and with 22–29 chars to the even slot. The stored value is absolute and multiplied by
        ' G_VALBY1.
        If sRcv.Length >= StartIppanCH + 15 Then
            G_intOmronCnt = G_intOmronCnt + 1
            G_dblOmronVal(G_intOmronCnt) = Math.Abs(Convert.ToDouble(Rtn))
            G_dblOmronVal(G_intOmronCnt) = G_dblOmronVal(G_intOmronCnt) * G_VALBY1
        ElseIf sRcv.Length >= StartIppanCH + 8 - 1 Then
            G_intOmronCnt = G_intOmronCnt + 2
            G_dblOmronVal(G_intOmronCnt) = Math.Abs(Convert.ToDouble(Rtn))
            G_dblOmronVal(G_intOmronCnt) = G_dblOmronVal(G_intOmronCnt) * G_VALBY1
        End If

        ' Each call refreshes one slot but prints both, so the other field repeats whatever an
        ' earlier call stored. For example, unit 01, a 22-char reply holding "000003E8", G_VALBY1
        ' of 1 and default divisors print "01,1000.00," followed by slot 1 and a comma.
        Select Case intMrc
            Case 2
                DoRetOmronPWMETERData = Format(intMrc, "00") & "," & _
                                    Format(G_dblOmronVal(4) / G_OMRONPWMWTER_WARIKW, "0.00") & "," & _
                                    Format(G_dblOmronVal(3) / G_OMRONPWMWTER_WARIKWH, "0.0") & ","
            Case Else
                DoRetOmronPWMETERData = Format(intMrc, "00") & "," & _
                                         Format(G_dblOmronVal(2) / G_OMRONPWMWTER_WARIKW, "0.00") & "," & _
                                         Format(G_dblOmronVal(1) / G_OMRONPWMWTER_WARIKWH, "0.0") & ","
        End Select
        Return DoRetOmronPWMETERData
    End Function

    ''' <summary>
    ''' Parses the hex text as a non-negative value. Empty text, or a first character other than
    ''' 0–7, returns 0, so "000003E8" gives 1000 and "80000000" gives 0. Later characters must be
    ''' hex digits, or Convert.ToInt64 throws FormatException.
    ''' </summary>
    Public Function DoRetOMRONlongVal(ByVal sHEXA8 As String) As Long
        Dim i, rtn As Long

        rtn = 0
        If sHEXA8.Length < 1 Then Return rtn

        Select Case sHEXA8.Substring(0, 1)
            Case "0"
            Case "1", "2", "3", "4", "5", "6", "7"
            Case Else
                Return rtn
        End Select

        rtn = Convert.ToInt64(sHEXA8, 16)
        Return rtn
    End Function

    Public Function DoRetKM50Data(ByVal sRcv As String) As String
        Dim i, intSrc, intMrc, intGOUKINo As Integer
        Dim StartIppanCH As Integer = 0
        Dim NumIppanCH As Integer = 0

        StartIppanCH = GC_Omron_BaseLen
        If sRcv.Length < StartIppanCH Then Return ""
        ' The unit number from chars 1–2 becomes the first output field.
        intGOUKINo = Val(Mid(sRcv, 1, 2))

        intSrc = Val(Mid(sRcv, 7, 2))
        intMrc = Val(Mid(sRcv, 9, 2))
        ' "01" then "01" at chars 7–10 goes on to data parsing. "02" then "01" is handed to
        ' DoRetKM100Par, which returns the parameter text instead.
        If intSrc = 1 And intMrc = 1 Then
        ElseIf intSrc = 2 And intMrc = 1 Then
            Return DoRetKM100Par(sRcv)
        Else
            Return ""
        End If
        NumIppanCH = GC_Omron_ONEDATALENGTH

        If sRcv.Length < StartIppanCH + NumIppanCH Then Return ""

        G_intOmronCnt = 0

        ' Reads up to 20 fields from char 15. Each is stored absolute and multiplied by G_VALBY1.
        ' When more data remains, the counter ends at 21.
        While sRcv.Length >= StartIppanCH + NumIppanCH
            G_intOmronCnt = G_intOmronCnt + 1
            If G_intOmronCnt > GC_OmronMaxNumData Then
                Exit While
            End If
            G_dblOmronVal(G_intOmronCnt) = Math.Abs(Val("&H" & Mid(sRcv, StartIppanCH + 1, NumIppanCH)))
            G_dblOmronVal(G_intOmronCnt) = G_dblOmronVal(G_intOmronCnt) * G_VALBY1
            StartIppanCH = StartIppanCH + NumIppanCH
        End While
        ' At least nine fields (14 + 9 × 8 = 86 chars) are required, because slots 5 and 9 are
        ' printed; slot 5 = 1234 prints "12.34". The last field is the raw data text from char 15
        ' to the end, unparsed.
        If G_intOmronCnt >= 9 Then
            DoRetKM50Data = Format(intGOUKINo, "00") & "," & _
                 Format(G_dblOmronVal(5) / 100, "0.00") & "," & _
                 Format(G_dblOmronVal(9) / 10, "0.0") & "," & _
                 Mid(sRcv, 15, sRcv.Length - GC_Omron_BaseLen)
            Return DoRetKM50Data
        Else
            Return ""
        End If

    End Function
    Public Function DoRetKM100Data(ByVal sRcv As String) As String
        Dim i, intSrc, intMrc As Integer
        Dim StartIppanCH As Integer = 0
        Dim NumIppanCH As Integer = 0

        StartIppanCH = GC_Omron_BaseLen
        If sRcv.Length < StartIppanCH Then Return ""
        intSrc = Val(Mid(sRcv, 7, 2))
        intMrc = Val(Mid(sRcv, 9, 2))
        ' Same code checks as DoRetKM50Data, but values are stored without Math.Abs or G_VALBY1,
        ' and no minimum field count is enforced.
        If intSrc = 1 And intMrc = 1 Then
        ElseIf intSrc = 2 And intMrc = 1 Then
            Return DoRetKM100Par(sRcv)
        Else
            Return ""
        End If
        NumIppanCH = GC_Omron_ONEDATALENGTH

        If sRcv.Length < StartIppanCH + NumIppanCH Then Return ""

        G_intOmronCnt = 0

        While sRcv.Length >= StartIppanCH + NumIppanCH
            G_intOmronCnt = G_intOmronCnt + 1
            If G_intOmronCnt > GC_OmronMaxNumData Then
                Exit While
            End If
            G_dblOmronVal(G_intOmronCnt) = Val("&H" & Mid(sRcv, StartIppanCH + 1, NumIppanCH))
            StartIppanCH = StartIppanCH + NumIppanCH
        End While
        ' G_dblOmronVal is not cleared here, so slots that this reply did not fill keep earlier
        ' values. The last field reads index GC_OmronMaxNumPara, which is slot 10, in tenths.
        DoRetKM100Data = Format(G_dblOmronVal(9) / 10, "0.0") & "," & _
                         Format(G_dblOmronVal(5) / 100, "0.00") & "," & _
                         Format(G_dblOmronVal(1) / 10, "0.0") & "," & _
                         Format(G_dblOmronVal(2) / 10, "0.0") & "," & _
                         Format(G_dblOmronVal(3) / 100, "0.00") & "," & _
                         Format(G_dblOmronVal(4) / 100, "0.00") & "," & _
                         Format(G_dblOmronVal(6) / 100, "0.00") & "," & _
                         Format(G_dblOmronVal(7) / 100, "0.00") & "," & _
                         Format(G_dblOmronVal(8) / 10, "0.0") & "," & _
                         Format(G_dblOmronVal(GC_OmronMaxNumPara) / 10, "0.0")

    End Function
    Public Function DoCalcFCS(ByVal sMsg As String) As String
        DoCalcFCS = Do_Checksum(1, sMsg)
    End Function
    ''' <summary>
    ''' Mode 1 XORs every character. Modes 2 and 3 add the characters from the second one on, and
    ''' any other mode leaves 0. The low byte is returned as two uppercase hex digits, so 7 becomes
    ''' "07".
    ''' </summary>
    Public Function Do_Checksum(ByVal iNo As Long, ByVal chk_str As String) As String
        Dim Lens, i, j As Integer, sum As Long
        Dim retstr As String
        Lens = Len(chk_str)
        sum = 0
        Select Case iNo
            Case 1
                For i = 1 To Lens
                    sum = sum Xor Asc(Mid(chk_str, i, 1))
                Next
            Case 2, 3
                For i = 2 To Lens
                    sum = sum + Asc(Mid(chk_str, i, 1))
                Next
        End Select
        retstr = Right("00" & Hex(sum And &HFF), 2)
        Do_Checksum = retstr

    End Function
    ''' <summary>
    ''' XORs every character after the leading STX, through ETX, and returns the result as one
    ''' character rather than as hex text. For STX "A" ETX this is &amp;H41 Xor &amp;H3 = &amp;H42,
    ''' which is "B".
    ''' </summary>
    Public Function Do_Checksum_KM100(ByVal sMsg As String) As String
        Dim Lens, i As Integer, sum As Integer
        Dim retstr As String
        Lens = Len(sMsg)
        sum = 0
        For i = 2 To Lens
            sum = sum Xor Asc(Mid(sMsg, i, 1))
        Next

        retstr = Chr(sum)

        Do_Checksum_KM100 = retstr

    End Function

    ''' <summary>
    ''' Left-pads the decimal text with zeros and keeps the rightmost iRetLen characters. With
    ''' length 2, 5 gives "05" and 123 gives "23".
    ''' </summary>
    Public Function DoReturnStringByLength(ByVal iVal As Integer, ByVal iRetLen As Integer) As String
        Dim sTMP As String
        sTMP = "0000000000" & Format(iVal, "")
        DoReturnStringByLength = Mid(sTMP, sTMP.Length - iRetLen + 1, iRetLen)
    End Function
    ''' <summary>
    ''' Same padding with uppercase hex digits. 10 with length 4 gives "000A", and 300 with length 2
    ''' gives "2C".
    ''' </summary>
    Public Function DoReturnHexByLength(ByVal iVal As Integer, ByVal iRetLen As Integer) As String
        Dim sTMP As String
        sTMP = "0000000000" & Hex(iVal)
        DoReturnHexByLength = Mid(sTMP, sTMP.Length - iRetLen + 1, iRetLen)
    End Function

End Module
