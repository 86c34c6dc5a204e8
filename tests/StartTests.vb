Imports System.Threading
Imports EcoKeeper

Public Class StartTests

    ' The program's own start (splash, DoMainPreInit, DoMainInitEcoKeeper, FrmMain) on its own thread.
    <Fact>
    Public Sub ProgramStartsToTheMainWindowWithTheTrendGraphAndCloses()
        Dim app As New EcoKeeper.My.MyApplication()
        G_DispGraphName = ""
        Dim t As New Thread(Sub() app.Run(New String() {}))
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Dim limit As Date = Now.AddSeconds(60)
        ' The splash is hidden after its minimum display time; the main window is closed only then.
        While (G_DispGraphName <> G_MSG_GRAPHTTL01 OrElse (app.SplashScreen IsNot Nothing AndAlso Not app.SplashScreen.IsDisposed)) AndAlso Now < limit
            Thread.Sleep(200)
        End While
        Dim frm As FrmMain = app.OpenForms.OfType(Of FrmMain)().First(Function(f) f.Visible)
        Dim title As String = CStr(frm.EndInvoke(frm.BeginInvoke(Function() frm.Text)))
        Dim header As String = CStr(frm.EndInvoke(frm.BeginInvoke(Function() frm.DataGridView1.Columns(0).HeaderText)))
        ' BeginInvoke, not Invoke: under Mono, Invoke on this window runs on the calling thread.
        frm.EndInvoke(frm.BeginInvoke(Sub() frm.Close()))
        Assert.True(t.Join(30000))
        Assert.Equal(G_MSG_GRAPHTTL01, G_DispGraphName)
        Assert.Equal(4, clGlaph.DoGetGraphType())
        Assert.Contains(GC_VerNo, title)
        Assert.Contains("OFFLINE", title)
        Assert.Equal("日付", header)
    End Sub
End Class
