' Runs the main form's polling sequence, mode switching and screen capture. DoPrepareDataForInit
' resets the send pointers and sets Loc_SendSequence to 1. Each later call to
' DoMakeAndSendCMDtoGetData then performs one step: steps 1 to 6 send reads to power meter 1,
' power meter 2 and the EcoKeeper, and looping steps walk through each command table. DoChangeMode
' sets captions and the graph type, moves the disabled state from the old mode button to the new
' one, and clicks BtnSelect. The save helpers share one pattern: ask for a file name, render to a
' bitmap, write a JPEG, report by message box and restore the current directory.
Imports System.Drawing.Printing
Imports EcoKeeper.CMyChartsControl

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ScreenCopy_PrintScreen fills this with a snapshot of the form and disposes it before
    ''' returning, so it holds a valid image only while that method runs, including during its
    ''' Print() call.
    ''' </summary>
    Private memoryImage As System.Drawing.Bitmap
    ''' <summary>
    ''' These are read from the page settings once the user confirms the print dialog, just before
    ''' printing starts; PaperSize gives them in hundredths of an inch.
    ''' </summary>
    Private LocPaperWidth As Integer
    Private LocPaperHeight As Integer

    ''' <summary>
    '''     ファイル拡張子
    ''' </summary>
    Private Const C_FILEEXT As String = ".JPG"
    ''' <summary>
    '''     ファイルタイプフィルタ
    ''' </summary>
    Private Const C_FILTER As String = "JPGファイル(*.JPG)|*.JPG"
    ''' <summary>
    '''     デフォルトファイル名
    ''' </summary>
    Private Const C_PIC_DEFAULTFILENAME As String = "Screen"

    ''' <summary>
    ''' Each call performs only one step of the send sequence, so a caller must call repeatedly to
    ''' get a full round. The start addresses and lengths for both devices are looked up on every
    ''' call, even when the current step does not send.
    ''' </summary>
    Private Sub DoMakeAndSendCMDtoGetData(ByVal intCH As Integer)

        Dim iDWNum As Integer
        Dim iDWAdr As Integer
        Dim sCMD As String
        Dim iGoukiNum As Integer
        Dim intPowerMeterStartCH As Integer
        Dim intPowerMeterNumCH As Integer

        Dim iIDX As Integer = 0
        ' A pointer of 0 means "start over": case 6 and DoPrepareDataForInit set it to 0. Raising
        ' it to 1 here makes index 1 the first table entry.
        If G_EcoKeeperSndPnt < 1 Then
            G_EcoKeeperSndPnt = 1
        End If
        iIDX = G_EcoKeeperSndPnt
        ' When the command-end check reports true, the lookup uses index G_EcoKeeper_NumAdr
        ' instead of the pointer.
        If DoProtocol_IsEcoKeeperCmdEnd() = True Then
            iIDX = G_EcoKeeper_NumAdr
        End If
        iDWAdr = G_EcoKeeper_StartAdr(iIDX)
        iDWNum = G_EcoKeeper_DataLeng(iIDX)

        ' The power meter pointer is shared by both meters. Case 2 resets it to 0 after meter 1
        ' finishes, so meter 2 starts again from entry 1 through this clamp.
        If G_PowrMeterSndPnt < 1 Then
            G_PowrMeterSndPnt = 1
        End If
        iIDX = G_PowrMeterSndPnt
        If DoProtocol_IsPowerMeterCmdEnd() = True Then
            iIDX = G_PWMeter_NumAdr
        End If
        intPowerMeterStartCH = G_PowerMeter_StartAdr(iIDX)
        intPowerMeterNumCH = G_PowerMeter_DataLeng(iIDX)

        If G_Debug0 > 0 Then
            KSPWrite_Logging(G_MyLOGLevelDBG, 5, "intPowerMeterStartCH=" & intPowerMeterStartCH.ToString & "intPowerMeterNumCH=" & intPowerMeterNumCH.ToString)
        End If

        ' Records the current step and power meter pointer for debugging before the step runs.
        DoDBG_SNDSEQSet(Loc_SendSequence, G_PowrMeterSndPnt)

        ' Odd steps send and even steps decide. If more commands remain, the step goes back by
        ' one, so the send repeats with the next table entry. Example: if the end check first
        ' reports true at pointer 2, the calls run as 1 (send entry 1), 2 (pointer 2, back to 1),
        ' 1 (send entry 2), 2 (pointer reset to 0, go to 3).
        Select Case Loc_SendSequence '漏れのないように直前の送信が終わってから次の送信をする用の状態遷移機能
            '0:開始、1:パワメ1 2:COMPOREPLY(1），3:パワメ2、4：COMPOREPLY(1），5：エコキーパ
            Case 1
                Dim strCMD As String
                ' When meter 1 is not connected, nothing is sent but the step still advances, so
                ' the sequence never stalls on a missing device.
                If G_COM_Connect_Powermeter1 > 0 Then
                    DoDEBUG_BreakPoint_DoMakeAndSendCMDtoGetData()
                    ' A blank unit number for the current channel G_CH skips the send. CInt would
                    ' throw on text that is not numeric.
                    If Trim(G_GOUKINumberPM1(G_CH)) <> "" Then
                        ' Both protocols read the same start address and count. Only the MEWTOCOL
                        ' branch builds the command string and bumps the send counter here.
                        If G_PowerMeter_Select = 0 Then '0:MEWTOCOL 1:COMPOREPLY
                            iGoukiNum = CInt(G_GOUKINumberPM1(G_CH))
                            strCMD = DoMEWTOCOL_MakeCMD_RD(iGoukiNum, intPowerMeterStartCH, intPowerMeterNumCH)
                            DoCountUpComStatus_SND1()
                            DoSendRS232CorTCP(strCMD)
                        Else
                            iGoukiNum = CInt(G_GOUKINumberPM1(G_CH))
                            DoCompoWayF_ReadVarC0(iGoukiNum, intPowerMeterStartCH, intPowerMeterNumCH)
                        End If
                    End If
                End If
                Loc_SendSequence = Loc_SendSequence + 1
            ' The decision step checks the end condition on the pointer just used, before
            ' incrementing it. Case 6 does the opposite: it increments first, then checks.
            Case 2

                If G_Debug1 > 0 Then
                    Dim iPWMeterTmp = G_PWMeter_NumAdr

                End If
                If G_COM_Connect_Powermeter1 > 0 Then
                    If DoProtocol_IsPowerMeterCmdEnd() = True Then
                        Loc_SendSequence = Loc_SendSequence + 1
                        G_PowrMeterSndPnt = 0
                    Else
                        Loc_SendSequence = Loc_SendSequence - 1
                        G_PowrMeterSndPnt = G_PowrMeterSndPnt + 1
                    End If
                Else
                    Loc_SendSequence = Loc_SendSequence + 1
                End If
            Case 3
                ' This mirrors step 1 for the second meter, using G_GOUKINumberPM2 and the same
                ' shared pointer.
                If G_COM_Connect_PowerMeter2 > 0 Then
                    If Trim(G_GOUKINumberPM2(G_CH)) <> "" Then
                        If G_PowerMeter_Select = 0 Then '0:MEWTOCOL 1:COMPOREPLY
                            iGoukiNum = CInt(G_GOUKINumberPM2(G_CH))
                            Dim strCMD As String = DoMEWTOCOL_MakeCMD_RD(iGoukiNum, intPowerMeterStartCH, intPowerMeterNumCH)
                            DoCountUpComStatus_SND1()
                            DoSendRS232CorTCP(strCMD)
                        Else
                            iGoukiNum = CInt(G_GOUKINumberPM2(G_CH))
                            DoCompoWayF_ReadVarC0(iGoukiNum, intPowerMeterStartCH, intPowerMeterNumCH)
                        End If
                    End If
                End If
                Loc_SendSequence = Loc_SendSequence + 1
            Case 4
                ' This mirrors step 2: it loops back to step 3 until the meter command table is
                ' done, then resets the shared pointer.
                If G_COM_Connect_PowerMeter2 > 0 Then
                    If DoProtocol_IsPowerMeterCmdEnd() = True Then
                        Loc_SendSequence = Loc_SendSequence + 1
                        G_PowrMeterSndPnt = 0
                    Else
                        Loc_SendSequence = Loc_SendSequence - 1
                        G_PowrMeterSndPnt = G_PowrMeterSndPnt + 1
                    End If
                Else
                    Loc_SendSequence = Loc_SendSequence + 1
                End If
            ' A FINS read goes out only if the EcoKeeper is connected, the table entry's length is
            ' positive and the unit number is not blank. A zero length skips the send, but the
            ' step still advances.
            Case 5 'Eco Keeper

                If G_COM_Connect_EcoKeeper > 0 Then
                    If iDWNum > 0 Then
                        If Trim(G_GOUKINumber(G_CH)) <> "" Then
                            iGoukiNum = CInt(G_GOUKINumber(G_CH))
                            If G_GOUKINumber(G_CH) <> "" Then
                                DoCountUpComStatus_SND2()
                                DoSendFINS_ReadVar(iGoukiNum, iDWAdr, iDWNum)
                            End If
                        End If
                    End If
                End If
                Loc_SendSequence = Loc_SendSequence + 1
            ' The pointer moves to the next entry before the end check. If the check is false, the
            ' sequence goes back to step 5, which reads the entry the pointer now selects.
            Case 6 'Eco Keeper
                If G_COM_Connect_EcoKeeper > 0 Then
                    G_EcoKeeperSndPnt = G_EcoKeeperSndPnt + 1
                    If DoProtocol_IsEcoKeeperCmdEnd() = True Then
                        Loc_SendSequence = Loc_SendSequence + 1
                        G_EcoKeeperSndPnt = 0
                    Else
                        Loc_SendSequence = Loc_SendSequence - 1
                    End If
                Else
                    Loc_SendSequence = Loc_SendSequence + 1
                End If
            ' Steps 7 to 9 are idle passes before the wrap to 0, and step 0 also advances. So
            ' after step 6 the calls run 7→8, 8→9, 9→0 and 0→1, and polling restarts without
            ' reinitialising the pointers.
            Case Else
                Loc_SendSequence = Loc_SendSequence + 1
                If Loc_SendSequence > 9 Then
                    Loc_SendSequence = 0
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Reads data, clears the graph values, then builds the dataset for the current mode with units
    ''' of kWh. The difference graph builds both this month's and last year's month for comparison.
    ''' Trend modes build nothing here. Finally it shows channel 1 in the grid, repaints, clears the
    ''' wait message and re-enables the controls.
    ''' </summary>
    Private Sub DoReadDataandDispGraph()
        DoDataRead()
        clGlaph.DoAtaiInit()
        Select Case LocSelectMode
            Case BtnMenu.EcoWeekGraph
                clGlaph.DoMakeGlaphDataWeek()
                clGlaph.DoSetGlaphTani("kwh")
            Case BtnMenu.EcoMonthGraph
                clGlaph.DoMakeDemGlaphDataMonth()
                clGlaph.DoSetGlaphTani("kwh")
            Case BtnMenu.EcoYearGraph
                clGlaph.DoMakeDemGlaphDataYear()
                clGlaph.DoSetGlaphTani("kwh")
            Case BtnMenu.EcoDiffGraph
                clGlaph.DoMakeDemGlaphDataMonth()
                clGlaph.DoMakeDemGlaphDataLastYearMonth()
                clGlaph.DoSetGlaphTani("kwh")
            Case BtnMenu.EcoDayGraph
                clGlaph.DoMakeGraphDataDaily()
                clGlaph.DoSetGlaphTani("kwh")
        End Select
        Dim CH As Integer = 1
        DoDispPastData_GRIDDISP(CH)
        Stlbl1.Text = "グラフ描画中"
        ' Refresh repaints the picture box synchronously, so the status text is set during that
        ' paint and cleared right after it.
        PictureBox1.Refresh()
        lblWaitAMoment.Text = ""
        lblWaitAMoment.Visible = False
        Stlbl1.Text = ""
        DoEnableDisableCnt1(True)
    End Sub
    ''' <summary>
    ''' The grid and button colours are switched to iMode before the Select. The trend-data and
    ''' setting cases leave through Exit Sub, so for them LocSelectMode and the enabled state of the
    ''' mode buttons stay unchanged.
    ''' </summary>
    Private Sub DoChangeMode(ByVal iMode As BtnMenu)

        DoDispPastData_GRIDEXCHANGE(iMode)
        DoButtonColor(iMode)
        Select Case iMode
            Case BtnMenu.EcoTrData
                Dim FRM As New FrmTrendData
                FRM.ShowDialog()
                FRM.Dispose()
                Exit Sub
            Case BtnMenu.EcoTrGraph
                G_DispGraphName = G_MSG_GRAPHTTL01
                lblToolTip.Visible = True
                BtnPrev.Visible = False
                BtnNext.Visible = False
                BtnPrev.Text = G_MSG_BTNTTL01
                BtnNext.Text = G_MSG_BTNTTL02
                clGlaph.DoSetGraphType(ClsGlaphView.GraphTypes.TrGraph)
                CmbH.Visible = False
                CmbM.Visible = False
                ' Only the trend graph mode clears the values, the data queue and the grid here.
                ' The other graph modes get their data when BtnSelect is clicked at the end.
                clGlaph.DoAtaiInit()
                DoClearQueueDATA()
                DoDispDataGridViewInitKF()
            Case BtnMenu.EcoDayGraph
                G_DispGraphName = G_MSG_GRAPHTTL02
                lblToolTip.Visible = False
                BtnPrev.Visible = True
                BtnNext.Visible = True
                BtnPrev.Text = G_MSG_BTNTTL01
                BtnNext.Text = G_MSG_BTNTTL02
                clGlaph.DoSetGraphType(ClsGlaphView.GraphTypes.DayGlaph)
                CmbH.Visible = False
                CmbM.Visible = False
            Case BtnMenu.EcoWeekGraph
                G_DispGraphName = G_MSG_GRAPHTTL03
                lblToolTip.Visible = False
                BtnPrev.Visible = True
                BtnNext.Visible = True
                BtnPrev.Text = G_MSG_BTNTTL03
                BtnNext.Text = G_MSG_BTNTTL04
                clGlaph.DoSetGraphType(ClsGlaphView.GraphTypes.WeekGlaph)
                CmbH.Visible = False
                CmbM.Visible = False
            Case BtnMenu.EcoMonthGraph
                G_DispGraphName = G_MSG_GRAPHTTL04
                lblToolTip.Visible = False
                BtnPrev.Visible = True
                BtnNext.Visible = True
                BtnPrev.Text = G_MSG_BTNTTL05
                BtnNext.Text = G_MSG_BTNTTL06
                clGlaph.DoSetGraphType(ClsGlaphView.GraphTypes.MonthGraph)
                CmbH.Visible = False
                CmbM.Visible = False
            Case BtnMenu.EcoDiffGraph
                G_DispGraphName = G_MSG_GRAPHTTL05
                lblToolTip.Visible = False
                BtnPrev.Visible = True
                BtnNext.Visible = True
                BtnPrev.Text = G_MSG_BTNTTL05
                BtnNext.Text = G_MSG_BTNTTL06
                clGlaph.DoSetGraphType(ClsGlaphView.GraphTypes.DiffGraph)
                CmbH.Visible = False
                CmbM.Visible = False
            Case BtnMenu.Setting
                Me.オンラインToolStripMenuItem1.PerformClick()
                Exit Sub
            Case BtnMenu.DemTrData
                Dim FRM As New FrmTrendData
                FRM.ShowDialog()
                FRM.Dispose()
                Exit Sub
            Case BtnMenu.DemTrGraph
                G_DispGraphName = G_MSG_GRAPHTTL06
                lblToolTip.Visible = False
                BtnPrev.Visible = True
                BtnNext.Visible = True
                BtnPrev.Text = G_MSG_BTNTTL01
                BtnNext.Text = G_MSG_BTNTTL02
                clGlaph.DoSetGraphType(ClsGlaphView.GraphTypes.TrGraph)
                CmbH.Visible = False
                CmbM.Visible = False
            Case BtnMenu.EcoYearGraph
                G_DispGraphName = G_MSG_GRAPHTTL07
                lblToolTip.Visible = False
                BtnPrev.Visible = True
                BtnNext.Visible = True
                BtnPrev.Text = G_MSG_BTNTTL07
                BtnNext.Text = G_MSG_BTNTTL08
                clGlaph.DoSetGraphType(ClsGlaphView.GraphTypes.YearGraph)
                CmbH.Visible = False
                CmbM.Visible = False

        End Select

        ' The old mode's button is re-enabled before the new mode is stored, then the new mode's
        ' button is disabled, so the active mode cannot be selected again. Reversing these three
        ' lines would leave the wrong button disabled.
        DoChengeEnable(LocSelectMode, True)
        LocSelectMode = iMode
        DoChengeEnable(LocSelectMode, False)

        ' Simulates a click so the BtnSelect Click handler runs for the new mode; nothing happens
        ' while BtnSelect is disabled.
        If BtnSelect.Enabled = True Then
            BtnSelect.PerformClick()
        End If

    End Sub
    ''' <summary>
    ''' Only the five modes with matching BtnMode02 to BtnMode06 buttons change anything; the others
    ''' are empty cases.
    ''' </summary>
    Private Sub DoChengeEnable(ByVal iMode As BtnMenu, ByVal bMode As Boolean)
        Select Case iMode
            Case BtnMenu.EcoTrData
            Case BtnMenu.EcoTrGraph
                BtnMode02.Enabled = bMode '選択中のEnable設定
            Case BtnMenu.EcoDayGraph
                BtnMode03.Enabled = bMode '選択中のEnable設定
            Case BtnMenu.EcoWeekGraph
                BtnMode04.Enabled = bMode '選択中のEnable設定
            Case BtnMenu.EcoMonthGraph
                BtnMode05.Enabled = bMode '選択中のEnable設定
            Case BtnMenu.EcoDiffGraph
                BtnMode06.Enabled = bMode '選択中のEnable設定
            Case BtnMenu.Setting
            Case BtnMenu.DemTrData
            Case BtnMenu.DemTrGraph
            Case BtnMenu.EcoYearGraph
        End Select
    End Sub

    ''' <summary>
    ''' Advances to the next switching mode; the Sub below wraps the value and skips modes that are
    ''' not allowed.
    ''' </summary>
    Private Sub DoCngKirikaeMode()
        G_KirikaeMode = G_KirikaeMode + 1
        DoCngKirikaeModeSUB()
    End Sub
    Private Sub DoCngKirikaeModeSUB()
        ' Values above 5 wrap to 1; zero or negative values are left as they are.
        If G_KirikaeMode > 5 Then
            G_KirikaeMode = 1
        End If
        Dim iGraphType As Integer
        iGraphType = clGlaph.DoGetGraphType()
        ' For graph type 4, modes 2, 3 and 5 are skipped, so repeated advancing alternates 1→4→1:
        ' 1+1=2 becomes 4, and 4+1=5 becomes 1. Other graph types cycle through 1 to 5.
        If iGraphType = 4 Then
            If G_KirikaeMode = 2 Then
                G_KirikaeMode = 4
            ElseIf G_KirikaeMode = 5 Then
                G_KirikaeMode = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' The button shows the mode number as a full-width digit. Any value outside 1 to 5 blanks both
    ''' the button and the content label, and the tooltip label always copies the content label.
    ''' </summary>
    Private Sub DoDispKIRIKAEModeToolTip()
        Select Case G_KirikaeMode
            Case 1
                BtnKirikae.Text = "１"
                lblContentsText.Text = G_MSG_SWITCHINGGRAPH01
            Case 2
                BtnKirikae.Text = "２"
                lblContentsText.Text = G_MSG_SWITCHINGGRAPH02
            Case 3
                BtnKirikae.Text = "３"
                lblContentsText.Text = G_MSG_SWITCHINGGRAPH03
            Case 4
                BtnKirikae.Text = "４"
                lblContentsText.Text = G_MSG_SWITCHINGGRAPH04
            Case 5
                BtnKirikae.Text = "５"
                lblContentsText.Text = G_MSG_SWITCHINGGRAPH05
            Case Else
                BtnKirikae.Text = ""
                lblContentsText.Text = ""
        End Select
        lblToolTip.Text = lblContentsText.Text
    End Sub

    ''' <summary>
    ''' Does nothing unless the send sequence is idle at 0, so a round in progress is never
    ''' restarted midway. It returns 0 in every case.
    ''' </summary>
    Private Function DoPrepareDataForInit() As Integer
        If Loc_SendSequence <> 0 Then
            Return 0
        End If
        Dim iHour As Integer '時
        Dim iMinute As Integer '分
        Dim sTime As String '時間
        sTime = KSPBAS1.KSPTime()
        ' Takes characters 3 and 4 of the KSPTime string through Val, so text that is not numeric
        ' gives 0.
        iHour = CInt(Val(Mid(sTime, 3, 2)))
        Loc_LastGetMinute = iHour
        Loc_MeasureDate = KSPBAS1.KSPToday2()
        Loc_MeasureTime = KSPBAS1.KSPTime()

        ' Clears the protocol state and zeroes both send pointers and the saved-data count before
        ' setting the sequence to 1. The next send call then starts from the first table entry of
        ' power meter 1.
        DoProtocol_ClearProc()

        Loc_tmrSendCommandCnt = 0
        G_EcoKeeperSndPnt = 0
        G_PowrMeterSndPnt = 0
        G_Protocol_MEWTOCOLSavDataCnt = 0
        Loc_SendSequence = 1 '送信シーケンスを１にする
        Return 0
    End Function

    ''' <summary>
    ''' A flag of 0 prints a hard copy; any other value saves the form as a JPEG, and the save
    ''' result is ignored.
    ''' </summary>
    Private Sub ScreenCopy()
        If G_ScreenShotFlag = 0 Then
            ScreenCopy_PrintScreen()
        Else
            Dim iRET As Integer = DoSaveMyScreen()
        End If
    End Sub
    Private Sub ScreenCopy_PrintScreen()
        PrintDocument1.DocumentName = "画面のハードコピー"
        PrintDocument1.DefaultPageSettings.Landscape = True
        '画面のハードコピーを取得
        memoryImage = New System.Drawing.Bitmap(Me.Width, Me.Height)

        Me.DrawToBitmap(memoryImage, New System.Drawing.Rectangle(0, 0, Me.Width, Me.Height))

        ' A new dialog replaces the PrintDialog1 field on every call, and the options are set
        ' before it is shown.
        PrintDialog1 = New System.Windows.Forms.PrintDialog()
        'ダイアログボックスを表示する前に、必要な設定をする
        PrintDialog1.AllowCurrentPage = False
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.AllowSomePages = False
        PrintDialog1.Document = PrintDocument1
        PrintDialog1.ShowNetwork = False
        'ダイアログを表示する
        If PrintDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' The paper size is captured only when the user presses OK, so cancelling leaves the
            ' previous values in place.
            LocPaperWidth = PrintDocument1.DefaultPageSettings.PaperSize.Width
            LocPaperHeight = PrintDocument1.DefaultPageSettings.PaperSize.Height
            'print中の実行
            PrintDialog1.Document.Print()
        End If
        ' Disposed whether or not printing happened, so memoryImage holds a disposed bitmap after
        ' this method returns.
        memoryImage.Dispose()
    End Sub
    ''' <summary>
    ''' Copies the control's client area pixel by pixel from its window device context using BitBlt.
    ''' Unlike DrawToBitmap, it captures what is actually on screen, including anything covering the
    ''' control. The caller owns the returned bitmap and must dispose it.
    ''' </summary>
    Public Function CaptureControl(ByVal ctrl As Control) As Bitmap
        Dim ctrlg As Graphics = ctrl.CreateGraphics()

        ' Building the bitmap from the control's Graphics gives it that surface's resolution.
        Dim img As New Bitmap(ctrl.ClientRectangle.Width, _
            ctrl.ClientRectangle.Height, ctrlg)

        Dim memg As Graphics = Graphics.FromImage(img)

        Dim dc1 As IntPtr = ctrlg.GetHdc()
        Dim dc2 As IntPtr = memg.GetHdc()

        BitBlt(dc2, 0, 0, img.Width, img.Height, dc1, _
            0, 0, SRCCOPY)

        ' The device contexts must be released before the Graphics objects are disposed. A
        ' Graphics with an outstanding HDC cannot be used.
        ctrlg.ReleaseHdc(dc1)
        memg.ReleaseHdc(dc2)

        memg.Dispose()
        ctrlg.Dispose()
        Return img
    End Function
    ''' <summary>
    ''' Returns 0 on success and -1 on cancel or failure. An empty name from the save dialog counts
    ''' as a cancel. The default file name is the date and time followed by "Screen".
    ''' </summary>
    Private Function DoSaveMyScreen() As Integer
        DoSaveMyScreen = -1
        ' The working directory is saved first and restored on every exit path, including cancel
        ' and failure.
        Dim sMyPath As String = System.IO.Directory.GetCurrentDirectory()
        Dim sAppDir As String = G_RootDir & G_MyDirName
        Dim sMyFileName As String = KSPBAS1.KSPToday2() & KSPBAS1.KSPTime() & C_PIC_DEFAULTFILENAME
        Dim sMyFullName As String = ModEcoKeeperMain.DoShowSaveDialog(sAppDir, sMyFileName, C_FILEEXT, C_FILTER)
        If sMyFullName.Length() < 1 Then
            System.Environment.CurrentDirectory = sMyPath
            Return -1
        End If

        Try
            Dim image As Bitmap
            image = New Bitmap(Me.Width(), Me.Height())
            Me.DrawToBitmap(image, New System.Drawing.Rectangle(0, 0, Me.Width, Me.Height()))
            ' GetFullPath resolves a relative name against the current directory, which at this
            ' point is still whatever the dialog left.
            image.Save(System.IO.Path.GetFullPath(sMyFullName), System.Drawing.Imaging.ImageFormat.Jpeg)
            image.Dispose()
            sMyFullName = sMyFullName + vbCrLf + G_MSG_COMMON_SAVEOK
            MsgBox(sMyFullName, , "JPGファイルの保存")
            DoSaveMyScreen = 0
        Catch ex As Exception
            sMyFullName = "ファイル(" + sMyFullName + ")への保存が失敗しました。" + vbCrLf + ex.Message
            MsgBox(sMyFullName, MsgBoxStyle.Critical, "JPGファイルの保存")
            DoSaveMyScreen = -1
        End Try
        System.Environment.CurrentDirectory = sMyPath

    End Function
    ''' <summary>
    ''' Same flow as DoSaveMyScreen, but it captures the whole primary screen with CopyFromScreen
    ''' rather than just this form. Other monitors are not included.
    ''' </summary>
    Private Function DoSaveScreen() As Integer
        DoSaveScreen = -1
        Dim sMyPath As String = System.IO.Directory.GetCurrentDirectory()
        Dim sAppDir As String = G_RootDir & G_MyDirName
        Dim sMyFileName As String = KSPBAS1.KSPToday2() & KSPBAS1.KSPTime() & C_PIC_DEFAULTFILENAME
        Dim sMyFullName As String = ModEcoKeeperMain.DoShowSaveDialog(sAppDir, sMyFileName, C_FILEEXT, C_FILTER)
        If sMyFullName.Length() < 1 Then
            System.Environment.CurrentDirectory = sMyPath
            Return -1
        End If

        Try
            Dim image As Bitmap
            image = New Bitmap(Screen.PrimaryScreen.Bounds.Width, _
            Screen.PrimaryScreen.Bounds.Height)

            Dim g As Graphics = Graphics.FromImage(image)
            g.CopyFromScreen(New Point(0, 0), New Point(0, 0), image.Size)
            g.Dispose()
            image.Save(sMyFullName, System.Drawing.Imaging.ImageFormat.Jpeg)
            image.Dispose()
            sMyFullName = sMyFullName + vbCrLf + "の保存が完了しました。"
            MsgBox(sMyFullName, , "JPGファイルの保存")
            DoSaveScreen = 0
        Catch ex As Exception
            sMyFullName = "ファイル(" + sMyFullName + ")への保存が失敗しました。" + vbCrLf + ex.Message
            MsgBox(sMyFullName, MsgBoxStyle.Critical, "JPGファイルの保存")
            DoSaveScreen = -1
        End Try
        System.Environment.CurrentDirectory = sMyPath
    End Function
    ''' <summary>
    ''' Same flow again, but the dialog starts in the KSPMyAppDir folder and only PictureBox1 is
    ''' saved, at its own size.
    ''' </summary>
    Public Function DoSavePICFile() As Integer
        DoSavePICFile = -1
        Dim sMyPath As String = System.IO.Directory.GetCurrentDirectory()
        Dim sAppDir As String = KSPBAS1.KSPMyAppDir()
        Dim sMyFileName As String = KSPBAS1.KSPToday2() & KSPBAS1.KSPTime() & C_PIC_DEFAULTFILENAME
        Dim sMyFullName As String = ModEcoKeeperMain.DoShowSaveDialog(sAppDir, sMyFileName, C_FILEEXT, C_FILTER)
        If sMyFullName.Length() < 1 Then
            System.Environment.CurrentDirectory = sMyPath
            Return -1
        End If

        Try
            ' The graph is drawn by PictureBox1_Paint, so the picture box is rendered as shown.
            Dim image As Bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
            PictureBox1.DrawToBitmap(image, New System.Drawing.Rectangle(0, 0, PictureBox1.Width, PictureBox1.Height))
            image.Save(sMyFullName, System.Drawing.Imaging.ImageFormat.Jpeg)
            image.Dispose()
            sMyFullName = sMyFullName + vbCrLf + "の保存が完了しました。"
            MsgBox(sMyFullName, , "JPGファイルの保存")
            DoSavePICFile = 0
        Catch ex As Exception
            sMyFullName = "ファイル(" + sMyFullName + ")への保存が失敗しました。" + vbCrLf + ex.Message
            MsgBox(sMyFullName, MsgBoxStyle.Critical, "JPGファイルの保存")
            DoSavePICFile = -1
        End Try
        System.Environment.CurrentDirectory = sMyPath
    End Function

    ''' <summary>
    ''' Shows the newer CSV import form modally and disposes it once it closes.
    ''' </summary>
    Private Sub DoReadExtFileNew()
        Dim FRM As New FrmReadCSVNew
        FRM.ShowDialog()
        FRM.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the Excel output form modally and disposes it once it closes.
    ''' </summary>
    Private Sub DoOutExcelIntermediateFile()
        Dim FRM As New FrmOutExcel
        FRM.ShowDialog()
        FRM.Dispose()
    End Sub
    ''' <summary>
    ''' Reads a file only when DoSelectFile leaves a non-empty name in sReturnFilename; an empty
    ''' name means nothing is read.
    ''' </summary>
    Private Sub DoReadExtFile()
        Dim sFilter As String = "*.CSV"
        Dim sReturnFilename As String = ""
        DoSelectFile(sReturnFilename)
        If sReturnFilename.Length > 0 Then
            ModEcoKeeperCSV.DoReadExternalCSVType1(sReturnFilename)
        End If
    End Sub

End Class
