Option Explicit On

''' <summary>
''' MEWTOCOL (power meters). A command is "%" + station (2 digits) + "#" + command + BCC (2 hex)
''' + CR; the BCC is the XOR of every character from "%" to the one before it. Replies are framed
''' by ModProtocol.DoProtocol_Rcv1Proc, which uses the BCC helpers below.
''' </summary>
Module ModMEWTOCOL

    ''' <summary>
    ''' Bytes of a meter reply as ModEcoKeeperPowerMeterData decodes them, from slot 1;
    ''' G_intPanaCnt is the last slot written.
    ''' </summary>
    Public G_intPanaCnt As Integer = 0
    Public G_dblPanaVal(22) As Double

    '-----------------------------------------------
    '   MEWTOCOL受信状態の初期化
    '-----------------------------------------------
    Public Sub DoMEWTOCOL_Init()
        Call DoProtocol_ClearProc()
    End Sub

    ''' <summary>
    ''' Read data registers: station 1, D100, 10 words give "%01#RDD0010000109" + BCC + CR.
    ''' </summary>
    Public Function DoMEWTOCOL_MakeCMD_RD(ByVal intGOUKINo As Integer, ByVal intStartAdr As Integer, ByVal intNumWord As Integer) As String
        Return DoMEWTOCOL_MakeCMD(intGOUKINo, "RDD", intStartAdr, intNumWord, "")
    End Function

    ''' <summary>
    ''' Write data registers; sData holds 4 hex characters per word (DoRetEPMVal_2WORD).
    ''' </summary>
    Public Function DoMEWTOCOL_MakeCMD_WD(ByVal intGOUKINo As Integer, ByVal intStartAdr As Integer, ByVal intNumWord As Integer, ByVal sData As String) As String
        Return DoMEWTOCOL_MakeCMD(intGOUKINo, "WDD", intStartAdr, intNumWord, sData)
    End Function

    Private Function DoMEWTOCOL_MakeCMD(ByVal intGOUKINo As Integer, ByVal sCode As String, ByVal intStartAdr As Integer, ByVal intNumWord As Integer, ByVal sData As String) As String
        Dim sCmd As String

        ' 開始・終了アドレス各5桁
        sCmd = "%" & intGOUKINo.ToString("00") & "#" & sCode & intStartAdr.ToString("00000") & (intStartAdr + intNumWord - 1).ToString("00000") & sData
        ' BCC is computed here, not in G_Protocol_MEWTOCOL_BCC, which belongs to the receive side.
        Return sCmd & Omron.Do_Checksum(1, sCmd) & vbCr
    End Function

    '-----------------------------------------------
    '   受信BCC計算(1バイト)
    '-----------------------------------------------
    Public Sub DoCalcMEWTOCOLBCC(ByVal b1Chr As Byte)
        G_Protocol_MEWTOCOL_BCC = G_Protocol_MEWTOCOL_BCC Xor b1Chr
    End Sub

    ''' <summary>
    ''' XORs receive buffer bytes 0 to intLen - 1 into the BCC, which already holds the "%".
    ''' </summary>
    Public Sub DoCalcMEWTOCOLBCCAll(ByVal intLen As Integer)
        Dim I As Integer
        For I = 0 To intLen - 1
            DoCalcMEWTOCOLBCC(G_Protocol_MEWTOCOLRcvData(I))
        Next
    End Sub

    ''' <summary>
    ''' The two hex characters at intPos and intPos + 1 of the receive buffer as 0 to 255.
    ''' </summary>
    Public Function DoMEWTOCOL_Get1Word16(ByVal intPos As Integer) As Integer
        Return CInt(Val("&H" & Chr(G_Protocol_MEWTOCOLRcvData(intPos)) & Chr(G_Protocol_MEWTOCOLRcvData(intPos + 1))))
    End Function

    ''' <summary>
    ''' A value as two words for a WD command, low word first and each word low byte first, the
    ''' order DoConvertDblRegToVal reads: 10000 gives "10270000".
    ''' </summary>
    Public Function DoRetEPMVal_2WORD(ByVal intVal As Integer) As String
        Dim sRet As String = ""
        Dim I As Integer
        For I = 0 To 3
            sRet = sRet & ((intVal >> (I * 8)) And &HFF).ToString("X2")
        Next
        Return sRet
    End Function

End Module
