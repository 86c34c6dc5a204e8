''' <summary>
''' Checks which daily data files exist for a month and gathers a month of hourly power meter
''' readings for the Excel report. DoAnalyze_CheckFile1Month resets G_FileCheckFlag to
''' GC_FILECHECK_NONE and then stores, for each day of the month and each of three file types, the
''' result of DoAnalyze_Check1File. DoAnalyze_Aggregate runs two steps in a fixed order:
''' DoAnalyze_AggregateReadData packs the non-empty hourly strings of every readable day into
''' G_XLS_MONTHDATA and sets G_XLS_NUMMONTHDATA. DoAnalyze_AggregateData then uses that count to
''' build the daily values for the chosen meter.
''' </summary>
Module ModAnalyze
    '
    '   Internal Constant value
    '
    Public Const GC_FILECHECK_NONE = -99
    '   G_FileCheckFlag : (*,x)
    '   (0,x)   Ô²×ÞÝÐ Data
    '   (1,x)   ¾Þ·Ö·ÎÝÐ1
    '   (2,x)   ¾Þ·Ö·ÎÝÐ2
    Public G_FileCheckFlag(2, 31) As Integer

    '   DoAnalyze_CheckFile1Month
    '           Normal end          0x       
    Public Function DoAnalyze_CheckFile1Month(ByVal intYYYY As Integer, ByVal intMM As Integer) As Integer
        Dim ret_val As Integer
        Dim int_loop As Integer
        Dim j As Integer
        Dim int_daynum As Integer
        '
        int_daynum = Date.DaysInMonth(intYYYY, intMM)        '   YYYYMM‚ÌŒŽ‚x—\”“¾
        ' Clearing comes first so flags left from a longer month checked earlier do not linger
        ' past this month's last day.
        Call DoAnalyze_ClearFlag()            '   ”àŠÇ—âˆáýƒNƒŠƒA
        If int_daynum < 1 Then
            ret_val = -1
            GoTo Common_return
        End If
        '
        For int_loop = 0 To 2                   '       ‚`‚¨‚¨‚`
            For j = 1 To int_daynum            '       ‚`‚¨‚¨‚`
                ' Each entry holds the code from KSPFileIsExist, replaced by the level-2 result
                ' when that code is 0, or -1 for an unknown type; the function then returns 0.
                G_FileCheckFlag(int_loop, j) = DoAnalyze_Check1File(int_loop, intYYYY, intMM, j)
            Next
        Next
        '
        Return 0
        '   I—¹ˆ—
Common_return:
        '
        DoAnalyze_CheckFile1Month = ret_val
    End Function

    '   DoAnalyze_Aggregate
    '
    ' @param    intEcoPowerMeterNo			1:“dŒ÷1   2:“dŒ÷2
    ' @param    intAVGorMAX					1:AVG   2:MAX		
    ' @return   -1   Read Error		other Number of Date
    Public Function DoAnalyze_Aggregate(ByVal intYYYY As Integer, _
                                        ByVal intMM As Integer, _
                                        ByVal intEcoPowerMeterNo As Integer, _
                                        ByVal intAVGorMAX As Integer) As Integer
        Dim ret_val As Integer
        Dim int_ret As Integer
        '
        ret_val = -1
        int_ret = DoAnalyze_AggregateReadData(intYYYY, intMM, intEcoPowerMeterNo)
        ' A count of 0 means no hourly data was read for the month, and -1 is returned without
        ' aggregating.
        If int_ret <= 0 Then
            GoTo common_return
        End If
        ret_val = DoAnalyze_AggregateData(intYYYY, intMM, intEcoPowerMeterNo, intAVGorMAX)
        '
common_return:
        '
        Return ret_val
    End Function

    '   DoAnalyze_Check1File
    '           ÌßÛ³ÄÚ®ÍÆ²ÙÌ§²Ù»¯¸
    '   @param  intType             -1: Type error
    '   @ret    0                   “ú•ts‰ÂŠÇ—âˆ
    '           1           îñ•ñs‰ÂŠÇ—âˆ
    '           2           “dŒ÷POWER1s‰ÂŠÇ—âˆ
    '           3           “dŒ÷POWER2s‰ÂŠÇ—âˆ
    '           -1  Other
    Public Function DoAnalyze_Check1File(ByVal intType As Integer, ByVal intYYYY As Integer, ByVal intMM As Integer, ByVal intDD As Integer) As Integer
        Dim ret_val As Integer
        Dim str_file_full_path As String
        '
        ret_val = -1
        str_file_full_path = ""
        ' Type 0 is the eco keeper data file; types 1 and 2 are the two power meters, with the
        ' type itself passed as the meter number; any other type returns -1 without checking a
        ' file.
        Select Case intType
            Case 0      '   Data®²ÙÁ¯Ä«ßÛ½
                str_file_full_path = DoMakeEcoKeeperDataFileFullPath(intYYYY, intMM, intDD)
                ret_val = KSPFileIsExist(str_file_full_path)
            Case 1, 2   '   Power1(ÆÃÞÙ) / Power2(ÆÞðÖ)                   
                str_file_full_path = DoMakePowerMaterDataFileFullPath(intYYYY, intMM, intDD, intType)
                ret_val = KSPFileIsExist(str_file_full_path)
            Case Else
                ret_val = -1
        End Select
        '   ‘¶İ‚µ‚½‚çƒŒƒxƒ‹‚QÚ½¸ÊÀ²Ù»¯¸
        If ret_val = 0 Then
            ret_val = DoAnalyze_Check1File_Level2(intType, str_file_full_path)
        End If
        '
        Return ret_val
    End Function

    '       ‚q‚s‚oƒTƒ“ƒvƒ‹‚ª“ü‚Á‚Ä‚¢‚é‚Æ‚Ü‚è‚ÈŠ´‚¶‚Ì’†`
    '               ‚ğŒŸğ‚·‚é‚¾‚¯!
    '           -1      OpenError
    '               ‚‚M‚PŒø‚Í‚Ì’†`
    Public Function DoAnalyze_Check1File_Level2(ByVal intType As Integer, ByVal sFileFullPath As String) As Integer
        Dim ret_val As Integer
        Dim fHandle As Integer
        Dim fRead_Line_Str As String
        '
        ret_val = 0
        '
        Return ret_val
    End Function
    '   DoAnalyze_AggregateData
    '           ÆÞðÖ—pExcelÜ°ÀÌ§²Ù±°ÃŞ°À‚ğû¼®İ‚·‚éÏÈÙ
    '   @param  intEcoPowerMeterNo			1:“dŒ÷P1   2: “dŒ÷P2
    '   @param  intAVGorMAX					1:AVG   2: MAX
    Public Function DoAnalyze_AggregateData(ByVal intYYYY As Integer, _
                                            ByVal intMM As Integer, _
                                            ByVal intEcoPowerMeterNo As Integer, _
                                            ByVal intAVGorMAX As Integer) As Integer
        Dim ret_val As Integer
        Dim double_conv As Double
        Dim intGetMONTHDATANum As Integer
        Dim intDaysInMonth As Integer
        '
        intDaysInMonth = KSPDaysInMonth(intYYYY, intMM)
        ' Relies on G_XLS_NUMMONTHDATA as set by DoAnalyze_AggregateReadData, so this must run
        ' after it.
        intGetMONTHDATANum = G_XLS_NUMMONTHDATA
        ' Meter 1 uses the KW1 conventional value; any other meter number falls to KW2.
        If intEcoPowerMeterNo = 1 Then
            double_conv = ModExcelOut.G_XLS_Conventional_KW1
        Else
            double_conv = ModExcelOut.G_XLS_Conventional_KW2
        End If
        ' The result of the report preparation is not checked, and 0 is returned either way.
        ret_val = DoMakeExcelReport_PrepareValFormat1(intYYYY, intMM)
        Call DoMakeDailyData(intAVGorMAX - 1, double_conv, intGetMONTHDATANum, intDaysInMonth)   ' 1:AVG 2:MAX -> 0:AVG 1:MAX
        '
        Return 0
    End Function

    '	DoAnalyze_AggregateReadData
    '		’Pˆê“dŒ÷ÌŞ¯¸‚ğÇ‚İ‚İ‚·‚é
    '   @param  intEcoPowerMeterNo			1:“dŒ÷P1   2: “dŒ÷P2
    Public Function DoAnalyze_AggregateReadData(ByVal intYYYY As Integer, _
                                                ByVal intMM As Integer, _
                                                ByVal intEcoPowerMeterNo As Integer) As Integer
        Dim in_counter As Integer
        Dim int_loop As Integer
        Dim int_loop2 As Integer
        Dim str_onehourdata As String
        Dim int_readret As Integer
        Dim int_daynum As Integer
        '
        in_counter = 0
        int_daynum = KSPRetNumberOfDate(intYYYY, intMM)
        For int_loop = 1 To int_daynum
            int_readret = DoReadEcoPowerMeter(intYYYY, intMM, int_loop, intEcoPowerMeterNo)
            If int_readret <> 0 Then Continue For ' a failed read leaves the last day read in G_EcoPowerMeter_1D
            For int_loop2 = 0 To 23
                '
                str_onehourdata = G_EcoPowerMeter_1D(int_loop2).DoRet1HourData(int_loop2)
                ' Empty hours are skipped, so G_XLS_MONTHDATA is packed from index 1 with no gaps:
                ' a 31-day month with every hour present fills indexes 1 to 744.
                If str_onehourdata.Length > 0 Then
                    in_counter += 1
                    G_XLS_MONTHDATA(in_counter) = str_onehourdata

                End If
            Next
        Next
        '
        If (in_counter > 0) Then
            ' The count is published for DoAnalyze_AggregateData and also returned, where
            ' DoAnalyze_Aggregate treats 0 as no data.
            G_XLS_NUMMONTHDATA = in_counter
        Else
            G_XLS_NUMMONTHDATA = 0
        End If

        Return in_counter
    End Function

    ''' <summary>
    ''' Resets rows 0 to 2, days 1 to 31, to GC_FILECHECK_NONE.
    ''' </summary>
    Private Sub DoAnalyze_ClearFlag()
        Dim int_loop As Integer
        Dim int_loop2 As Integer
        '
        For int_loop = 0 To 2
            For int_loop2 = 1 To 31
                G_FileCheckFlag(int_loop, int_loop2) = GC_FILECHECK_NONE
            Next
        Next

    End Sub

End Module
