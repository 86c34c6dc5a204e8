' Saves and restores report values held in global variables as an INI-style intermediate file, one
' key per value. DoSaveExcelIntermediateFile writes four sections in a fixed key order: BASEINF
' and AGGREGATE1 hold ITEMnn scalars, AGGREGATE2 holds a year/month header plus one
' comma-separated row per day, and MONTHLY holds ITEMnnn strings. DoReadExcelIntermediateFile
' reads the same keys back, so both routines must keep identical numbering. The header also
' carries a check string that DoExcelProcCrypt builds from the year and month. On reading,
' DoExcelProcDeCrypt turns it back into six-digit year-month text, and a header that does not
' match is flagged.
Option Strict Off
Option Explicit On

Module ModExcelIntermediateFile


        ''' <summary>
        ''' A single double-quote character; the save routine wraps the customer and equipment names
        ''' in it before writing them.
        ''' </summary>
        Public Const GC_DQUOT As String = """"






    '-----------------------------------------------
    '   システム名     : エクセル中間・読込
    '   関数名    　　 : DoReadExcelIntermediateFile
    '   戻り値         : 実行結果コード
    '-----------------------------------------------
    Public Function DoReadExcelIntermediateFile(ByVal sFullPath As String) As Integer
        ' Result code: 0 when the header is valid, -1 when the stored year is not above 2000 or
        ' the month is outside 1 to 12, and -99 when the check string does not give back the
        ' stored year and month. Every section is loaded whatever the code is, so the caller
        ' decides whether the data is usable.
        Dim nRet As Integer
        Dim i As Integer
        Dim nCurPosHonban As Integer
        Dim nCurPosMonthData As Integer
        Dim sRec As String
        Dim def_section As String
        Dim def_ITEM As String
        Dim sYYYYMM As String
        Dim sCrypt As String
        Dim sDeCrypt As String

        '全体用
        nRet = 0
        ' Keys are this prefix plus a counter: two digits for BASEINF, AGGREGATE1 and AGGREGATE2,
        ' and three digits for MONTHLY, e.g. ITEM04 or ITEM012.
        def_ITEM = "ITEM"    '項目見出し

        '-----------［ 本番データ］
        nCurPosHonban = 0

        ''読込-----------［ 本番データ,基情]
        def_section = "BASEINF"
        nCurPosMonthData = 0

        ' Each read passes the global's current value as the default, so a missing key leaves it
        ' unchanged. Numeric defaults are formatted first, so a missing key still rounds the value
        ' to that precision: 1.234 with the "0.0" default comes back as 1.2.
        nCurPosMonthData = nCurPosMonthData + 1
        G_XLS_CustomerName = KspDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_XLS_CustomerName, sFullPath)
        nCurPosMonthData = nCurPosMonthData + 1
        G_XLS_CustomerTitle = KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_XLS_CustomerTitle, sFullPath)
        nCurPosMonthData = nCurPosMonthData + 1
        G_XLS_EquiptName = KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_XLS_EquiptName, sFullPath)
        nCurPosMonthData = nCurPosMonthData + 1
        ' Val takes the leading number of the text and gives 0 when there is none, so a
        ' non-numeric entry becomes 0 instead of raising an error.
        G_XLS_Conventional_KW1 = Val(KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_XLS_Conventional_KW1.ToString("0.0"), sFullPath))
        nCurPosMonthData = nCurPosMonthData + 1
        G_XLS_Conventional_KW2 = Val(KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_XLS_Conventional_KW2.ToString("0.0"), sFullPath))
        nCurPosMonthData = nCurPosMonthData + 1
        G_XLS_ElectricityUnitPrice = Val(KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_XLS_ElectricityUnitPrice.ToString("0.00"), sFullPath))
        nCurPosMonthData = nCurPosMonthData + 1
        G_XLS_CurrencyUnit = KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_XLS_CurrencyUnit, sFullPath)

        ''読込-----------［ 本番データ,集計１]

        def_section = "AGGREGATE1"
        ' The counter restarts for each section; ITEM01 to ITEM06 here must stay in the same order
        ' as in DoSaveExcelIntermediateFile.
        nCurPosMonthData = 0

        nCurPosMonthData = nCurPosMonthData + 1
        G_DailyOperationTime_SUM = Val(KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_DailyOperationTime_SUM.ToString("0.0"), sFullPath))
        nCurPosMonthData = nCurPosMonthData + 1
        G_PowerSavingEquipUtilizationRate = Val(KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_PowerSavingEquipUtilizationRate.ToString("0.00"), sFullPath))

        nCurPosMonthData = nCurPosMonthData + 1
        G_ConventionalOpeMomentaryPower = Val(KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_ConventionalOpeMomentaryPower.ToString("0.00"), sFullPath))
        nCurPosMonthData = nCurPosMonthData + 1
        G_PowerSavControlOpe = Val(KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_PowerSavControlOpe.ToString("0.0"), sFullPath))

        nCurPosMonthData = nCurPosMonthData + 1
        G_PowerReductionRate = Val(KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_PowerReductionRate.ToString("0.0"), sFullPath))
        nCurPosMonthData = nCurPosMonthData + 1
        G_PowerReductionAmount = Val(KSPDoGetIniString2(def_section, def_ITEM & nCurPosMonthData.ToString("00"), G_PowerReductionAmount.ToString("0.0"), sFullPath))


        ''読込-----------［ 本番データ,集計2]

        def_section = "AGGREGATE2"
        nCurPosMonthData = 0

        '年月読込
        sRec = KSPDoGetIniString2(def_section, def_ITEM & "00", "", sFullPath)
        ' The header under ITEM00 is "YYYY,MM,check". The same cursor variable is handed to every
        ' KspGetField call, so successive calls take the year, the month and then the check string
        ' in turn. The daily rows start at ITEM01 and never share the header's key.
        i = 1
        G_XLS_YYYY = Val(KSPBAS1.KspGetField(i, sRec))
        G_XLS_MM = Val(KSPBAS1.KspGetField(i, sRec))

        ' The check string is verified only when the year and month are plausible; month 7 is
        ' padded, so sYYYYMM is the four-digit year followed by 07.
        If (G_XLS_YYYY > 2000 And G_XLS_MM >= 1 And G_XLS_MM <= 12) Then
            sYYYYMM = G_XLS_YYYY.ToString("0000") & G_XLS_MM.ToString("00")
            sCrypt = KSPBAS1.KspGetField(i, sRec)
            sDeCrypt = DoExcelProcDeCrypt(sCrypt)
            ' An empty result first sets -98. An empty string never equals the six-digit sYYYYMM,
            ' so the next test then sets -99, and -99 is the code returned.
            If (sDeCrypt = "") Then
                nRet = -98    '暗合化エラー　警告
            End If
            If (sYYYYMM <> sDeCrypt) Then
                nRet = -99   'ファイル不正　エラー
            End If

        Else
            nRet = -1    '年月エラー
        End If

        ' Each row holds the G_DAILY_ENESAVE, G_DAILY_CONVENS and G_DAILY_OPEHOUR values in that
        ' order. Rows saved empty for all-zero days, or absent rows, give empty fields that Val
        ' turns into 0.
        For i = 1 To GC_DAILY_MAX Step 1
            sRec = KSPDoGetIniString2(def_section, def_ITEM & i.ToString("00"), "", sFullPath)
            ' The cursor is reset to the first field for every row.
            nCurPosHonban = 1
            G_DAILY_ENESAVE(i) = Val(KspGetField(nCurPosHonban, sRec))
            G_DAILY_CONVENS(i) = Val(KspGetField(nCurPosHonban, sRec))
            G_DAILY_OPEHOUR(i) = Val(KspGetField(nCurPosHonban, sRec))
        Next i

        ''読込-----------［ 本番データ,節約時間帯データ]
        def_section = "MONTHLY"
        nCurPosMonthData = 0

        ' Reading covers all GC_XLS_MAXMONTHDATA keys, while saving writes only G_XLS_NUMMONTHDATA
        ' of them. Slots past the saved count come back as whatever the file holds for those keys,
        ' or empty.
        For i = 1 To GC_XLS_MAXMONTHDATA Step 1
            G_XLS_MONTHDATA(i) = KSPDoGetIniString2(def_section, def_ITEM & i.ToString("000"), "", sFullPath)
        Next i

        DoReadExcelIntermediateFile = nRet
    End Function


    '-----------------------------------------------
    '   システム名     : エクセル中間(INI)・書込
    '   関数名    　　 : DoSaveExcelIntermediateFile
    '   機能       　  : ＩＮＩファイルの設定を行なう
    '   引数           : 
    '               IN : パラメータファイル, 年
    '   戻り値         : 実行結果コード
    '-----------------------------------------------
    Public Function DoSaveExcelIntermediateFile(ByVal sFullPath As String, ByVal intYYYY As Integer, ByVal intMM As Integer) As Integer
        ' Writes every global back in the key order DoReadExcelIntermediateFile expects; intYYYY
        ' and intMM go only into the AGGREGATE2 header and its check string. Returns 0 in every
        ' case, and the results of the individual writes are not examined.
        Dim nRet As Integer
        Dim i As Integer
        Dim def_section As String
        Dim def_ITEM As String
        Dim sDat As String
        '全体用
        def_ITEM = "ITEM"    '項目見出し
        def_section = "BASEINF"


        nRet = 0
        i = 0

        i = i + 1
        ' The customer and equipment names are written inside double quotes; the title and
        ' currency unit are written bare.
        KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), GC_DQUOT & G_XLS_CustomerName & GC_DQUOT, sFullPath)
        i = i + 1
        KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_XLS_CustomerTitle, sFullPath)

        i = i + 1
        KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), GC_DQUOT & G_XLS_EquiptName & GC_DQUOT, sFullPath)

        i = i + 1
        ' Number formats match the defaults used on reading: one decimal for these kW values and
        ' two for the unit price.
        KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_XLS_Conventional_KW1.ToString("0.0"), sFullPath)
        i = i + 1
        KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_XLS_Conventional_KW2.ToString("0.0"), sFullPath)

        i = i + 1
        KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_XLS_ElectricityUnitPrice.ToString("0.00"), sFullPath)

        i = i + 1
        KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_XLS_CurrencyUnit, sFullPath)


        ''書込-----------［集計１]

        def_section = "AGGREGATE1"
        i = 0

        i = i + 1
        KspDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_DailyOperationTime_SUM.ToString("0.0"), sFullPath)
        i = i + 1
        KspDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_PowerSavingEquipUtilizationRate.ToString("0.00"), sFullPath)

        i = i + 1
        KspDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_ConventionalOpeMomentaryPower.ToString("0.00"), sFullPath)
        i = i + 1
        KspDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_PowerSavControlOpe.ToString("0.0"), sFullPath)

        i = i + 1
        KspDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_PowerReductionRate.ToString("0.0"), sFullPath)
        i = i + 1
        KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), G_PowerReductionAmount.ToString("0.0"), sFullPath)


        ''書込-----------［ 集計2]
        def_section = "AGGREGATE2"
        i = 0

        ' The header is "YYYY,MM," followed by the check string. The month is zero-padded, so
        ' month 3 is written as 03.
        sDat = intYYYY.ToString("0000") & "," & intMM.ToString("00") & "," & DoExcelProcCrypt(intYYYY, intMM)
        KSPDoSetIniString(def_section, def_ITEM & "00", sDat, sFullPath)

        ''書込-----------［1日]
        For i = 1 To GC_DAILY_MAX Step 1
            ' A day whose three values are all zero is written empty instead of "0.00,0.00,0.0";
            ' reading gives zeros either way.
            If (G_DAILY_ENESAVE(i) = 0 And G_DAILY_CONVENS(i) = 0 And G_DAILY_OPEHOUR(i) = 0) Then
                KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), "", sFullPath)
            Else
                ' For example, 12.5, 30 and 8 are written as "12.50,30.00,8.0".
                sDat = G_DAILY_ENESAVE(i).ToString("0.00") & "," & G_DAILY_CONVENS(i).ToString("0.00") & "," & G_DAILY_OPEHOUR(i).ToString("0.0")
                KSPDoSetIniString(def_section, def_ITEM & i.ToString("00"), sDat, sFullPath)
            End If
        Next i

        ''書込-----------［本番データ,節約時間帯データ]
        def_section = "MONTHLY"
        i = 0

        ' Only the G_XLS_NUMMONTHDATA entries in use are written; this routine does not touch
        ' MONTHLY keys above that count.
        For i = 1 To G_XLS_NUMMONTHDATA Step 1
            KspDoSetIniString(def_section, def_ITEM & i.ToString("000"), G_XLS_MONTHDATA(i), sFullPath)
        Next i

        DoSaveExcelIntermediateFile = 0
    End Function

    ''' <summary>
    ''' Builds the check string by encoding the six-digit year-month text twice with KspDoCryptHex,
    ''' using key numbers 1 and 2, and joining the results; DoExcelProcDeCrypt expects each half to
    ''' be 10 characters.
    ''' </summary>
    Private Function DoExcelProcCrypt(ByVal intYYYY As Integer, ByVal intMM As Integer) As String
        Dim sTarget As String
        Dim sCrypt1 As String
        Dim sCrypt2 As String
        Dim sCrypt3 As String
        sTarget = intYYYY.ToString("0000") & intMM.ToString("00")
        sCrypt1 = KspDoCryptHex(1, sTarget)
        sCrypt2 = KspDoCryptHex(2, sTarget)
        sCrypt3 = sCrypt1 & sCrypt2
        DoExcelProcCrypt = sCrypt3
    End Function
    ''' <summary>
    ''' Reverses DoExcelProcCrypt. It returns the decoded year-month text only when the input is
    ''' exactly 20 characters and both 10-character halves decode to the same text; otherwise it
    ''' returns an empty string.
    ''' </summary>
    Private Function DoExcelProcDeCrypt(ByVal sCrypt As String) As String
        Dim nLen As Integer
        Dim sDeCrypt1 As String
        Dim sDeCrypt2 As String

        nLen = sCrypt.Length
        If (nLen <> 20) Then
            DoExcelProcDeCrypt = ""
            Exit Function
        End If

        sDeCrypt1 = KspDoDeCryptHex(1, sCrypt.Substring(0, 10))
        sDeCrypt2 = KspDoDeCryptHex(2, sCrypt.Substring(10, 10))

        ' The halves are separate encodings of one value, so a check string whose halves disagree
        ' is rejected.
        If (sDeCrypt1 <> sDeCrypt2) Then
            DoExcelProcDeCrypt = ""
            Exit Function
        End If

        DoExcelProcDeCrypt = sDeCrypt1
    End Function


End Module
