'
'*******************************************************************************
'*  module PRG-ID : ModExcelOut.vb                                              *
'*  Outline       : Excel出力用編集                                             *
'*                                                                              *
'*  Envrionment   : Microsoft Visual Basic.net Framework 4.0                    *
'*******************************************************************************
'
Module ModExcelOut
    '---------------------------------------------------------- 定数宣言
    Private Const C_ExcelOutBaseInf_IniFile As String = "Customer.ini"
    ''' <summary>
    ''' Each daily array below uses this as its upper bound and is indexed by day of month, from 1
    ''' to 31, so DoMakeDailyData needs intNumDay no greater than 31.
    ''' </summary>
    Public Const GC_DAILY_MAX As Integer = 31
    '---------------------------------------------------------- グローバル変数定義
    Public G_XLS_CustomerName As String = "〇〇〇〇"                  ' 顧客名
    Public G_XLS_CustomerTitle As String = "様"
    Public G_XLS_EquiptName As String = "No.1"                          '　設備名
    Public G_XLS_Conventional_KW1 As Double = 12.6        ' 従来値1
    Public G_XLS_Conventional_KW2 As Double = 12.6           ' 従来値2
    '' 20161212 料金単価（kWあたり）を管理
    Public G_XLS_ElectricityUnitPrice As Double = 2.25           ' 料金単価
    Public G_XLS_CurrencyUnit As String = "NTD"           ' 通貨単位

    '' MAX.744データ
    Public Const GC_XLS_MAXMONTHDATA As Integer = 744
    ''' <summary>
    ''' Raw record strings are read from index 1 up to G_XLS_NUMMONTHDATA, so slot 0 of the 745
    ''' slots is never read.
    ''' </summary>
    Public G_XLS_MONTHDATA(GC_XLS_MAXMONTHDATA) As String
    '
    Public G_XLS_NUMMONTHDATA As Integer = 0
    '
    Public G_XLS_YYYY As Integer   ' 出力対象の年月
    Public G_XLS_MM As Integer
    ''' <summary>
    ''' Column 3 (day) also marks whether a row is valid: both prepare functions reset it to 0 for
    ''' every row they scan, and DoMakeDailyData only picks up rows whose day is 1 or more.
    ''' </summary>
    Public G_XLS_YMDH(GC_XLS_MAXMONTHDATA, 5) As Integer ' 年月日時[行][1:4 / 2:2 / 3:2 / 4:2]
    Public G_XLS_KWH(GC_XLS_MAXMONTHDATA) As Double '' 積算電力量
    Public G_XLS_KW(GC_XLS_MAXMONTHDATA) As Double '' 需要
    Public G_XLS_EXEHOUR1(GC_XLS_MAXMONTHDATA) As Double '' 運転時間１
    Public G_XLS_EXEHOUR2(GC_XLS_MAXMONTHDATA) As Double '' 運転時間2
    '
    Public G_XLS_HOUR_Diff(GC_XLS_MAXMONTHDATA) As Double ' 向こう1時間の運転時間
    '
    Public G_DAILY_ENESAVE(GC_DAILY_MAX) As Double     ' 省エネ
    Public G_DAILY_CONVENS(GC_DAILY_MAX) As Double     ' 従来
    Public G_DAILY_OPEHOUR(GC_DAILY_MAX) As Double


    ''' <summary>
    ''' This is reset to zero at the start of each DoMakeDailyData call and is the base for the
    ''' utilization rate, the conventional power and the reduction figures.
    ''' </summary>
    Public G_DailyOperationTime_SUM As Double = 0
    Public G_PowerSavingEquipUtilizationRate As Double = 0      '' 省エネ機器稼働率  ( 10 / 30 ) × 100 %
    Public G_ConventionalOpeMomentaryPower As Double = 0        '' 従来運転のため瞬間電力
    Public G_PowerSavControlOpe As Double = 0                      ' AVG or MAX
    Public G_PowerReductionRate As Double = 0                   '' 削減率
    Public G_PowerReductionAmount As Double = 0                 '' 削減金額
    ''' <summary>
    ''' Loading replaces the field initializers above with values from the ini file; each
    ''' initializer is only the default passed for its key.
    ''' </summary>
    Public Sub DoInitExcelOut()
        DoInitExcelOut_Default()
    End Sub

    ''' <summary>
    ''' Writes the same section and keys that DoInitExcelOut_Default reads, so a key renamed here
    ''' must be renamed there too, and the spelling Equiptment is part of the stored key. Numbers
    ''' are stored rounded, kW to one decimal and price to two.
    ''' </summary>
    Public Sub DoSaveExcelOutBaseInf()
        Dim strFullPath As String
        strFullPath = G_MyPath & "\" & C_ExcelOutBaseInf_IniFile
        '
        Dim strSectionXLS As String = "BASEINF"
        '' 顧客名
        KSPDoSetIniString(strSectionXLS, "Customer", G_XLS_CustomerName, strFullPath)
        '' 顧客名称
        KSPDoSetIniString(strSectionXLS, "CustomerTitle", G_XLS_CustomerTitle, strFullPath)
        '' 設備名
        KSPDoSetIniString(strSectionXLS, "Equiptment", G_XLS_EquiptName, strFullPath)
        '' 従来値1（KW）
        KSPDoSetIniString(strSectionXLS, "ConventKW1", G_XLS_Conventional_KW1.ToString("0.0"), strFullPath)
        '' 従来値2（KW）
        KSPDoSetIniString(strSectionXLS, "ConventKW2", G_XLS_Conventional_KW2.ToString("0.0"), strFullPath)
        '' 電気使用料
        KSPDoSetIniString(strSectionXLS, "UnitPrice", G_XLS_ElectricityUnitPrice.ToString("0.00"), strFullPath)
        '' 通貨単位
        KSPDoSetIniString(strSectionXLS, "CurrencyUnit", G_XLS_CurrencyUnit, strFullPath)
    End Sub

    ''' <summary>
    ''' Numeric keys pass through Val, which reads only the leading number of the text and gives 0
    ''' when there is none, so a garbled entry loads as 0 rather than raising an error.
    ''' </summary>
    Private Sub DoInitExcelOut_Default()
        Dim strFullPath As String

        strFullPath = G_MyPath & "\" & C_ExcelOutBaseInf_IniFile
        '
        Dim strSectionXLS As String = "BASEINF"
        '' 顧客名
        G_XLS_CustomerName = KSPDoGetIniString(strSectionXLS, "Customer", G_XLS_CustomerName, strFullPath)
        '' 顧客名称
        G_XLS_CustomerTitle = KSPDoGetIniString(strSectionXLS, "CustomerTitle", G_XLS_CustomerTitle, strFullPath)
        '' 設備名
        G_XLS_EquiptName = KSPDoGetIniString(strSectionXLS, "Equiptment", G_XLS_EquiptName, strFullPath)
        '' 従来値1（KW）
        G_XLS_Conventional_KW1 = Val(KSPDoGetIniString(strSectionXLS, "ConventKW1", G_XLS_Conventional_KW1.ToString("0.0"), strFullPath))
        '' 従来値2（KW）
        G_XLS_Conventional_KW2 = Val(KSPDoGetIniString(strSectionXLS, "ConventKW2", G_XLS_Conventional_KW2.ToString("0.0"), strFullPath))
        '' 電気使用料
        G_XLS_ElectricityUnitPrice = Val(KSPDoGetIniString(strSectionXLS, "UnitPrice", G_XLS_ElectricityUnitPrice.ToString("0.00"), strFullPath))
        '' 通貨単位
        G_XLS_CurrencyUnit = KSPDoGetIniString(strSectionXLS, "CurrencyUnit", G_XLS_CurrencyUnit, strFullPath)
    End Sub
    '
    Public Sub DoMakeDailyData(ByVal intAVGorMAX As Integer, ByVal dlbConventional_KW As Double, _
                               ByVal intNUMMONTHDATA As Integer, ByVal intNumDay As Integer)
        ' For each day from 1 to intNumDay, the method scans every loaded record and keeps the
        ' records whose day column equals that day, so the work grows as days times records. For
        ' each day it totals the kWh values and finds the largest, totals the hour differences,
        ' and takes the largest run-hours-1 reading. G_XLS_HOUR_Diff is read along with the arrays
        ' the prepare functions fill.
        Dim dlbMAXSUM As Double = 0
        Dim dlbSUM As Double = 0
        G_DailyOperationTime_SUM = 0 '向こう1時間の運転時間
        Dim dlbHourSUM As Double
        Dim dlbHOURMAX As Double
        Dim intCounter As Integer
        Dim i As Integer

        For i = 1 To intNumDay
            dlbMAXSUM = 0
            dlbSUM = 0
            dlbHourSUM = 0
            dlbHOURMAX = 0
            intCounter = 0
            '
            For k As Integer = 1 To intNUMMONTHDATA
                If G_XLS_YMDH(k, 3) = i Then
                    intCounter = intCounter + 1
                    dlbSUM += G_XLS_KWH(k)
                    If dlbMAXSUM < G_XLS_KWH(k) Then
                        dlbMAXSUM = G_XLS_KWH(k)
                    End If
                    '
                    dlbHourSUM = dlbHourSUM + G_XLS_HOUR_Diff(k)
                    ' G_XLS_EXEHOUR1 24H積算数値  又は  G_XLS_HOUR_Diff 運転時間経過数値
                    If dlbHOURMAX < G_XLS_EXEHOUR1(k) Then
                        dlbHOURMAX = G_XLS_EXEHOUR1(k)
                    End If
                End If
            Next k
            '
            G_DAILY_ENESAVE(i) = 0
            ' If intAVGorMAX is 0, the method takes the mean of the day's kWh readings; any other
            ' value takes the largest. For example, readings 10, 20 and 30 give 20 as the average
            ' and 30 as the maximum. A day with no records gives 0 in both cases.
            If intAVGorMAX = 0 Then
                ' 平均
                If intCounter > 0 Then
                    G_DAILY_ENESAVE(i) = dlbSUM / intCounter
                End If
            Else
                ' 最大
                G_DAILY_ENESAVE(i) = dlbMAXSUM
            End If
            '
            G_DAILY_OPEHOUR(i) = dlbHOURMAX
            ' The conventional value for a day is its largest run-hours-1 reading times the given
            ' kW. For example, 8 hours at 12.6 kW gives 100.8.
            G_DAILY_CONVENS(i) = dlbHOURMAX * dlbConventional_KW ' 需要パネルでのカレントの運転時間をかけた
            '
            G_DailyOperationTime_SUM += dlbHourSUM ' 向こう1時間の運転時間のトータル
            '
            If G_DailyOperationTime_SUM < dlbHOURMAX Then '' 対象日の最生終了時間（24時間時計の積算数値と比較）
                ' The comparison uses the running monthly total, not the day's own total. So the
                ' total is raised only when a single day's hour reading is larger than everything
                ' added up so far.
                G_DailyOperationTime_SUM = dlbHOURMAX
            End If
        Next i
        '' 省エネ機器稼働率  ( 10 / 30 ) × 100 %
        Dim dlb24H As Double = 24 * intNumDay ''月日数

        If dlb24H > 0 Then
            ' For example, 300 hours over a 30-day month gives 300 / 720 × 100 ≈ 41.7 percent. The
            ' guard keeps an intNumDay of 0 from causing a division by zero.
            G_PowerSavingEquipUtilizationRate = (G_DailyOperationTime_SUM / dlb24H) * 100
        Else
            G_PowerSavingEquipUtilizationRate = 0
        End If
        '' 従来運転のため瞬間電力
        G_ConventionalOpeMomentaryPower = dlbConventional_KW * G_DailyOperationTime_SUM
        '' AVG or MAX
        G_PowerSavControlOpe = G_DAILY_ENESAVE(intNumDay)
        '' 削減率
        If G_ConventionalOpeMomentaryPower > 0 Then
            ' The measured side is G_DAILY_ENESAVE(intNumDay), which is the figure for the last
            ' day only. For example, a conventional value of 1000 and a measured value of 250 give
            ' (1000 − 250) / 1000 × 100 = 75 percent.
            G_PowerReductionRate = ((G_ConventionalOpeMomentaryPower - G_PowerSavControlOpe) / G_ConventionalOpeMomentaryPower) * 100
        Else
            G_PowerReductionRate = 0
        End If
        ' The amount is the conventional minus the measured value used for the reduction rate, times the unit price.
        G_PowerReductionAmount = (G_ConventionalOpeMomentaryPower - G_PowerSavControlOpe) * G_XLS_ElectricityUnitPrice
    End Sub

    ''' <summary>
    ''' Record layout: date YYYYMMDD, time hhmmss, meter number (imported) or station number 1 to 99
    ''' (polled), then kW, kWh, run hours 1 and 2. Returns 0 or minus the number of skipped records.
    ''' </summary>
    Public Function DoMakeExcelReport_PrepareValFormat1(ByVal intSelectedYYYY As Integer, ByVal intSelectedMM As Integer) As Integer
        Dim intResult As Integer = 0
        Dim intCMPYYYY As Integer = 0 ' 対象テータYYYY
        Dim intCMPMM As Integer = 0
        Dim intCMPDD As Integer = 0
        Dim intCMPhh As Integer = 0
        Dim intCMPmin As Integer = 0
        ' intCounter packs the accepted records together from index 1 upward, so after any skips a
        ' stored row sits at a lower index than its source row.
        Dim intCounter As Integer
        Dim intNUMMONTHDATA As Integer
        '
        Dim intPtr As Integer
        Dim strDATA As String
        Dim strDateYYYY As String
        Dim strTIME As String
        Dim intNSTR As Integer

        intNUMMONTHDATA = G_XLS_NUMMONTHDATA
        intCounter = 0
        For i As Integer = 1 To intNUMMONTHDATA
            strDATA = G_XLS_MONTHDATA(i)
            ' Each row's day column is cleared before it is checked. In step i a write only
            ' reaches index intCounter, which is at most i, so rows above the final count keep day
            ' 0 and DoMakeDailyData ignores them.
            G_XLS_YMDH(i, 3) = 0
            intPtr = 1
            ' These calls share intPtr and read fields one after another, so their order must
            ' match the record layout.
            strDateYYYY = KspGetField(intPtr, strDATA)
            strTIME = KspGetField(intPtr, strDATA)
            intNSTR = Val(KspGetField(intPtr, strDATA))
            ' Only the lengths are checked here. The text is then split by position: characters
            ' 1–4 are the year, 5–6 the month and 7–8 the day.
            If strDateYYYY.Length <> 8 Then '' YYYYMMDD
                intResult -= 1
                Continue For
            End If
            If strTIME.Length <> 6 Then '' hhmmss
                intResult -= 1
                Continue For
            End If
            If intNSTR < 1 Or intNSTR > 99 Then '' 計器No.
                intResult -= 1
                Continue For
            End If
            '
            intCMPYYYY = Val(strDateYYYY.Substring(0, 4))
            intCMPMM = Val(strDateYYYY.Substring(4, 2))
            intCMPDD = Val(strDateYYYY.Substring(6, 2))
            '
            intCMPhh = Val(strTIME.Substring(0, 2))
            ' The seconds, characters 5–6 of hhmmss, are not kept.
            intCMPmin = Val(strTIME.Substring(2, 2))
            '
            If intSelectedYYYY <> intCMPYYYY Then
                intResult -= 1
                Continue For
            End If
            ' Records from any other year or month also count as skipped, so a negative result
            ' includes records outside the chosen period as well as malformed ones.
            If intSelectedMM <> intCMPMM Then
                intResult -= 1
                Continue For
            End If
            '
            intCounter += 1
            If intCounter > GC_XLS_MAXMONTHDATA Then
                Exit For
            End If
            '
            G_XLS_YMDH(intCounter, 1) = intCMPYYYY
            G_XLS_YMDH(intCounter, 2) = intCMPMM
            G_XLS_YMDH(intCounter, 3) = intCMPDD
            G_XLS_YMDH(intCounter, 4) = intCMPhh
            G_XLS_YMDH(intCounter, 5) = intCMPmin
            '
            G_XLS_KW(intCounter) = Val(KspGetField(intPtr, strDATA))
            G_XLS_KWH(intCounter) = Val(KspGetField(intPtr, strDATA))
            G_XLS_EXEHOUR1(intCounter) = Val(KspGetField(intPtr, strDATA))
            G_XLS_EXEHOUR2(intCounter) = Val(KspGetField(intPtr, strDATA))
        Next i

        DoMakeExcelReport_PrepareValFormat1 = intResult
    End Function

    ''' <summary>
    ''' Unlike Format1, accepted records stay at their source index i instead of being packed
    ''' together, so rejected rows leave gaps whose day column stays 0. KSPGetYYYYMMDDhhmm splits
    ''' the timestamp from the second field, and a negative result from it rejects the record. Skips
    ''' lower the return value by one each, as in Format1.
    ''' </summary>
    Public Function DoMakeExcelReport_PrepareValFormat2(ByVal intSelectedYYYY As Integer, ByVal intSelectedMM As Integer) As Integer
        Dim intResult As Integer = 0
        Dim intCMPYYYY As Integer = 0
        Dim intCMPMM As Integer = 0
        Dim intCMPDD As Integer = 0
        Dim intCMPhh As Integer = 0
        Dim intCMPmin As Integer = 0
        Dim intCounter As Integer
        Dim intNUMMONTHDATA As Integer
        '
        Dim intResultDATE As Integer
        Dim intPtr As Integer
        Dim strDATA As String
        Dim strDateYYYY As String
        Dim strTIME As String
        Dim strWork As String
        Dim i As Integer
        Dim j As Integer

        intNUMMONTHDATA = G_XLS_NUMMONTHDATA
        For i = 1 To intNUMMONTHDATA
            strDATA = G_XLS_MONTHDATA(i)
            G_XLS_YMDH(i, 3) = 0
            intPtr = 1
            strDateYYYY = KspGetField(intPtr, strDATA)
            strTIME = KspGetField(intPtr, strDATA)
            intResultDATE = KSPGetYYYYMMDDhhmm(intCMPYYYY, intCMPMM, intCMPDD, intCMPhh, intCMPmin, strTIME)
            If intResultDATE < 0 Then
                intResult -= 1
                Continue For
            End If
            '
            If intSelectedYYYY <> intCMPYYYY Then
                intResult -= 1
                Continue For
            End If
            If intSelectedMM <> intCMPMM Then
                intResult -= 1
                Continue For
            End If
            '
            G_XLS_YMDH(i, 1) = intCMPYYYY
            G_XLS_YMDH(i, 2) = intCMPMM
            G_XLS_YMDH(i, 3) = intCMPDD
            G_XLS_YMDH(i, 4) = intCMPhh
            G_XLS_YMDH(i, 5) = intCMPmin
            '
            G_XLS_KWH(i) = Val(KspGetField(intPtr, strDATA))
            ' Fields come as kWh then kW, the reverse of the order in Format1. The loop that
            ' follows skips eleven fields (j runs 5 to 15), so run hours 1 and 2 are read from the
            ' fields after those.
            G_XLS_KW(i) = Val(KspGetField(intPtr, strDATA))
            ' 電力量積算値( kVarh)
            For j = 5 To 15
                ' 無効電力量積算値
                ' 無効電圧上昇量積算値
                ' 無効電圧降下量積算値
                ' 最大無効電力
                strWork = KspGetField(intPtr, strDATA)
            Next
            ' 運転時間数値
            G_XLS_EXEHOUR1(i) = Val(KspGetField(intPtr, strDATA))
            G_XLS_EXEHOUR2(i) = Val(KspGetField(intPtr, strDATA))
        Next i

        DoMakeExcelReport_PrepareValFormat2 = intResult
    End Function
    '
End Module
