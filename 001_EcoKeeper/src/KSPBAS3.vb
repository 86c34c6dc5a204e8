Option Explicit On
'//-----------------------------------------------------------------------------
Module KSPBAS3
    '//***************************************************************************
    '// Module Name  :KSPBAS3
    '//***************************************************************************

    Public Function KSPGetYYYYMMDDhhmm_Simple(ByRef intYYYY As Integer,
                                              ByRef intMM As Integer,
                                              ByVal sYYYYMMDDhhmm As String) As Integer


        ' Day, hour and minute are parsed into these locals and then discarded. Only year, month
        ' and the status reach the caller.
        Dim intDD As Integer = 0
        Dim intHH As Integer = 0
        Dim intMI As Integer = 0

        KSPGetYYYYMMDDhhmm_Simple = KSPGetYYYYMMDDhhmm(intYYYY, intMM, intDD, intHH, intMI, sYYYYMMDDhhmm)


    End Function


    ''' <summary>
    ''' Splits text such as "2016/02/09 12:15" into five numbers, in the order year, month, day,
    ''' hour, minute. Returns 0 on success, -1 for Nothing or text under 13 characters, and -11
    ''' unless there are exactly two slashes and one colon.
    ''' </summary>
    Public Function KSPGetYYYYMMDDhhmm(ByRef intYYYY As Integer,
                                       ByRef intMM As Integer,
                                       ByRef intDD As Integer,
                                       ByRef intHH As Integer,
                                       ByRef intMI As Integer,
                                       ByVal sYYYYMMDDhhmm As String) As Integer
        '//+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '// sYYYYMMDDhhmm = 2016/02/09 12:15 のフォーマットを期待

        '//                intYYYY = 年
        '//                intMM = 月
        '//                intDD = 日
        '//                intHH = 時
        '//                intMI = 分


        Dim iSts As Integer = -1
        Dim strValue As String
        Dim intValue As Integer
        Dim intCntDIV As Integer
        Dim intCntCOLON As Integer
        Dim intCntTarget As Integer
        Dim bolFlg As Boolean
        Dim intI As Integer
        Dim intJ As Integer

        ' On the -1 paths the ByRef outputs are returned untouched, because they are only reset
        ' further down.
        If sYYYYMMDDhhmm Is Nothing Then
            Return iSts
        End If
        ' Thirteen is the length of the shortest form with a single-digit month, day and hour, for
        ' example "2016/2/9 1:05".
        If sYYYYMMDDhhmm.Length < 13 Then
            Return iSts
        End If

        iSts = 0

        intCntDIV = 0
        intCntCOLON = 0
        intYYYY = 0
        intMM = 0
        intDD = 0
        intHH = 0
        intMI = 0
        intCntTarget = 0
        intJ = sYYYYMMDDhhmm.Length

        strValue = ""
        bolFlg = False
        ' Digits are collected into strValue. A slash, colon or space ends the number collected so
        ' far, and any other character is skipped without ending it. The n-th finished number goes
        ' to the n-th output, and numbers past the fifth, such as seconds, are dropped.
        For intI = 1 To intJ

            Select Case sYYYYMMDDhhmm.Substring(intI - 1, 1)
                Case "0" To "9"
                    strValue = strValue & sYYYYMMDDhhmm.Substring(intI - 1, 1)
                    ' A digit in the last position must finish its number here, because no
                    ' separator follows it.
                    If intI >= intJ Then
                        bolFlg = True
                    End If
                Case "/"
                    intCntDIV += 1
                    ' An empty strValue means two separators in a row, such as a double space,
                    ' which add no number.
                    If strValue <> "" Then
                        bolFlg = True
                    End If
                Case ":"
                    intCntCOLON += 1
                    If strValue <> "" Then
                        bolFlg = True
                    End If
                Case " "
                    If strValue <> "" Then
                        bolFlg = True
                    End If
            End Select

            If bolFlg Then
                bolFlg = False
                intValue = CInt(Val(strValue))
                strValue = ""
                intCntTarget += 1
                Select Case intCntTarget
                    Case 1
                        intYYYY = intValue
                    Case 2
                        intMM = intValue
                    Case 3
                        intDD = intValue
                    Case 4
                        intHH = intValue
                    Case 5
                        intMI = intValue
                End Select
            End If

        Next

        ' Tracing "2016/02/09 12:15:30": all five outputs are filled, but the second colon makes
        ' the count 2. The result is therefore -11, with the outputs left as parsed.
        If intCntDIV <> 2 Then
            Return -11
        End If
        If intCntCOLON <> 1 Then
            Return -11
        End If

        Return iSts

    End Function

    ''' <summary>
    ''' The ddd part gives the abbreviated weekday name of the current culture, so the text varies
    ''' with the system language.
    ''' </summary>
    Public Function KSPRetNowTime4LogEtc() As String

        KSPRetNowTime4LogEtc = System.DateTime.Now.ToString("yyyy/MM/dd (ddd) HH:mm:ss")

    End Function

End Module
'//-----------------------------------------------------------------------------
