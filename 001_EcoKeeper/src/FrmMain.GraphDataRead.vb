' Reads the stored EcoKeeper and power-meter day files for a range of dates chosen by the current
' graph type, and copies them into per-day or per-month slot arrays. The range is built from the
' selected date held in G_SelectY, G_SelectM and G_SelectD. For each day, DoReadEcoKeeperData and
' DoReadPowerMeterData fill the shared buffers G_EcoKeeperFileData and G_PowerMaterFileData(1 to
' 2). The target slot is then initialised, and the DoApend calls copy the day's items into it. The
' same buffers are overwritten on every day, so extraction has to follow each read before the next
' day is loaded. The graph modes cover seven days from the week start, each day of the selected
' month, each month of the selected year, or the selected month plus the same month a year
' earlier; the none mode only reads the selected day.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------
    '   ﾌﾟﾗｲﾍﾞｰﾄ定数定義
    '------------------------------------------------------------------------------------------

    '------------------------------------------------------------------------------------------
    '   ŒvŽZŒ‹‰Êè“¾
    '------------------------------------------------------------------------------------------
    Private Sub DoDataRead()

        ' ch chooses the power-meter channel, 1 or 2, and indexes G_PowerMaterFileData. MD starts
        ' as the length of the selected month, and the by-year branch reassigns it for each month
        ' it reads.
        Dim ch, MD As Integer

        ' Day counter for the month branch. It also serves as the 1-based slot index into the
        ' month arrays.
        Dim iCountMonth As Integer
        ' Used by both loops of the last-month branch: first over the selected month, then over
        ' the same month a year earlier. Each loop indexes a different pair of arrays.
        Dim iCountLastM As Integer
        ' Month counter for the by-year branch. Its value is parsed as the month number and used
        ' as the 1-based slot index, so a C_PASTDATA_NUMDATA_YEAR bound above 12 would make
        ' DateTime.Parse throw at month 13.
        Dim iCountYear As Integer

        Dim dtTheDay As DateTime
        ' The date taken from the three selected-date strings. Every range below is derived from
        ' it.
        Dim dtSelectDay As DateTime
        ' Start of the week that holds the selected date, as returned by DoGetWeekHeadDate. The
        ' day branch counts seven days forward from it.
        Dim dtTheWeekHead As DateTime

        ' Five pieces joined into a year/month/day string for DateTime.Parse. Elements 1 and 3
        ' hold the separator in every assignment here, and elements 0, 2 and 4 are rewritten
        ' before each parse.
        Dim WorkString(4) As String         ' Working

        ' Day counter for the inner loop of the by-year branch, which runs over every day of one
        ' month.
        Dim iCountHaba As Integer

        ' Offset 0 to 6 from the week start. It is also the 0-based slot index into the week
        ' arrays, unlike the 1-based month and year slots.
        Dim daycount As Integer

        ' Length of the same month one year earlier. It can differ from MD: a selected leap-year
        ' February gives MD 29 and this value 28.
        Dim daycountLastM As Integer

        ' The selected date moved back one year. Only its year and month are used.
        Dim lastmonday As DateTime

        ' The selected date is rebuilt from the global strings. Pieces that don't form a valid
        ' date make the DateTime.Parse below throw a FormatException before any file is read.
        WorkString(0) = G_SelectY
        WorkString(1) = "/"
        WorkString(2) = G_SelectM
        WorkString(3) = "/"
        WorkString(4) = G_SelectD

        dtSelectDay = DateTime.Parse(String.Concat(WorkString))

        dtTheWeekHead = DoGetWeekHeadDate(dtSelectDay)              ' 月曜日特定

        MD = DateTime.DaysInMonth(dtSelectDay.Year, dtSelectDay.Month)    ' 月日数

        dtTheDay = Now()        ' 現在時刻取得

        ' There is no Case Else, so a graph type that matches none of these cases reads no file
        ' and touches no buffer or slot array.
        Select Case clGlaph.DoGetGraphType()
            '------------------------------------------------------------------------------
            '   [Graph Mode]      Day  週の月曜日から7日分をデイリーで取得
            '------------------------------------------------------------------------------
            Case DEF_GRAPH_CALSS.GRAGH_DAY_MODE
                ' Seven passes, from the week start to six days after it. AddDays crosses month
                ' and year ends, so a week spanning two months reads files from both.
                For daycount = 0 To 7 - 1

                    dtTheDay = dtTheWeekHead.AddDays(daycount)                                   ' 1日ふやす

                    ' The shared buffers are overwritten by these reads on every pass, so the
                    ' extraction calls below must run before the next day is read. After the loop
                    ' they hold the week start plus six days.
                    Call ModEcoKeeperFile.DoReadEcoKeeperData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_EcoKeeperFileData)              ' EcoKeeper Data取得

                    ' Ch設定
                    ch = 1                  ' Power Channel
                    ' ch is set before each read because it picks both the buffer element and the
                    ' channel argument. Channel 1 lands in G_PowerMaterFileData(1).
                    Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得

                    ch = 2                  ' Sm Channel
                    ' Channel 2 goes into its own buffer element, so both channels are available
                    ' at the same time for the appends below.
                    Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得

                    ' The slot is initialised after the reads and before the appends, so the
                    ' appends for this day start from a freshly initialised slot.
                    Call DoInitEcoKeeperData(G_EcoKeeper_DataWeek(daycount))                        ' 区切られたデータの初期化
                    Call DoInitPowerMeterData(G_PowerMater_DataWeek(daycount))

                    ' PowerMaterから Daily Data抽出
                    ch = 1                  ' Power Channel
                    ' Slot columns 1 and 2 take channel 1 items 1 and 2, and columns 3 and 4 take
                    ' channel 2 items 1 and 2. Item 1 is extracted as IsPowData and item 2 as
                    ' SmPowData.
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataWeek(daycount), 1, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel1 電力_current
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataWeek(daycount), 2, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel1 電力_積算

                    ch = 2                  ' Sm Channel
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataWeek(daycount), 3, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel2 電力_current
                    ' The same four-column mapping is repeated in all five day loops of this
                    ' method, so changing the layout means changing each of them.
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataWeek(daycount), 4, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel2 電力_積算

                    ' EcoKeeperから Daily Data抽出
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 1, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 2, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 3, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 4, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 5, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 6, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 7, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 8, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 9, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 10, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, 11, (EcoKeeperDataType.IsPowData))
                    ' The EcoKeeper slot receives items 1 to 11 and the item numbered
                    ' C_PASTDATA_NUMDATA_YEAR, all as IsPowData. The same twelve calls are
                    ' repeated in every loop below.
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataWeek(daycount), G_EcoKeeperFileData, C_PASTDATA_NUMDATA_YEAR, (EcoKeeperDataType.IsPowData))
                Next

            '------------------------------------------------------------------------------
            '   [Graph Mode]      Month   選択月をデイリーで取得
            '------------------------------------------------------------------------------
            Case DEF_GRAPH_CALSS.GRAPH_MONTH_MODE
                ' One pass per day of the selected month, from 1 to MD. The slot index equals the
                ' day of the month, so slots above MD are not written in this branch.
                For iCountMonth = 1 To MD Step 1
                    ' The date comes from the selected year and month plus the counter. Because
                    ' the counter never passes MD, every string parsed here is a valid day.
                    WorkString(0) = dtSelectDay.Year.ToString
                    WorkString(1) = "/"
                    WorkString(2) = dtSelectDay.Month.ToString
                    WorkString(3) = "/"
                    WorkString(4) = iCountMonth.ToString

                    dtTheDay = DateTime.Parse(String.Concat(WorkString))

                    ch = 1                  ' Power Channel
                    Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得
                    ch = 2                  ' Sm Channel
                    Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得
                    Call ModEcoKeeperFile.DoReadEcoKeeperData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_EcoKeeperFileData)        ' EcoKeeper Data取得

                    ' Month slots are initialised once per day. The last-month branch fills these
                    ' same arrays for the current-year month.
                    Call DoInitPowerMeterData(G_PowerMater_DataMonth(iCountMonth))
                    Call DoInitEcoKeeperData(G_EcoKeeper_DataMonth(iCountMonth))

                    ' PowerMaterから Daily Data抽出
                    ch = 1                  ' Power Channel
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataMonth(iCountMonth), 1, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel1 電力_current
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataMonth(iCountMonth), 2, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel1 電力_積算
                    ch = 2                  ' Sm Channel
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataMonth(iCountMonth), 3, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel2 電力_current
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataMonth(iCountMonth), 4, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel2 電力_積算

                    ' EcoKeeperから Daily Data抽出
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 1, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 2, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 3, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 4, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 5, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 6, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 7, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 8, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 9, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 10, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, 11, (EcoKeeperDataType.IsPowData))
                    ' When the loop ends, the shared buffers hold the last day of the selected
                    ' month.
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountMonth), G_EcoKeeperFileData, C_PASTDATA_NUMDATA_YEAR, (EcoKeeperDataType.IsPowData))

                Next

            '------------------------------------------------------------------------------
            '   [Graph Mode]      ByYear 通期で表示
            '------------------------------------------------------------------------------
            Case DEF_GRAPH_CALSS.GRAPH_ByYEAR_MODE
                ' Runs over months 1 up to C_PASTDATA_NUMDATA_YEAR of the selected year. Each
                ' month gets one slot, which collects that whole month.
                For iCountYear = 1 To C_PASTDATA_NUMDATA_YEAR Step 1

                    ' Builds the first day of the month with inline concatenation instead of
                    ' WorkString. Only its year and month are used afterwards.
                    dtTheDay = DateTime.Parse(dtSelectDay.Year.ToString & "/" & iCountYear.ToString & "/1")     ' 月始
                    ' MD is overwritten with this month's length, for example 30 for month 4 and
                    ' 31 for month 5, so the inner loop reads exactly that month. Its earlier
                    ' value is not needed in this branch.
                    MD = DateTime.DaysInMonth(dtTheDay.Year, dtTheDay.Month)       ' 月日数

                    ' Both slots for this month are reset, and only once. The inner
                    ' loop then appends every day of the month into that same slot, so one slot
                    ' holds a whole month.
                    Call DoInitPowerMeterData(G_PowerMater_DataYear(iCountYear))
                    Call DoInitEcoKeeperData(G_EcoKeeper_DataYear(iCountYear))


                    ' PowerMaterから Daily Data抽出
                    For iCountHaba = 1 To MD Step 1
                        ' dtTheDay is reparsed inside this loop, but each new value keeps the same
                        ' year and month. Reading Year and Month from it therefore still gives the
                        ' month set by the outer loop.
                        WorkString(0) = dtTheDay.Year.ToString
                        WorkString(1) = "/"
                        WorkString(2) = dtTheDay.Month.ToString
                        WorkString(3) = "/"
                        WorkString(4) = iCountHaba.ToString

                        dtTheDay = DateTime.Parse(String.Concat(WorkString))

                        ch = 1                  ' Power Channel
                        Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得

                        ch = 2                  ' Sm Channel
                        Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得
                        ' Three files are read for every day in every covered month. A leap year
                        ' with all twelve months makes 366 passes, or 1098 reads.
                        Call ModEcoKeeperFile.DoReadEcoKeeperData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_EcoKeeperFileData)        ' EcoKeeper Data取得

                        ' PowerMaterから Daily Data抽出
                        ch = 1                  ' Power Channel
                        Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataYear(iCountYear), 1, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel1 電力_current
                        Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataYear(iCountYear), 2, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel1 電力_積算

                        ch = 2                  ' Sm Channel
                        Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataYear(iCountYear), 3, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel2 電力_current
                        Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataYear(iCountYear), 4, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel2 電力_積算

                        ' EcoKeeperから Daily Data抽出
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 1, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 2, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 3, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 4, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 5, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 6, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 7, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 8, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 9, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 10, (EcoKeeperDataType.IsPowData))
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, 11, (EcoKeeperDataType.IsPowData))
                        ' When both loops end, the shared buffers hold the last day of the final
                        ' month read.
                        Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataYear(iCountYear), G_EcoKeeperFileData, C_PASTDATA_NUMDATA_YEAR, (EcoKeeperDataType.IsPowData))
                    Next
                Next

            '------------------------------------------------------------------------------
            '   [Graph Mode]      LastMonth
            '   選択月と1年前の同じ月を取得する
            '------------------------------------------------------------------------------
            Case DEF_GRAPH_CALSS.GRAPH_LASTMONTH_MODE
                ' AddYears keeps the month and clamps the day where needed, so a selected 29
                ' February becomes 28 February. Only the year and month are used below.
                lastmonday = dtSelectDay.AddYears(-1)                        '  1年前の範囲
                daycountLastM = DateTime.DaysInMonth(lastmonday.Year, lastmonday.Month)  '1年前の月日数

                '----- 今年の Last Month 
                For iCountLastM = 1 To MD Step 1
                    ' First loop: the selected month, written one slot per day into the same month
                    ' arrays the month branch fills.
                    WorkString(0) = dtSelectDay.Year.ToString
                    WorkString(1) = "/"
                    WorkString(2) = dtSelectDay.Month.ToString
                    WorkString(3) = "/"
                    WorkString(4) = iCountLastM.ToString

                    dtTheDay = DateTime.Parse(String.Concat(WorkString))

                    ch = 1                  ' Power Channel
                    Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得
                    ch = 2                  ' Sm Channel
                    Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得
                    Call ModEcoKeeperFile.DoReadEcoKeeperData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_EcoKeeperFileData)        ' EcoKeeper Data取得

                    ' Each current-year slot is initialised only for its own day. Slots above MD
                    ' are not written here.
                    Call DoInitPowerMeterData(G_PowerMater_DataMonth(iCountLastM))
                    Call DoInitEcoKeeperData(G_EcoKeeper_DataMonth(iCountLastM))

                    ' PowerMaterから Daily Data抽出
                    ch = 1                  ' Power Channel
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataMonth(iCountLastM), 1, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel1 電力_current
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataMonth(iCountLastM), 2, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel1 電力_積算
                    ch = 2                  ' Sm Channel
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataMonth(iCountLastM), 3, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel2 電力_current
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataMonth(iCountLastM), 4, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel2 電力_積算

                    ' EcoKeeperから Daily Data抽出
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 1, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 2, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 3, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 4, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 5, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 6, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 7, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 8, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 9, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 10, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, 11, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataMonth(iCountLastM), G_EcoKeeperFileData, C_PASTDATA_NUMDATA_YEAR, (EcoKeeperDataType.IsPowData))
                Next

                '----- 一年前の Last Month 
                For iCountLastM = 1 To daycountLastM Step 1
                    ' Second loop: the same month one year earlier, from day 1 to daycountLastM.
                    ' It writes into the separate last-month arrays, so the two months sit side by
                    ' side with matching day indexes.
                    WorkString(0) = lastmonday.Year.ToString
                    WorkString(1) = "/"
                    WorkString(2) = lastmonday.Month.ToString
                    WorkString(3) = "/"
                    WorkString(4) = iCountLastM.ToString

                    dtTheDay = DateTime.Parse(String.Concat(WorkString))

                    ch = 1                  ' Power Channel
                    Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得
                    ch = 2                  ' Sm Channel
                    Call ModEcoKeeperFile.DoReadPowerMeterData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得
                    Call ModEcoKeeperFile.DoReadEcoKeeperData(dtTheDay.Year, dtTheDay.Month, dtTheDay.Day, G_EcoKeeperFileData)        ' EcoKeeper Data取得

                    ' Last-month slots are initialised per day. Slots above daycountLastM are not
                    ' written in this loop.
                    Call DoInitPowerMeterData(G_PowerMater_DataLastMonth(iCountLastM))
                    Call DoInitEcoKeeperData(G_EcoKeeper_DataLastMonth(iCountLastM))

                    ' PowerMaterから Daily Data抽出
                    ch = 1                  ' Power Channel
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataLastMonth(iCountLastM), 1, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel1 電力_current
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataLastMonth(iCountLastM), 2, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel1 電力_積算
                    ch = 2                  ' Sm Channel
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataLastMonth(iCountLastM), 3, G_PowerMaterFileData(ch), 1, (EcoKeeperDataType.IsPowData))     ' Chanel2 電力_current
                    Call ModEcoKeeperPowerMeterData.DoApendPowerMeterDayData(G_PowerMater_DataLastMonth(iCountLastM), 4, G_PowerMaterFileData(ch), 2, (EcoKeeperDataType.SmPowData))     ' Chanel2 電力_積算

                    ' EcoKeeperから Daily Data抽出
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 1, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 2, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 3, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 4, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 5, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 6, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 7, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 8, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 9, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 10, (EcoKeeperDataType.IsPowData))
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, 11, (EcoKeeperDataType.IsPowData))
                    ' When this loop ends, the shared buffers hold the final day of last year's
                    ' month, not a day of the selected month.
                    Call ModEcoKeeperPowerMeterData.DoApendEcoKeeperDayData(G_EcoKeeper_DataLastMonth(iCountLastM), G_EcoKeeperFileData, C_PASTDATA_NUMDATA_YEAR, (EcoKeeperDataType.IsPowData))
                Next

            '------------------------------------------------------------------------------
            '   [Graph] None
            '------------------------------------------------------------------------------
            Case DEF_GRAPH_CALSS.GRAPH_NON
                ' Only the selected day is read into the shared buffers. No slot array is
                ' initialised or filled in this branch.
                Call ModEcoKeeperFile.DoReadEcoKeeperData(dtSelectDay.Year, dtSelectDay.Month, dtSelectDay.Day, G_EcoKeeperFileData)        ' EcoKeeper Data取得

                ch = 1                  ' Power Channel
                ' Both power-meter channels are loaded for the same selected day, each into its
                ' own buffer element.
                Call ModEcoKeeperFile.DoReadPowerMeterData(dtSelectDay.Year, dtSelectDay.Month, dtSelectDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得
                ch = 2                  ' Sm Channel
                Call ModEcoKeeperFile.DoReadPowerMeterData(dtSelectDay.Year, dtSelectDay.Month, dtSelectDay.Day, G_PowerMaterFileData(ch), ch)                ' PowerMater Data取得

        End Select
    End Sub
End Class
