' A test form that sends read commands to connected units by hand and logs the replies. Every
' button handler first calls DoIsAbleTodoCMD, which refuses to act while FrmMain reports online
' mode. It then stamps FrmMain's measure date and time, trims the unit number, start channel and
' channel count boxes, converts them with Val, and hands them to a command routine. Opening the
' form sets the module flag G_FRMCOM to 1 and closing it sets the flag to 0. Other code can add
' lines to the on-screen log through the public DoDispText.
Option Explicit On

Public Class frmCOM
    '-----------------------------------------------------------------------------------------------
    Private Loc_GOUKINo As Integer = 0, Loc_StartCH As Integer = 0, Loc_NumCH As Integer = 0
    '-----------------------------------------------------------------------------------------------
    Private Function DoIsAbleTodoCMD() As Boolean
        Dim InOnline As Boolean = False
        '----------------------------------------------------------------------------------------------------
        InOnline = FrmMain.DoRetMyOnLineModeNow()
        If (InOnline = True) Then
            Call DoErrMsg0()
            Return False
        End If
        Return True
    End Function
    '-----------------------------------------------------------------------------------------------
    Private Function DoGetScreen() As Integer
        ' Also stamps the measure date and time, so DoEcoPowerMeterReadVarCommon needs no stamp
        ' line of its own.
        FrmMain.Loc_MeasureDate = KSPToday2() : FrmMain.Loc_MeasureTime = KSPTime()
        ' The trimmed text is written back into the boxes, so the user sees exactly what was
        ' parsed.
        txtGOUKINo.Text = Trim(txtGOUKINo.Text) : txtStartCH.Text = Trim(txtStartCH.Text) : txtNumCH.Text = Trim(txtNumCH.Text)
        ' Val stops at the first non-numeric character, so "12x" gives 12 and "abc" gives 0. The
        ' implicit Double-to-Integer conversion rounds to even, so "2.5" becomes 2.
        Loc_GOUKINo = Val(txtGOUKINo.Text) : Loc_StartCH = Val(txtStartCH.Text) : Loc_NumCH = Val(txtNumCH.Text)
        ' Returns 0 on every path, so callers always treat the screen values as accepted.
        Return 0
    End Function
    '-----------------------------------------------------------------------------------------------
    Private Sub DoErrMsg0()
        MsgBox("まずはオフラインモードにしてください。", MsgBoxStyle.OkOnly, Text) : Return
    End Sub
    '-----------------------------------------------------------------------------------------------
    Private Sub DoErrMsg1()
        MsgBox("正しいパラメータを指定してください。", MsgBoxStyle.OkOnly, Text) : Return
    End Sub
    '-----------------------------------------------------------------------------------------------
    Private Sub frmCOM_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Both Activated and Load set the flag and FormClosed clears it, so the flag follows
        ' whether this form is open.
        ModEcoKeeperMain.G_FRMCOM = 1
    End Sub

    Private Sub frmCOM_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ModEcoKeeperMain.G_FRMCOM = 0
    End Sub

    Private Sub frmCOM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ModEcoKeeperMain.G_FRMCOM = 1
        ' Pins the form to the top-left corner of the screen every time it loads.
        Me.Top = 0 : Me.Left = 0

        FrmMain.Loc_MeasureDate = KSPToday2() : FrmMain.Loc_MeasureTime = KSPTime()

        ListBox1.Items.Clear()
        ' The log opens with a timestamp line that marks the start of the session.
        ListBox1.Items.Add(KSPToday2() + " " + KSPTime())
    End Sub

    Private Sub frmCOM_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub
    '----------------------Test--------------------------
    Private Sub btnReadVarC0_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadVarC0.Click
        If (DoIsAbleTodoCMD() = False) Then : Return : End If
        FrmMain.Loc_MeasureDate = KSPToday2() : FrmMain.Loc_MeasureTime = KSPTime()
        txtGOUKINo.Text = Trim(txtGOUKINo.Text) : txtStartCH.Text = Trim(txtStartCH.Text) : txtNumCH.Text = Trim(txtNumCH.Text)
        DoCompoWayF_ReadVarC0(Val(txtGOUKINo.Text), Val(txtStartCH.Text), Val(txtNumCH.Text))
    End Sub

    Private Sub btnReadParC000_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadParC000.Click
        If (DoIsAbleTodoCMD() = False) Then : Return : End If
        FrmMain.Loc_MeasureDate = KSPToday2() : FrmMain.Loc_MeasureTime = KSPTime()
        txtGOUKINo.Text = Trim(txtGOUKINo.Text) : txtStartCH.Text = Trim(txtStartCH.Text) : txtNumCH.Text = Trim(txtNumCH.Text)
        DoCompoWayF_ReadParaC000(Val(txtGOUKINo.Text), Val(txtStartCH.Text), Val(txtNumCH.Text))
    End Sub

    Private Sub btnReadAttr_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadAttr.Click
        If (DoIsAbleTodoCMD() = False) Then : Return : End If
        FrmMain.Loc_MeasureDate = KSPToday2() : FrmMain.Loc_MeasureTime = KSPTime()
        txtGOUKINo.Text = Trim(txtGOUKINo.Text)
        ' Reads only the unit number; the start channel and channel count boxes are not used here.
        DOCompoWayF_ReadAttr(Val(txtGOUKINo.Text))
    End Sub

    Private Sub btnReadTime_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadTime.Click
        If (DoIsAbleTodoCMD() = False) Then : Return : End If
        FrmMain.Loc_MeasureDate = KSPToday2() : FrmMain.Loc_MeasureTime = KSPTime()
        txtGOUKINo.Text = Trim(txtGOUKINo.Text)
        DOCompoWayF_ReadTime(Val(txtGOUKINo.Text))
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        If (DoIsAbleTodoCMD() = False) Then : Return : End If
        FrmMain.Loc_MeasureDate = KSPToday2() : FrmMain.Loc_MeasureTime = KSPTime()
        ' Uses fixed arguments and ignores the text boxes: unit 1 reading 11 items from 0, then
        ' after KSPDelay(1), unit 1 reading 4 parameters from 0.
        DoCompoWayF_ReadVarC0(1, 0, 11) : KSPDelay(1)
        DoCompoWayF_ReadParaC000(1, 0, 4)
    End Sub
    '------------------------------------------------------
    Private Sub btnReadVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (DoIsAbleTodoCMD() = False) Then : Return : End If
        FrmMain.Loc_MeasureDate = KSPToday2() : FrmMain.Loc_MeasureTime = KSPTime()

        txtGOUKINo.Text = Trim(txtGOUKINo.Text) : txtStartCH.Text = Trim(txtStartCH.Text) : txtNumCH.Text = Trim(txtNumCH.Text)
        ' The three box values go straight to the FINS sender without passing through DoGetScreen.
        Call OmronFINS.DoSendFINS_ReadVar(Val(txtGOUKINo.Text), Val(txtStartCH.Text), Val(txtNumCH.Text))

    End Sub

    Private Sub btnEcoPowerMeterReadVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEcoPowerMeterReadVar.Click
        ' The three power-meter buttons differ only in this index, which selects an entry in the
        ' address and length tables.
        Dim intNo As Integer = 1
        Call DoEcoPowerMeterReadVarCommon(intNo)
    End Sub

    Private Sub btnEcoPowerMeterReadVar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEcoPowerMeterReadVar2.Click
        Dim intNo As Integer = 2
        Call DoEcoPowerMeterReadVarCommon(intNo)
    End Sub

    Private Sub btnEcoPowerMeterReadVar3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEcoPowerMeterReadVar3.Click
        Dim intNo As Integer = 3
        Call DoEcoPowerMeterReadVarCommon(intNo)
    End Sub

    Private Sub DoEcoPowerMeterReadVarCommon(ByVal intNo As Integer)
        Dim addr As Int32 : Dim leng As Int32
        If (DoIsAbleTodoCMD() = False) Then : Return : End If
        If (DoGetScreen() <> 0) Then : DoErrMsg1() : Return : End If

        ' The address and length come from the per-meter tables, not from the start channel and
        ' channel count boxes.
        addr = G_PowerMeter_StartAdr(intNo) : leng = G_PowerMeter_DataLeng(intNo)

        ' Builds the read command string for the unit entered on screen and sends it through
        ' FrmMain.
        Dim sAns As String = DoMEWTOCOL_MakeCMD_RD(Loc_GOUKINo, addr, leng)
        FrmMain.DoSendRS232CorTCP(sAns)
    End Sub

    Private Sub btnEcoKeeperReadVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEcoKeeperReadVar.Click
        If (DoIsAbleTodoCMD() = False) Then : Return : End If
        FrmMain.Loc_MeasureDate = KSPToday2() : FrmMain.Loc_MeasureTime = KSPTime()

        txtGOUKINo.Text = Trim(txtGOUKINo.Text) : txtStartCH.Text = Trim(txtStartCH.Text) : txtNumCH.Text = Trim(txtNumCH.Text)
        Call OmronFINS.DoSendFINS_ReadVar(Val(txtGOUKINo.Text), Val(txtStartCH.Text), Val(txtNumCH.Text))
    End Sub
    '-----------------------------------------------
    Public Sub DoDispText(ByVal sMsg As String)
        ' When the count passes 5000, the whole list is cleared before the new line is added.
        ' Adding to a list of 5000 gives 5001 lines, and the next call clears it and leaves 1.
        If (ListBox1.Items.Count > 5000) Then : ListBox1.Items.Clear() : End If
        ListBox1.Items.Add(sMsg)
        ' Selecting the newest line scrolls the list so the latest message stays in view.
        ListBox1.SetSelected(ListBox1.Items.Count - 1, True)
    End Sub
End Class
