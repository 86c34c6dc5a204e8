Option Strict Off
Option Explicit On

''' <summary>
''' グラフの読込み種類。DoDataRead (FrmMain.GraphDataRead.vb) の各 Case が読むデータを決める。
''' GRAPH_TREND_MODE (4) には Case がなく何も読まない。DoCngKirikaeModeSUB は 4 で kW/kWh 表示に限る。
''' </summary>
Public Enum DEF_GRAPH_CALSS
    GRAPH_NON = 0               '選択日の１日分（日別グラフ）
    GRAGH_DAY_MODE = 1          '週の７日分（週別グラフ）
    GRAPH_MONTH_MODE = 2        '選択月の日毎（月別グラフ）
    GRAPH_ByYEAR_MODE = 3       '通期の月毎（年グラフ）
    GRAPH_TREND_MODE = 4        'トレンド（読込みなし）
    GRAPH_LASTMONTH_MODE = 5    '選択月と１年前の同月（比較グラフ）
End Enum

''' <summary>
''' メイン画面のグラフ（PictureBox1）。表の値 ataiY / ataiY_AK / ataiHeadNew と描画を持つ。
''' 系列コード: 1～4 = ataiY の行（1:kW1 2:kW2 3:kWh1 4:kWh2）、11～18 = 計測１～８ (ataiY_AK 0～7)。
''' </summary>
Public Class ClsGlaphView

    ''' <summary>
    ''' The graph type chosen by DoSetGraphType; DoGetGraphType maps it to DEF_GRAPH_CALSS, and
    ''' DrowGlaphEco uses it to pick the slot range and to choose lines or bars.
    ''' </summary>
    Public Enum GraphTypes
        TrGraph
        DayGlaph
        WeekGlaph
        MonthGraph
        DiffGraph
        YearGraph
    End Enum

    ''' <summary>
    ''' Upper bound for every array below, so each row has 32 slots (0 to 31); the trend keeps at
    ''' most 32 points.
    ''' </summary>
    Private Const C_ATAIMAX As Integer = 31

    ''' <summary>
    ''' Row 0 is never written or read here; rows 1 to 4 are filled by DoSetAtai and by
    ''' DoMakeTrGraphData.
    ''' </summary>
    Public ataiY(4, C_ATAIMAX) As Double            '1:kW1 2:kW2 3:kWh1 4:kWh2  (日 0-23 週 0-6 月 1-31 年 1-12 トレンド 0-31)
    Public ataiY_AK(7, C_ATAIMAX) As Double         '計測１～８
    Public ataiHeadNew(C_ATAIMAX) As String         '見出し（年月日、年月、トレンドは時分）

    Private Loc_GraphType As GraphTypes
    Private Loc_Tani As String = ""                 '単位
    ''' <summary>
    ''' Number of valid trend points, from 0 to 32; DrowGlaphEco draws only slots 0 to Loc_TrCnt - 1
    ''' as the line.
    ''' </summary>
    Private Loc_TrCnt As Integer                    'トレンドの点数
    ''' <summary>
    ''' Filled only by DoMakeDemGlaphDataLastYearMonth and read only through DoRetAtai with bLY
    ''' True, which happens for DiffGraph.
    ''' </summary>
    Private Loc_ataiLY(4, C_ATAIMAX) As Double      '比較グラフ　１年前（ataiY と同じ並び）
    Private Loc_ataiLY_AK(7, C_ATAIMAX) As Double

    Public Sub New()
        Loc_GraphType = GraphTypes.TrGraph          '起動時はトレンド
        DoAtaiInit()
    End Sub

    Public Sub DoSetGraphType(ByVal iType As GraphTypes)
        Loc_GraphType = iType
    End Sub

    ''' <summary>
    ''' TrGraph and any value not listed fall through to GRAPH_TREND_MODE.
    ''' </summary>
    Public Function DoGetGraphType() As DEF_GRAPH_CALSS
        Select Case Loc_GraphType
            Case GraphTypes.DayGlaph
                Return DEF_GRAPH_CALSS.GRAPH_NON
            Case GraphTypes.WeekGlaph
                Return DEF_GRAPH_CALSS.GRAGH_DAY_MODE
            Case GraphTypes.MonthGraph
                Return DEF_GRAPH_CALSS.GRAPH_MONTH_MODE
            Case GraphTypes.YearGraph
                Return DEF_GRAPH_CALSS.GRAPH_ByYEAR_MODE
            Case GraphTypes.DiffGraph
                Return DEF_GRAPH_CALSS.GRAPH_LASTMONTH_MODE
        End Select
        Return DEF_GRAPH_CALSS.GRAPH_TREND_MODE
    End Function

    Public Sub DoSetGlaphTani(ByVal sTani As String)
        Loc_Tani = sTani
    End Sub

    ''' <summary>
    ''' Should run before a new period is read. The Make routines write only their own slots, so
    ''' without it older values stay in the rest. DrowGlaphEco also relies on head slots 29 to 31
    ''' being "" to find where a short month ends.
    ''' </summary>
    Public Sub DoAtaiInit()
        Array.Clear(ataiY, 0, ataiY.Length)
        Array.Clear(ataiY_AK, 0, ataiY_AK.Length)
        Array.Clear(Loc_ataiLY, 0, Loc_ataiLY.Length)
        Array.Clear(Loc_ataiLY_AK, 0, Loc_ataiLY_AK.Length)
        For i = 0 To C_ATAIMAX
            ataiHeadNew(i) = ""
        Next
        Loc_TrCnt = 0
    End Sub

    '------------------------------------------------------------------------------
    '   表データ作成（DoDataRead が読んだグローバルから）
    '   期間スロット: DataValue(1)=kW1ピーク (2)=kWh1 (3)=kW2ピーク (4)=kWh2、エコキーパー (1～8)=計測１～８
    '------------------------------------------------------------------------------
    Public Sub DoMakeGraphDataDaily()
        ' 日ファイルの行 h+1 が h 時 (0-23)。パワーメータ１,２は別バッファで (1)=kW (2)=kWh
        For h = 0 To 23
            ' Argument order is kW1, kW2, kWh1, kWh2: field (1) of meter 1 and meter 2 gives the
            ' two kW values, and field (2) gives the two kWh values. Day-file row h+1 lands in
            ' slot h.
            DoSetAtai(ataiY, ataiY_AK, h, G_PowerMaterFileData(1).Data(h + 1).DataValue(1), G_PowerMaterFileData(2).Data(h + 1).DataValue(1),
                      G_PowerMaterFileData(1).Data(h + 1).DataValue(2), G_PowerMaterFileData(2).Data(h + 1).DataValue(2), G_EcoKeeperFileData.Data(h + 1))
            ' Each hour gets the same date head. The day axis prints the hour index, so the head
            ' only has to be non-empty.
            ataiHeadNew(h) = G_SelectY & "/" & G_SelectM & "/" & G_SelectD
        Next
    End Sub

    Public Sub DoMakeGlaphDataWeek()
        Dim dtHead As Date = DoGetWeekHeadDate(DoRetSelectDate())       'DoDataRead と同じ週の先頭
        For i = 0 To 6
            ' Week slot i is the i-th day from dtHead. The week axis shows Mid(head, 6), which
            ' drops "yyyy/" and leaves "MM/dd".
            DoSetAtaiP(ataiY, ataiY_AK, i, G_PowerMater_DataWeek(i), G_EcoKeeper_DataWeek(i))
            ataiHeadNew(i) = dtHead.AddDays(i).ToString("yyyy/MM/dd")
        Next
    End Sub

    Public Sub DoMakeDemGlaphDataMonth()
        Dim dt As Date = DoRetSelectDate()
        ' Only days that exist are written. In a 30-day month, head slot 31 keeps the "" left by
        ' DoAtaiInit, and DrowGlaphEco's month trimming depends on that.
        For d = 1 To Date.DaysInMonth(dt.Year, dt.Month)
            DoSetAtaiP(ataiY, ataiY_AK, d, G_PowerMater_DataMonth(d), G_EcoKeeper_DataMonth(d))
            ataiHeadNew(d) = New Date(dt.Year, dt.Month, d).ToString("yyyy/MM/dd")
        Next
    End Sub

    Public Sub DoMakeDemGlaphDataLastYearMonth()
        ' １年前の同月は描画の対の棒だけに使う（表は今年の月のまま）
        Dim dt As Date = DoRetSelectDate().AddYears(-1)
        ' The day count comes from last year's month, so a slot that exists only this year stays 0
        ' and DrowGlaphEco skips it as a zero bar. Heads are not touched here.
        For d = 1 To Date.DaysInMonth(dt.Year, dt.Month)
            DoSetAtaiP(Loc_ataiLY, Loc_ataiLY_AK, d, G_PowerMater_DataLastMonth(d), G_EcoKeeper_DataLastMonth(d))
        Next
    End Sub

    Public Sub DoMakeDemGlaphDataYear()
        For m = 1 To 12
            DoSetAtaiP(ataiY, ataiY_AK, m, G_PowerMater_DataYear(m), G_EcoKeeper_DataYear(m))
            ' The year axis prints the index (month 1 to 12), not this head.
            ataiHeadNew(m) = G_SelectY & "/" & m.ToString("00")
        Next
    End Sub

    ''' <summary>
    ''' トレンド１点。intFlag 1 = 新しい分（追加、満杯なら左へ送る）、2 = 同じ分（最新点を上書き）。
    ''' </summary>
    Public Sub DoMakeTrGraphData(ByVal sHHMM As String, ByVal dblKW1 As Double, ByVal dblKW2 As Double,
                                 ByVal dblKWH1 As Double, ByVal dblKWH2 As Double, ByVal intFlag As Integer)
        ' A new point is added when intFlag is 1 or the buffer is empty. Any other flag rewrites
        ' the newest slot, so a first call with flag 2 still adds a point.
        If intFlag = 1 Or Loc_TrCnt = 0 Then
            ' True only when all 32 slots are used. Slots 1 to 31 move to 0 to 30, dropping the
            ' oldest point, and the count is set to 31 and then raised to 32, so the new point
            ' goes to slot 31. Only rows 1 to 4 move, because DoRetSeries gives the trend only kW
            ' and kWh series.
            If Loc_TrCnt > C_ATAIMAX Then
                For i = 1 To C_ATAIMAX
                    ataiHeadNew(i - 1) = ataiHeadNew(i)
                    For k = 1 To 4
                        ataiY(k, i - 1) = ataiY(k, i)
                    Next
                Next
                Loc_TrCnt = C_ATAIMAX
            End If
            Loc_TrCnt = Loc_TrCnt + 1
        End If
        Dim n As Integer = Loc_TrCnt - 1
        ataiHeadNew(n) = sHHMM
        ataiY(1, n) = dblKW1
        ataiY(2, n) = dblKW2
        ataiY(3, n) = dblKWH1
        ataiY(4, n) = dblKWH2
    End Sub

    Private Function DoRetSelectDate() As Date
        ' Val reads the leading number of each string. An empty or non-numeric part gives 0, and
        ' New Date throws for it.
        Return New Date(CInt(Val(G_SelectY)), CInt(Val(G_SelectM)), CInt(Val(G_SelectD)))
    End Function

    Private Sub DoSetAtaiP(ByVal Y(,) As Double, ByVal AK(,) As Double, ByVal i As Integer, ByVal P As T_PowerMaterData, ByVal E As T_EcoKeeperData)
        ' Period slots are (1)=kW1, (2)=kWh1, (3)=kW2, (4)=kWh2, so they are reordered into the
        ' row order kW1, kW2, kWh1, kWh2.
        DoSetAtai(Y, AK, i, P.DataValue(1), P.DataValue(3), P.DataValue(2), P.DataValue(4), E)
    End Sub

    Private Sub DoSetAtai(ByVal Y(,) As Double, ByVal AK(,) As Double, ByVal i As Integer, ByVal sKW1 As String, ByVal sKW2 As String,
                          ByVal sKWH1 As String, ByVal sKWH2 As String, ByVal E As T_EcoKeeperData)
        ' Val turns a missing or non-numeric field into 0, and DrowGlaphEco draws no bar for 0.
        Y(1, i) = Val(sKW1)
        Y(2, i) = Val(sKW2)
        Y(3, i) = Val(sKWH1)
        Y(4, i) = Val(sKWH2)
        ' AK row k holds measurement k+1, taken from DataValue(k+1).
        For k = 0 To 7
            AK(k, i) = Val(E.DataValue(k + 1))
        Next
    End Sub

    '------------------------------------------------------------------------------
    '   描画（PictureBox1_Paint 毎）
    '------------------------------------------------------------------------------
    Public Sub DrowGlaphEco(ByVal intNo As Integer, ByVal pic As PictureBox, ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim fnt As Font = pic.Font
        Dim lst As List(Of Integer) = DoRetSeries()
        Dim bTrend As Boolean = (Loc_GraphType = GraphTypes.TrGraph)
        Dim bDiff As Boolean = (Loc_GraphType = GraphTypes.DiffGraph)
        Dim iFr As Integer = 1
        Dim iTo As Integer
        Dim x, y As Single

        ' Slots drawn: day 0 to 23, week 0 to 6, year 1 to 12, month and diff from 1 to the last
        ' day, and the trend always 0 to 31.
        Select Case Loc_GraphType
            Case GraphTypes.DayGlaph
                iFr = 0
                iTo = 23
            Case GraphTypes.WeekGlaph
                iFr = 0
                iTo = 6
            Case GraphTypes.YearGraph
                iTo = 12
            Case GraphTypes.MonthGraph, GraphTypes.DiffGraph
                iTo = 31
                ' Moves down from 31 while the head is empty, but never below 28. In a 30-day
                ' month iTo becomes 30. Diff depends on the heads written by
                ' DoMakeDemGlaphDataMonth.
                Do While iTo > 28 AndAlso ataiHeadNew(iTo) = ""    '月の日数まで
                    iTo = iTo - 1
                Loop
            Case Else
                iFr = 0
                iTo = C_ATAIMAX
        End Select

        '値の範囲と目盛
        Dim yMax As Double = 0
        ' Both bounds start at 0, so the axis always includes zero. When bDiff is False the second
        ' DoRetAtai call repeats the first.
        Dim yMin As Double = 0
        For Each s In lst
            For i = iFr To iTo
                yMax = Math.Max(yMax, Math.Max(DoRetAtai(s, i, False), DoRetAtai(s, i, bDiff)))
                yMin = Math.Min(yMin, Math.Min(DoRetAtai(s, i, False), DoRetAtai(s, i, bDiff)))
            Next
        Next
        Dim stp As Double = DoRetStep(yMax - yMin)
        yMax = Math.Ceiling(yMax / stp) * stp
        yMin = Math.Floor(yMin / stp) * stp
        If yMax <= yMin Then yMax = yMin + stp

        g.Clear(G_bGlaphBackColor)
        ' Leaves 18 extra pixels at the top for the legend row when a legend is drawn.
        Dim iTop As Integer = 26 + If(G_GraphBoxColFlag = 1 And lst.Count > 0, 18, 0)
        Dim rc As New Rectangle(50, iTop, pic.ClientSize.Width - 62, pic.ClientSize.Height - iTop - 22)
        Dim sw As Single = CSng(rc.Width / (iTo - iFr + 1))
        ' Maps a value to a pixel Y. With Bottom 300, Height 200, yMin 0 and yMax 40, the value 10
        ' maps to 300 - 0.25 * 200 = 250.
        Dim fY As Func(Of Double, Single) = Function(v As Double) CSng(rc.Bottom - (v - yMin) / (yMax - yMin) * rc.Height)

        Using brS As New SolidBrush(G_bStringColor), fntT As New Font(fnt, FontStyle.Bold),
              pG As New Pen(G_bGridColor), pK As New Pen(G_bKijunBarColor), pW As New Pen(G_bBarWakuColor)
            'タイトル
            g.DrawString(G_DispGraphName & "", fntT, brS, rc.Left, 4)
            ' The title is drawn first. Leaving here still disposes the Using brushes and pens.
            If rc.Width < 1 Or rc.Height < 1 Then Exit Sub

            '凡例
            x = rc.Left
            If G_GraphBoxColFlag = 1 Then
                For Each s In lst
                    ' Series 1 to 4 take G_Item 3, 5, 4 and 6 from the inline array, whose entry 0
                    ' fills index 0. Series 11 to 18 take G_Item 7 to 14.
                    Dim sName As String = G_Item(If(s < 10, {0, 3, 5, 4, 6}(s), s - 4)) & ""
                    Using br As New SolidBrush(DoRetColor(s))
                        g.FillRectangle(br, x, 29, 10, 10)
                    End Using
                    g.DrawString(sName, fnt, brS, x + 12, 26)
                    x = x + 22 + g.MeasureString(sName, fnt).Width
                Next
            End If
            If G_KirikaeMode = 4 And Loc_Tani <> "" Then
                g.DrawString("[" & Loc_Tani & "]", fnt, brS, 2, rc.Top - fnt.Height - 2)
            End If

            'グリッドと縦軸の目盛
            pG.DashStyle = Drawing2D.DashStyle.Dot
            g.DrawRectangle(pG, rc)
            ' The extra half step keeps floating-point error from dropping the top grid line.
            For v As Double = yMin To yMax + stp / 2 Step stp
                y = fY(v)
                g.DrawLine(pG, rc.Left, y, rc.Right, y)
                Dim sV As String = v.ToString("0.###")
                g.DrawString(sV, fnt, brS, rc.Left - 2 - g.MeasureString(sV, fnt).Width, y - fnt.Height / 2)
            Next
            g.DrawLine(pK, rc.Left, rc.Top, rc.Left, rc.Bottom)
            ' Baseline at value 0, which lies within yMin to yMax because both bounds started from
            ' 0.
            g.DrawLine(pK, rc.Left, fY(0), rc.Right, fY(0))

            '横軸（時、日、月、トレンドは時分）
            Dim iSkip As Integer = Math.Max(1, CInt(Math.Ceiling(g.MeasureString("00:00", fnt).Width * 1.2 / sw)))
            For i = iFr To iTo Step iSkip
                Dim sX As String = If(bTrend, ataiHeadNew(i), If(Loc_GraphType = GraphTypes.WeekGlaph, Mid(ataiHeadNew(i), 6), i.ToString))
                g.DrawString(sX, fnt, brS, rc.Left + sw * (i - iFr + 0.5F) - g.MeasureString(sX, fnt).Width / 2, rc.Bottom + 3)
            Next

            '系列：トレンドは折れ線、他は棒（比較は今年と１年前の対）
            Dim bw As Single = sw * 0.8F / Math.Max(1, lst.Count * If(bDiff, 2, 1))
            ' Raised once per series and pass, so bars sit side by side: series A this year, A
            ' last year, then B.
            Dim iBar As Integer = 0
            For Each s In lst
                ' kW and kWh values are labelled whenever G_GraphValDisp is 1. A measurement
                ' series is labelled only when its own flag (index s - 11) is 1.
                Dim bLabel As Boolean = G_GraphValDisp = 1 And (s < 10 OrElse G_TemperatureAttachMOJI(s - 11) = 1)
                Using br As New SolidBrush(DoRetColor(s)), brLY As New SolidBrush(Color.FromArgb(110, DoRetColor(s))), pL As New Pen(DoRetColor(s), 2)
                    If bTrend Then
                        Dim pts(Loc_TrCnt - 1) As PointF
                        For i = 0 To Loc_TrCnt - 1
                            pts(i) = New PointF(rc.Left + sw * (i + 0.5F), fY(ataiY(s, i)))
                            g.FillRectangle(br, pts(i).X - 2, pts(i).Y - 2, 4, 4)
                            If bLabel Then g.DrawString(ataiY(s, i).ToString("0.0"), fnt, brS, pts(i).X, pts(i).Y - fnt.Height)
                        Next
                        If Loc_TrCnt > 1 Then g.DrawLines(pL, pts)
                    Else
                        For Each bLY As Boolean In If(bDiff, {False, True}, {False})
                            For i = iFr To iTo
                                Dim v As Double = DoRetAtai(s, i, bLY)
                                ' Zero values leave a gap, so slots that were never filled do not
                                ' draw flat bars.
                                If v = 0 Then Continue For
                                x = rc.Left + sw * (i - iFr + 0.1F) + bw * iBar
                                ' The bar's top is whichever is higher, the value or zero, so
                                ' negative values extend down from the baseline.
                                y = Math.Min(fY(v), fY(0))
                                g.FillRectangle(If(bLY, brLY, br), x, y, bw, Math.Abs(fY(v) - fY(0)))
                                g.DrawRectangle(pW, x, y, bw, Math.Abs(fY(v) - fY(0)))
                                If bLabel Then g.DrawString(v.ToString("0.0"), fnt, brS, x, y - fnt.Height)
                            Next
                            iBar = iBar + 1
                        Next
                    End If
                End Using
            Next
        End Using
    End Sub

    ' 表示切替 (G_KirikaeMode) の系列。1:kW1,kW2 2:計測１～８ 3:kW＋計測 4:kWh1,kWh2 5:計測④⑧（周波数#1,#2）
    ' 計測は G_TemperatureAttachment で付いているものだけ。トレンドは kW / kWh だけを持つ。
    Private Function DoRetSeries() As List(Of Integer)
        Dim lst As New List(Of Integer)
        Dim iMode As Integer = G_KirikaeMode
        If Loc_GraphType = GraphTypes.TrGraph Then
            ' The trend holds only rows 1 to 4, so every mode except 4 draws kW1 and kW2.
            iMode = If(iMode = 4, 4, 1)
        End If
        If iMode = 1 Or iMode = 3 Then lst.AddRange({1, 2})
        If iMode = 4 Then lst.AddRange({3, 4})
        For i = 1 To 8
            ' Measurement i is added as code 10 + i only when its attachment flag is 1. Mode 5
            ' adds only codes 14 and 18.
            If (iMode = 2 Or iMode = 3 Or (iMode = 5 And (i = 4 Or i = 8))) And G_TemperatureAttachment(i - 1) = 1 Then
                lst.Add(10 + i)
            End If
        Next
        Return lst
    End Function

    Private Function DoRetAtai(ByVal s As Integer, ByVal i As Integer, ByVal bLY As Boolean) As Double
        If s < 10 Then
            Return If(bLY, Loc_ataiLY(s, i), ataiY(s, i))
        End If
        ' Codes 11 to 18 become AK rows 0 to 7.
        Return If(bLY, Loc_ataiLY_AK(s - 11, i), ataiY_AK(s - 11, i))
    End Function

    Private Function DoRetColor(ByVal s As Integer) As Color
        Select Case s
            Case 1, 3
                Return G_bBarColor1
            Case 2, 4
                Return G_bBarColor2
        End Select
        If G_GraphBarColFlag = 1 Then                       '２色：１号機（計測１～４）／２号機（５～８）
            ' Two-colour mode: codes 11 to 14 use colour 1 and codes 15 to 18 use colour 2.
            Return If(s <= 14, G_bBarColor1, G_bBarColor2)
        End If
        ' Index 1 to 8 for codes 11 to 18.
        Return G_bBarColorSen(s - 10)                       'スペクトラム（８）
    End Function

    ' 目盛幅 1,2,5 x 10^n（範囲を約５分割）
    Private Function DoRetStep(ByVal dblRange As Double) As Double
        If dblRange <= 0 Then Return 1
        ' Aims at about five divisions. A range of 37 gives 7.4 per division, base 1; 7.4 is above
        ' 1, 2 and 5, so the step is 10.
        Dim dblBase As Double = 10 ^ Math.Floor(Math.Log10(dblRange / 5))
        For Each m In {1, 2, 5}
            If dblRange / 5 <= dblBase * m Then Return dblBase * m
        Next
        Return dblBase * 10
    End Function

End Class
