Imports System.Reflection
Imports System.Drawing
Imports System.Windows.Forms
Imports EcoKeeper

''' <summary>
''' Points the program's shared data folder, unit numbers and selected date at a fresh temp folder,
''' writes day files for 2024/03/05 and for the same day a year earlier, and builds a new shared
''' graph object. Dispose puts the changed globals back and deletes the folder. Each test loads data
''' through Load, builds one series with a DoMake method and reads its ataiY, ataiY_AK and
''' ataiHeadNew slots. The drawing test paints the series into a bitmap and counts pixels of the bar
''' colour.
''' </summary>
Public Class GraphTests
    Implements IDisposable

    Private ReadOnly Loc_Dir As String = Path.Combine(Path.GetTempPath(), "graphtest_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Field initialisers run before the constructor body, so this captures the globals before New
    ''' overwrites them; Dispose restores them by position, so the order here must match it.
    ''' </summary>
    Private ReadOnly Loc_Saved() As String = {G_RootDir, G_MyDirName, G_SelectY, G_SelectM, G_SelectD, G_GOUKINumber(1), G_GOUKINumberPM1(1), G_GOUKINumberPM2(1)}
    Private ReadOnly Loc_SavedGraph As ClsGlaphView = clGlaph

    Public Sub New()
        G_RootDir = Loc_Dir & "\"
        G_MyDirName = "EK\"
        ' WriteDay puts unit numbers 1, 2 and 3 in the third field of its three files, matching
        ' these.
        G_GOUKINumber(1) = "1"
        G_GOUKINumberPM1(1) = "2"
        G_GOUKINumberPM2(1) = "3"
        G_SelectY = "2024"
        G_SelectM = "03"
        G_SelectD = "05"
        ' 2024/03/05 (a Tuesday) has rows for hours 0 and 13; the same day a year earlier has other values.
        WriteDay(2024, "12.5,100", "2,5", "1,2,3,4,5,6,7,8", "30.25,200", "5.5,40", "21.5,22,5,50,18,19,4,45")
        ' The earlier year has no hour-0 rows and holds 99 and 999 at hour 13, so those values
        ' would show if they landed in a slot the tests read.
        WriteDay(2023, "", "", "", "99,999", "99,999", "99,99,99,99,99,99,99,99")
        clGlaph = New ClsGlaphView()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        G_RootDir = Loc_Saved(0) : G_MyDirName = Loc_Saved(1)
        G_SelectY = Loc_Saved(2) : G_SelectM = Loc_Saved(3) : G_SelectD = Loc_Saved(4)
        G_GOUKINumber(1) = Loc_Saved(5) : G_GOUKINumberPM1(1) = Loc_Saved(6) : G_GOUKINumberPM2(1) = Loc_Saved(7)
        clGlaph = Loc_SavedGraph
        Directory.Delete(Loc_Dir, True)
    End Sub

    ' Day files as the program saves them: one line per hour 0-23, unit number in the third field.
    Private Sub WriteDay(y As Integer, pm1h0 As String, pm2h0 As String, ekh0 As String, pm1h13 As String, pm2h13 As String, ekh13 As String)
        Dim files = {DoMakePowerMaterDataFileFullPath(y, 3, 5, 1), DoMakePowerMaterDataFileFullPath(y, 3, 5, 2), DoMakeEcoKeeperDataFileFullPath(y, 3, 5)}
        Dim rows = {{pm1h0, pm1h13}, {pm2h0, pm2h13}, {ekh0, ekh13}}
        For f = 0 To 2
            ' Gives 24 entries, one per hour; entries left Nothing are written as empty lines.
            Dim lines(23) As String
            ' For 2024 and f = 0 this gives "20240305,000000,1,12.5,100"; an empty value leaves
            ' the line blank instead.
            lines(0) = If(rows(f, 0) = "", "", y & "0305,000000," & (f + 1) & "," & rows(f, 0))
            lines(13) = y & "0305,130000," & (f + 1) & "," & rows(f, 1)
            KSPDoMakeCascadeDir2MakeFile(files(f))
            File.WriteAllLines(files(f), lines)
        Next
    End Sub

    ' Sets the graph type and runs the program's own DoDataRead (FrmMain.GraphDataRead.vb) for it.
    Private Sub Load(t As ClsGlaphView.GraphTypes)
        clGlaph.DoSetGraphType(t)
        ' GetUninitializedObject gives a FrmMain with no constructor run and no window;
        ' suppressing its finaliser keeps that half-built object from being finalised.
        Dim frm As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(FrmMain))
        GC.SuppressFinalize(frm)
        GetType(FrmMain).GetMethod("DoDataRead", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        clGlaph.DoAtaiInit()
    End Sub

    <Fact>
    Public Sub DayGraphTakesEachHourRowOfTheSelectedDay()
        Load(ClsGlaphView.GraphTypes.DayGlaph)
        clGlaph.DoMakeGraphDataDaily()
        ' At hour 13, ataiY 1 and 2 hold the first field of meters 1 and 2, ataiY 3 and 4 hold
        ' their second field, and ataiY_AK 3 holds the EcoKeeper row's fourth field, 50.
        Assert.Equal({30.25, 5.5, 200, 40, 50}, {clGlaph.ataiY(1, 13), clGlaph.ataiY(2, 13), clGlaph.ataiY(3, 13), clGlaph.ataiY(4, 13), clGlaph.ataiY_AK(3, 13)})
        Assert.Equal({12.5, 0, 4}, {clGlaph.ataiY(1, 0), clGlaph.ataiY(1, 12), clGlaph.ataiY_AK(3, 0)})
        Assert.Equal("2024/03/05", clGlaph.ataiHeadNew(13))
    End Sub

    <Theory>
    <InlineData(ClsGlaphView.GraphTypes.WeekGlaph, 2, "2024/03/05")>
    <InlineData(ClsGlaphView.GraphTypes.MonthGraph, 5, "2024/03/05")>
    <InlineData(ClsGlaphView.GraphTypes.DiffGraph, 5, "2024/03/05")>
    <InlineData(ClsGlaphView.GraphTypes.YearGraph, 3, "2024/03")>
    Public Sub PeriodGraphsHoldEachSlotsPeakKwAndSummedKwh(t As ClsGlaphView.GraphTypes, idx As Integer, head As String)
        Load(t)
        Select Case t
            Case ClsGlaphView.GraphTypes.WeekGlaph
                clGlaph.DoMakeGlaphDataWeek()
                Assert.Equal("2024/03/03", clGlaph.ataiHeadNew(0))
            Case ClsGlaphView.GraphTypes.YearGraph
                clGlaph.DoMakeDemGlaphDataYear()
            Case Else
                clGlaph.DoMakeDemGlaphDataMonth()
                If t = ClsGlaphView.GraphTypes.DiffGraph Then clGlaph.DoMakeDemGlaphDataLastYearMonth()
        End Select
        ' ataiY 1 and 2 and ataiY_AK 3 take the largest hourly value (30.25 over 12.5, 5.5 over 2,
        ' 50 over 4), while ataiY 3 and 4 add them: 100 + 200 = 300 and 5 + 40 = 45.
        Assert.Equal({30.25, 5.5, 300, 45, 50}, {clGlaph.ataiY(1, idx), clGlaph.ataiY(2, idx), clGlaph.ataiY(3, idx), clGlaph.ataiY(4, idx), clGlaph.ataiY_AK(3, idx)})
        Assert.Equal(0.0, clGlaph.ataiY(1, idx - 1))
        Assert.Equal(head, clGlaph.ataiHeadNew(idx))
    End Sub

    <Fact>
    Public Sub TrendIsType4AndKeepsTheLast32Minutes()
        Dim cl As New ClsGlaphView()
        Assert.Equal(4, CInt(cl.DoGetGraphType()))
        For i = 0 To 39
            cl.DoMakeTrGraphData("10:" & i.ToString("00"), i, 0, 0, 0, 1)
        Next
        cl.DoMakeTrGraphData("10:39", 99, 1, 2, 3, 2)
        ' After 41 calls only 32 slots remain, 10:08 to 10:39, and the repeated 10:39 replaces the
        ' last slot instead of pushing a new one.
        Assert.Equal({"10:08", "10:39"}, {cl.ataiHeadNew(0), cl.ataiHeadNew(31)})
        Assert.Equal({8.0, 99, 1, 2, 3}, {cl.ataiY(1, 0), cl.ataiY(1, 31), cl.ataiY(2, 31), cl.ataiY(3, 31), cl.ataiY(4, 31)})
    End Sub

    <Fact>
    Public Sub DrawingPaintsTheSeriesColourOnlyWithData()
        Dim saved = {G_KirikaeMode, G_GraphBoxColFlag}
        Dim savedCol = G_bBarColor1
        G_KirikaeMode = 1
        G_GraphBoxColFlag = 0
        G_bBarColor1 = Color.Red
        Try
            Load(ClsGlaphView.GraphTypes.WeekGlaph)
            clGlaph.DoMakeGlaphDataWeek()
            Assert.True(RedPixels() > 100)
            ' With the values cleared, the same drawing shows no red, so the colour follows the
            ' data.
            clGlaph.DoAtaiInit()
            Assert.Equal(0, RedPixels())
        Finally
            G_KirikaeMode = saved(0) : G_GraphBoxColFlag = saved(1) : G_bBarColor1 = savedCol
        End Try
    End Sub

    Private Function RedPixels() As Integer
        Dim n As Integer = 0
        ' The bitmap matches the picture box and the clip rectangle, so DrowGlaphEco's Graphics
        ' draws straight onto it.
        Using pic As New PictureBox With {.Size = New Size(400, 300)}, bmp As New Bitmap(400, 300), g As Graphics = Graphics.FromImage(bmp)
            clGlaph.DrowGlaphEco(1, pic, New PaintEventArgs(g, New Rectangle(0, 0, 400, 300)))
            For x = 0 To 399
                For y = 0 To 299
                    ' Pixels are compared by ToArgb because a Color read from a pixel is not the
                    ' named Color.Red and would not equal it.
                    If bmp.GetPixel(x, y).ToArgb() = Color.Red.ToArgb() Then n += 1
                Next
            Next
        End Using
        Return n
    End Function
End Class
