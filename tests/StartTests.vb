Imports EcoKeeper

Public Class StartTests

    ' The program's own start (splash, DoMainPreInit, DoMainInitEcoKeeper, FrmMain) on its own thread.
    <Fact>
    Public Sub ProgramStartsToTheMainWindowWithTheTrendGraphAndCloses()
        DoStart()
        Dim title As String = UI(Function() G_Main.Text)
        Dim header As String = UI(Function() G_Main.DataGridView1.Columns(0).HeaderText)
        DoQuit()
        Assert.Equal(G_MSG_GRAPHTTL01, G_DispGraphName)
        Assert.Equal(4, clGlaph.DoGetGraphType())
        Assert.Contains(GC_VerNo, title)
        Assert.Contains("OFFLINE", title)
        Assert.Equal("日付", header)
    End Sub
End Class
