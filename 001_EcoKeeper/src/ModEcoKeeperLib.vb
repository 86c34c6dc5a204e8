' Helpers for the EcoKeeper settings and display: Win32 INI-file reads and writes, plus the demand
' alarm thresholds and colours held in module-wide fields. Every save routine builds a section and
' key name and hands the value to DoSetIniString. RS-232C settings go to G_SystemIniPath; demand,
' client, group, channel and colour settings go to G_MyIniPath. Other helpers format seconds as
' clock text, find week boundaries and week numbers, and split fixed-width list rows.
' DoGetIniString writes the default back into the file when a key is missing or blank, so reading
' settings can also create them.
Imports System.Runtime.InteropServices

Module ModEcoKeeperLib

#Region "型宣言"

#End Region

#Region "Win32API"


#End Region

#Region "定数宣言"
#End Region

#Region "ho変数宣言"

    ''' <summary>
    ''' Demand alarm thresholds. They start at 0 until loaded, and DoSetDemAlmSetting persists them.
    ''' </summary>
    Public G_DemAlm1 As Double = 0           '  デマンド警報①
    Public G_DemAlm2 As Double = 0           '  デマンド警報②
    Public G_DemAlm3 As Double = 0           '  デマンド警報③
    ''' <summary>
    ''' Four alarm colours, all white by default. DoSetDemAlmSetting writes only the first three.
    ''' </summary>
    Public G_DemAlmColor1 As Color = Color.FromArgb(&HFF, &HFF, &HFF)           '  デマンド警報色①
    Public G_DemAlmColor2 As Color = Color.FromArgb(&HFF, &HFF, &HFF)           '  デマンド警報色②
    Public G_DemAlmColor3 As Color = Color.FromArgb(&HFF, &HFF, &HFF)           '  デマンド警報色③
    Public G_DemAlmColor4 As Color = Color.FromArgb(&HFF, &HFF, &HFF)           '  デマンド警報色④


#End Region

#Region "デマンド関連"

    '##################################################################################
    '
    '   機能        :   COMポート設定
    '##################################################################################
    Public Sub DoSetComSetting()
        ' Writes the five serial-port fields of the first demand device to the "RS232C" section of
        ' the system INI file. The values are passed as they are, with no validation.
        Dim wSec As String


        wSec = "RS232C"
        DoSetIniString(wSec, "ComPort", G_RS_Com, G_SystemIniPath)
        DoSetIniString(wSec, "ComDisc", G_RS_Disc, G_SystemIniPath)
        DoSetIniString(wSec, "DataBits", G_RS_DataBits, G_SystemIniPath)
        DoSetIniString(wSec, "Parity", G_RS_Parity, G_SystemIniPath)
        DoSetIniString(wSec, "StopBits", G_RS_StopBits, G_SystemIniPath)

    End Sub

    Public Sub DoSetComSetting2()
        Dim wSec As String


        ' Same layout as DoSetComSetting, but for the second device in section "RS232C_2", so both
        ' ports can be stored side by side.
        wSec = "RS232C_2"
        DoSetIniString(wSec, "ComPort", G_RS_Com_2, G_SystemIniPath)
        DoSetIniString(wSec, "ComDisc", G_RS_Disc_2, G_SystemIniPath)
        DoSetIniString(wSec, "DataBits", G_RS_DataBits_2, G_SystemIniPath)
        DoSetIniString(wSec, "Parity", G_RS_Parity_2, G_SystemIniPath)
        DoSetIniString(wSec, "StopBits", G_RS_StopBits_2, G_SystemIniPath)

    End Sub
    '##################################################################################
    '
    '   機能        :   デマンド契約電力保存
    '##################################################################################
    Public Sub DoSetDmdCont(ByVal iVal As Double)

        ' The "0" format rounds to a whole number before saving, so a contract value of 1234.6 is
        ' stored as "1235".
        DoSetIniString("Demand", "Cont", Format(iVal, "0"), G_MyIniPath)

    End Sub


    '##################################################################################
    '
    '   機能        :   クライアント保存
    '##################################################################################
    Public Sub DoSetClient(ByVal iNo As Integer)

        ' Keys are zero-padded to two digits, so client 3 is stored under "Name03" in section
        ' "Client".
        DoSetIniString("Client", "Name" + Format(iNo, "00"), G_ClientName(iNo), G_MyIniPath)


    End Sub
    '##################################################################################
    '
    '   機能        :   グループ保存
    '##################################################################################
    Public Sub DoSetGroup(ByVal iNo As Integer)
        Dim i As Integer
        ' Saves the group name and then both relay channel slots. Group 3 writes "Name03",
        ' "ch0301" and "ch0302".
        DoSetIniString("Group", "Name" + Format(iNo, "00"), G_GroupName(iNo), G_MyIniPath)
        For i = 1 To 2
            DoSetIniString("Group", "ch" + Format(iNo, "00") + Format(i, "00"), G_GroupCh(iNo, i).ToString, G_MyIniPath)

        Next

    End Sub
    '##################################################################################
    '
    '   機能        :   グループ名保存
    '##################################################################################
    Public Sub DoSetGroupName(ByVal iNo As Integer)
        ' Updates only the name key, leaving the group's channel keys untouched.
        DoSetIniString("Group", "Name" + Format(iNo, "00"), G_GroupName(iNo), G_MyIniPath)


    End Sub
    '##################################################################################
    '
    '   機能        :   グループリレー保存
    '##################################################################################
    Public Sub DoSetGroupCh(ByVal iNo As Integer, ByVal Chno As Integer)

        ' Writes one channel slot. The key joins the two-digit group number and the two-digit
        ' channel number, so group 3, channel 2 becomes "ch0302".
        DoSetIniString("Group", "ch" + Format(iNo, "00") + Format(Chno, "00"), G_GroupCh(iNo, Chno).ToString, G_MyIniPath)

    End Sub
    '##################################################################################
    '
    '   機能        :   （デマンド装置①）チャネル設定値保存
    '##################################################################################
    Public Sub DoSetCh(ByVal iNo As Integer)

        ' Four keys per channel share the same two-digit suffix. Channel 7 writes "Name07",
        ' "BRName07", "BRPM107" and "BRPM207".
        DoSetIniString("Ch", "Name" + Format(iNo, "00"), G_ChName(iNo), G_MyIniPath)
        DoSetIniString("Ch", "BRName" + Format(iNo, "00"), G_GOUKINumber(iNo), G_MyIniPath)
        DoSetIniString("Ch", "BRPM1" + Format(iNo, "00"), G_GOUKINumberPM1(iNo), G_MyIniPath)
        DoSetIniString("Ch", "BRPM2" + Format(iNo, "00"), G_GOUKINumberPM2(iNo), G_MyIniPath)

    End Sub

    '##################################################################################
    '
    '   機能        :   （デマンド装置②）チャネル設定値保存
    '##################################################################################
    Public Sub DoSetCh2(ByVal iNo As Integer)

        ' The second device's channel names go to their own section "Ch2", so they do not
        ' overwrite the first device's "Ch" names.
        DoSetIniString("Ch2", "Name" + Format(iNo, "00"), G_ChName_2(iNo), G_MyIniPath)
        DoSetIniString("Ch", "BRPM1" + Format(iNo, "00"), G_GOUKINumberPM1(iNo), G_MyIniPath)
        DoSetIniString("Ch", "BRPM2" + Format(iNo, "00"), G_GOUKINumberPM2(iNo), G_MyIniPath)

    End Sub

    '##################################################################################
    '
    '   機能        :   色設定
    '##################################################################################
    Public Sub DoSetIniColor(ByVal Cname As String, ByVal ColR As Integer, ByVal ColG As Integer, ByVal ColB As Integer)

        '赤
        DoSetIniString("Color", Cname + "_R", Format(ColR, "0"), G_MyIniPath)
        '緑
        DoSetIniString("Color", Cname + "_G", Format(ColG, "0"), G_MyIniPath)
        '青
        DoSetIniString("Color", Cname + "_B", Format(ColB, "0"), G_MyIniPath)

    End Sub

    Public Sub DoSetDemAlmSetting()
        ' The local string Color shadows the Color type inside this routine, so "DemAlm1" + Color
        ' produces key names such as "DemAlm1Color_R".
        Dim Name As String = "DemAlm"
        Dim Color As String = "Color"


        ' The thresholds are written with the culture's default Double text, while the colour
        ' bytes below are written as plain integers.
        DoSetIniString(Name, "DemAlm1", G_DemAlm1.ToString, G_MyIniPath)
        DoSetIniString(Name, "DemAlm2", G_DemAlm2.ToString, G_MyIniPath)
        DoSetIniString(Name, "DemAlm3", G_DemAlm3.ToString, G_MyIniPath)

        DoSetIniString(Name, "DemAlm1" + Color + "_R", Format(G_DemAlmColor1.R, "0"), G_MyIniPath)
        DoSetIniString(Name, "DemAlm1" + Color + "_G", Format(G_DemAlmColor1.G, "0"), G_MyIniPath)
        DoSetIniString(Name, "DemAlm1" + Color + "_B", Format(G_DemAlmColor1.B, "0"), G_MyIniPath)

        DoSetIniString(Name, "DemAlm2" + Color + "_R", Format(G_DemAlmColor2.R, "0"), G_MyIniPath)
        DoSetIniString(Name, "DemAlm2" + Color + "_G", Format(G_DemAlmColor2.G, "0"), G_MyIniPath)
        DoSetIniString(Name, "DemAlm2" + Color + "_B", Format(G_DemAlmColor2.B, "0"), G_MyIniPath)

        DoSetIniString(Name, "DemAlm3" + Color + "_R", Format(G_DemAlmColor3.R, "0"), G_MyIniPath)
        DoSetIniString(Name, "DemAlm3" + Color + "_G", Format(G_DemAlmColor3.G, "0"), G_MyIniPath)
        DoSetIniString(Name, "DemAlm3" + Color + "_B", Format(G_DemAlmColor3.B, "0"), G_MyIniPath)

    End Sub


#End Region
#Region "時間変換（省略含む）"

    '##################################################################################
    '
    '   機能        :   秒から「時間：分」変換
    '   備考        :   1時間未満は「分」で表示、60分以上は「時間：分」で表示
    '               :   09/03/11
    '##################################################################################
    Public Function DoCngSecToMin(ByVal iSec As Integer) As String

        ' Only the Hours and Minutes parts of the TimeSpan are used, and leftover seconds are
        ' dropped. 3725 seconds gives "1:02", and 125 seconds gives "2".
        Dim wSec As New TimeSpan(0, 0, iSec)

        If wSec.Hours > 0 Then
            Return wSec.Hours.ToString() + ":" + wSec.Minutes.ToString("00")
        Else
            Return wSec.Minutes.ToString("0")
        End If

    End Function
    '##################################################################################
    '
    '   機能        :   0なら空白
    '   備考        :   
    '               :   09/03/11
    '##################################################################################
    Public Function DoIfZeroSp(ByVal wA As Double, ByVal RetStr As String) As String

        ' Blank is returned for exactly zero only. Any other value, including a negative one,
        ' passes RetStr through unchanged.
        If wA = 0 Then 'ルーチン的にVal(RetStr)として使われる事が多いので
            Return ""
        Else
            Return RetStr
        End If

    End Function
    '##################################################################################
    '
    '   機能        :   秒を「時:分:秒」表記に変換
    '   備考        :   0秒なら空白
    '               :   09/09/18
    '##################################################################################
    Public Function DoGetTimeFormatForSec(ByVal iSec As Integer) As String
        Dim wHour, wMin, wSec As Integer
        Dim wWork As Integer

        ' Splits the seconds by peeling off the remainder at each step. For 3725: wSec = 5, then
        ' 3720 / 60 = 62, wMin = 2, then 60 / 60 gives wHour = 1. Because the remainder is
        ' subtracted before each division, the division is always exact.
        wWork = iSec
        wHour = 0
        wMin = 0
        wSec = wWork Mod 60
        wWork = wWork - wSec
        wWork = wWork / 60
        wMin = wWork Mod 60
        wWork = wWork - wMin
        wHour = wWork / 60

        ' For 3725 the result is "1:02:05", and for 125 it is "02:05". Hours are not capped at 24,
        ' so 90000 gives "25:00:00".
        If wHour = 0 And wMin = 0 And wSec = 0 Then
            Return ""
        ElseIf wHour = 0 Then
            Return Format(wMin, "00") + ":" + Format(wSec, "00")
        Else
            Return Format(wHour, "0") + ":" + Format(wMin, "00") + ":" + Format(wSec, "00")
        End If

    End Function


    '##################################################################################
    '
    '   機能        :   週の先頭日を得る
    '   備考        :   
    '               :   09/03/24
    '##################################################################################
    Public Function DoGetWeekHeadDate(ByVal iDate As Date) As Date
        Dim wWeekday As Integer
        Dim wRDate As Date

        ' With Sunday first, Weekday returns 1 for Sunday through 7 for Saturday.
        wWeekday = Weekday(iDate, FirstDayOfWeek.Sunday)

        ' Steps back to the Sunday of the same week; a Wednesday (4) moves back 3 days. The time
        ' of day on iDate is kept.
        wRDate = iDate.AddDays(1 - wWeekday)
        Return wRDate

    End Function

    '##################################################################################
    '
    '   機能        :   月内の週数を得る（先頭日：日曜）
    '   備考        :   
    '               :   09/03/24
    '##################################################################################
    Public Function DoGetWeekNum(ByVal iDate As Date) As Integer

        Dim wDate As Date
        Dim wWeekday, wDays As Integer
        Dim wWeekNo As Integer


        ' Builds the first day of the same month from text, so the time of day plays no part in
        ' the result.
        wDate = Date.Parse(iDate.Year.ToString + "/" + iDate.Month.ToString + "/1")
        wWeekday = Weekday(wDate, FirstDayOfWeek.Sunday)
        ' Offsets the day by the weekday of the 1st, so the first row runs from the 1st to the
        ' first Saturday. If the 1st is a Wednesday (4), the 4th (Saturday) gives 6 \ 7 + 1 = 1,
        ' and the 5th (Sunday) gives 7 \ 7 + 1 = 2.
        wDays = wWeekday + iDate.Day - 2
        wWeekNo = wDays \ 7 + 1
        Return wWeekNo

    End Function
#End Region
#Region "数値変換"
    '##################################################################################
    '
    '   機能        :   値を得る
    '##################################################################################
    Public Function DoGetListValue(ByVal ListRow As String) As Double


        ' The first five characters of a list row hold the value in tenths. A row starting "01234"
        ' gives 123.4. Val stops at the first non-numeric character, and an empty row gives 0.
        Return Val(Mid(ListRow, 1, 5)) * 0.1


    End Function
    '##################################################################################
    '
    '   機能    :   グループの順位を得る
    '##################################################################################
    Public Function DoGetListRank(ByVal ListRow As String) As Double


        ' Characters 6 to 8 hold the stored number, which is mapped back through DoListGetChNo.
        ' "001" gives 1, and "000" gives 2. The result is whole but is returned as a Double.
        Return CInt(DoListGetChNo(CInt(Val(Mid(ListRow, 6, 3)))))


    End Function
    '##################################################################################
    '
    '   機能    :   リスト格納番号への変換
    '##################################################################################
    Public Function DoListSetChNo(ByVal iNo As Integer) As Integer

        ' 2 - iNo is its own inverse: stored 0, 1 and 2 map back to 2, 1 and 0. That is why
        ' DoListSetChNo and DoListGetChNo use the same formula.
        Return 2 - iNo

    End Function
    '##################################################################################
    '
    '   機能        :   リスト番号での値にする
    '##################################################################################
    Public Function DoListGetChNo(ByVal iNo As Integer) As Integer

        Return 2 - iNo

    End Function
    '##################################################################################
    '
    '   機能        :   iniから読込む（stringとして）
    '   備考        :   system.dllのインポートが必要
    '               :   09/06/08
    '##################################################################################
    Public Function DoGetIniString(ByVal iSec As String, ByVal iKey As String, ByVal iDef As String, ByVal iniFllPath As String) As String
        ' Any error jumps to EndLine. The function then ends without a Return, so the caller
        ' receives Nothing instead of a string.
        On Error GoTo EndLine

        Dim mySb As New Text.StringBuilder(256)
        Dim CRet As Integer
        Dim wDef As String
        Dim wRtc As String

        wDef = iDef
        ' An empty default is passed on purpose. That way a missing key and a key with a blank
        ' value both read back as "", and both are treated alike below. Values longer than the
        ' 256-character buffer are cut off.
        CRet = GetPrivateProfileString(iSec, iKey, "", mySb, mySb.Capacity, iniFllPath)
        wRtc = mySb.ToString()
        ' Writes the default into the file. A first read of an unset key therefore creates it, and
        ' a blank value is replaced.
        If wRtc = "" Then
            CRet = WritePrivateProfileString(iSec, iKey, wDef, iniFllPath)
            wRtc = wDef
        End If

        ' Surrounding spaces are removed only from the returned text, not from what is stored in
        ' the file.
        Return Trim(wRtc)


        Exit Function
EndLine:
    End Function
    '##################################################################################
    '
    '   機能        :   iniから読込む（stringとして） 2009/09/01 (Doiszeroが有る為)
    '   備考        :   system.dllのインポートが必要
    '               :   09/06/08
    '##################################################################################
    Public Function DoGetIniString2(ByVal iSec As String, ByVal iKey As String, ByVal iDef As String, ByVal iniFllPath As String) As String
        On Error GoTo EndLine

        Dim mySb As New Text.StringBuilder(256)
        Dim CRet As Integer
        Dim wDef As String
        Dim wRtc As String

        wDef = iDef
        ' Here the default goes to the API. A missing key returns iDef without writing anything,
        ' while a key that exists but is blank returns "" and stays blank. DoGetIniString would
        ' instead overwrite it with the default.
        CRet = GetPrivateProfileString(iSec, iKey, wDef, mySb, mySb.Capacity, iniFllPath)
        wRtc = mySb.ToString()

        Return Trim(wRtc)


        Exit Function
EndLine:
    End Function
    '##################################################################################
    '
    '   機能        :   iniから読込む（Longとして）
    '   備考        :   system.dllのインポートが必要
    '               :   09/06/08
    '##################################################################################
    Public Function DoGetIniStringLng(ByVal iSec As String, ByVal iKey As String, ByVal iDef As Long, ByVal iniFllPath As String) As Long
        On Error GoTo EndLine

        Dim wDef As String
        Dim wRtc As Long

        ' The default is converted to text so that DoGetIniString can write it into the file when
        ' the key is missing.
        wDef = CStr(iDef)

        ' Text that CLng cannot convert raises an error and the function returns iDef.
        wRtc = CLng(DoGetIniString(iSec, iKey, wDef, iniFllPath))
        Return wRtc

        Exit Function
EndLine:
        Return iDef
    End Function
    '##################################################################################
    '
    '   機能        :   iniに書込む（stringとして）
    '   備考        :   system.dllのインポートが必要
    '               :   09/06/08
    '##################################################################################
    Public Sub DoSetIniString(ByVal iSec As String, ByVal iKey As String, ByVal iStr As String, ByVal iniFllPath As String)
        ' Write failures are ignored. Nothing is returned, and the WritePrivateProfileString
        ' result in CRet is never checked.
        On Error GoTo EndLine

        Dim CRet As Integer
        Dim wSet As String

        wSet = iStr

        CRet = WritePrivateProfileString(iSec, iKey, wSet, iniFllPath)

        Exit Sub
EndLine:
    End Sub
    '##################################################################################
    '
    '   機能        :   iniに書込む（Longとして）
    '   備考        :   system.dllのインポートが必要
    '               :   09/06/08
    '##################################################################################
    Public Sub DoSetIniStringLng(ByVal iSec As String, ByVal iKey As String, ByVal iStr As Long, ByVal iniFllPath As String)
        On Error GoTo EndLine

        Dim CRet As Integer
        Dim wSet As String

        ' The Long is stored as plain digits. Reading it back with DoGetIniStringLng gives the
        ' same value.
        wSet = CStr(iStr)

        CRet = WritePrivateProfileString(iSec, iKey, wSet, iniFllPath)

        Exit Sub
EndLine:
    End Sub

#End Region


End Module
