' Carries device data from the network or the serial port into the form, turns queued records into
' saved and re-queued lines, and drives the status lamps and the graph navigation buttons.
' Received bytes are passed one at a time to DoProtocol_Rcv1Proc. Queued records are drained when
' txtEventRawDataProc is set to the event word. Each record gets a date-time header, is dispatched
' on its 12-character tag, is converted unless it already carries GC_PROCESSEDDATA_MARK, and is
' then written to a file and queued again. Timers do no work themselves: they write an event word
' into text boxes, and the TextChanged handlers run the TCP poll and the FTP upload on the UI
' thread. TCP state is shared through G_TCPOpenFlag, objTcpClient and objNetStream, and every
' failing TCP path ends in DoTCPClose.
Imports System.Media

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '///////////////////////////////////////////////////
    '//    PRIVATE FIELD 
    '///////////////////////////////////////////////////
    Private Const C_WaitAMomentNumMiliSec As Integer = 1000


    ''' <summary>
    ''' Graph mode read by BtnNext_Click and BtnPrev_Click to choose how far DateTimePicker1 moves,
    ''' or whether the list page number moves instead.
    ''' </summary>
    Private LocSelectMode As BtnMenu

    ''' <summary>
    ''' Lit colours for the four lamp labels. tmrSTATUSDISP_Tick switches a label to its colour only
    ''' from Loc_COMDEF_COLORSTATUS_OFF_WORK.
    ''' </summary>
    Private Loc_ColorStatusSND1 As Color
    Private Loc_ColorStatusRCV1 As Color
    Private Loc_ColorStatusSND2 As Color
    Private Loc_ColorStatusRCV2 As Color

    '   Loc_MeasureDate
    '   Loc_MeasureTime


    Private Loc_StatusDisp_SND1 As Integer
    ''' <summary>
    ''' Pending-activity counts, one per lamp. Each DoCountUp call adds one, and every tmrSTATUSDISP
    ''' tick takes one away, so a burst of traffic keeps its lamp lit for longer.
    ''' </summary>
    Private Loc_StatusDisp_RCV1 As Integer
    Private Loc_StatusDisp_SND2 As Integer
    Private Loc_StatusDisp_RCV2 As Integer
    ''' <summary>
    ''' Hold counters. When a pending count runs down from 1 to 0, its hold is set to 15 ticks, and
    ''' the lamp stays lit until the hold also reaches 0.
    ''' </summary>
    Private Loc_StatusDisp_SND1_SUBCNT As Integer
    Private Loc_StatusDisp_RCV1_SUBCNT As Integer
    Private Loc_StatusDisp_SND2_SUBCNT As Integer
    Private Loc_StatusDisp_RCV2_SUBCNT As Integer
    ''' <summary>
    ''' Stream of objTcpClient. It is usable only while G_TCPOpenFlag is nonzero, and DoTCPClose
    ''' sets it to Nothing.
    ''' </summary>
    Private objNetStream As System.Net.Sockets.NetworkStream
    Private objTcpClient As System.Net.Sockets.TcpClient

    ''' <summary>
    ''' Number of TimDispDayTime ticks with no processed record before lblConnectSts shows the
    ''' not-connected text. Each dequeued record reloads Loc_TimeOutCounter to this value.
    ''' </summary>
    Private Const C_MINCNT_BYSEC As Integer = 60

    ''' <summary>
    ''' Number of TimDispDayTime ticks between calls to DoCheckENDorREBOOT.
    ''' </summary>
    Private Const C_45SECCNT As Integer = 45


    Private Const C_DISPSTS_CONNECTING As String = "Connecting"


    ''' <summary>
    ''' The only text on txtEventRawDataProc that starts queue processing; any other text is
    ''' cleared.
    ''' </summary>
    Private Const C_EVENTWORD As String = "##EVENT##"

    ''' <summary>
    ''' Length of a date-time tag payload. It is also added to the 12-character tag length for the
    ''' minimum record length check.
    ''' </summary>
    Private Const C_PASTDATA_NUMDATA_YEAR As Integer = 12

    ''' <summary>
    ''' Trigger word written by the timers into txtEventFTPStart and txtEventTCP.
    ''' </summary>
    Private Const C_EVENT As String = "#####EVENT#####"

    ''' <summary>
    ''' Drains the raw-record queue whenever the event word is written into txtEventRawDataProc, so
    ''' that the work runs on the UI thread.
    ''' </summary>
    Private Sub txtEventRawDataProc_TextChanged(sender As Object, e As EventArgs) Handles txtEventRawDataProc.TextChanged
        Dim buff As String
        Dim strBuff As String
        Dim strDataHdr As String
        Dim retHdr As Integer

        ' Clearing the box at the end raises TextChanged again with empty text, and this exit ends
        ' that second call.
        If txtEventRawDataProc.Text = "" Then
            Exit Sub
        End If

        If txtEventRawDataProc.Text <> C_EVENTWORD Then
            txtEventRawDataProc.Text = ""
            Exit Sub
        End If

        '///////////////////////////////
        '////////   WHILE START   //////
        '///////////////////////////////
        While DoRetQueueCntNAMADATA() > 0

            ' Each record is taken out of the queue once. An empty string ends the drain even if
            ' the count said more records were waiting.
            buff = DoGetQueueNAMADATA()
            If buff = "" Then
                Exit While
            End If

            ' TCPÇÃê⁄ë±èÛë‘ï\éÜ ê⁄ë±íÜ
            Loc_ReceivedPacket = 1

            ' ìôòbê⁄ë±í ä‘É^ÉCÉÄÉäÉZÉbÉg
            Loc_TimeOutCounter = C_MINCNT_BYSEC

            ' The label is written only when its text differs, so records arriving in a row do not
            ' keep resetting it.
            If lblConnectSts.Text <> C_DISPSTS_CONNECTING Then
                lblConnectSts.Text = C_DISPSTS_CONNECTING
            End If

            If G_MonitorMode <> 0 Then Loc_MeasureDate = KSPBAS1.KSPToday2() : Loc_MeasureTime = KSPBAS1.KSPTime() ' stamped on receipt: monitor mode runs no send cycle
            ' The header needs an 8-character date and a 6-character time. Otherwise the record is
            ' logged, shown and dropped, and the loop goes on to the next one.
            If Loc_MeasureDate.Length <> 8 Or Loc_MeasureTime.Length <> 6 Then
                strDataHdr = "$RCV ERR NO DATE TIME[" & buff & "] " &
                             "DATE[" & Loc_MeasureDate & "] " &
                             "Time[" & Loc_MeasureTime & "]"
                KSPWrite_Logging(G_MyLOGLevelERR, 2, strDataHdr)
                DoDispSendRecvText(strDataHdr)
                Continue While
            End If

            ' Header prefix "date,time," that goes in front of every saved and re-queued line.
            strDataHdr = Loc_MeasureDate & "," & Loc_MeasureTime & ","


            ' A record of 24 characters or fewer (the 12-character tag plus 12 more) is dropped.
            ' This check also makes sure the 12-character Substring calls below cannot run past
            ' the end.
            If buff.Length <= "$$$$$$$$$$$$".Length + C_PASTDATA_NUMDATA_YEAR Then
                If G_FRMCOM > 0 Then
                    DoDispSendRecvText("$RCV ERR-TOO SHORT MSG[" & buff & "]")
                End If
                Continue While
            End If

            ' A record is rejected when either its first 12 characters or characters 13 to 24 are
            ' all '$' fill characters.
            If Mid(buff, 1, "$$$$$$$$$$$$".Length) = "$$$$$$$$$$$$" Or
               Mid(buff, 13, "$$$$$$$$$$$$".Length) = "$$$$$$$$$$$$" Then

                DoDispSendRecvText("$RCV ERR[" & buff & "]")
                Continue While
            End If

            ' Dispatch works on the first 12 characters, and the payload is whatever follows them.
            If buff.Substring(0, "#ECOKEEPER##".Length) = "#ECOKEEPER##" Then
                strBuff = Mid(buff, "#ECOKEEPER##".Length + 1, buff.Length - "#ECOKEEPER##".Length)
                If G_FRMCOM > 0 Then
                    DoDispSendRecvText("$RCV[" & strBuff & "]")
                End If

                ' A payload that begins with GC_PROCESSEDDATA_MARK is already converted. The mark
                ' is stripped, and both the conversion and the alarm check are skipped.
                If Mid(strBuff, 1, GC_PROCESSEDDATA_MARK.Length) = GC_PROCESSEDDATA_MARK Then
                    strBuff = Mid(strBuff, GC_PROCESSEDDATA_MARK.Length + 1, strBuff.Length - GC_PROCESSEDDATA_MARK.Length)
                Else
                    strBuff = DoRetEcoKeeperData(strBuff)
                    ' The alarm check runs only on payloads converted here. A positive result logs
                    ' the converted line at level 4.
                    retHdr = DoDispAlarmAndAction()
                    If retHdr > 0 Then
                        KSPWrite_Logging(G_MyLOGLevelNow, 4, "ALARMDATA:" & strBuff)
                    End If
                End If

                If G_FRMCOM > 0 Then
                    DoDispSendRecvText("$---------DATA[" & strBuff & "]")
                End If

                ' The file gets the header and payload, while the queue copy keeps the tag in
                ' front so its reader can tell the record type.
                DoSaveEcoKeeperFile(strDataHdr & strBuff)       ' ECOKEEPER
                DoSetQueueDATA_CheckMax("#ECOKEEPER##" & strDataHdr & strBuff)

            ElseIf buff.Substring(0, "#ECOPWMETER#".Length) = "#ECOPWMETER#" Then

                strBuff = Mid(buff, "#ECOPWMETER#".Length + 1, buff.Length - "#ECOPWMETER#".Length)
                If G_FRMCOM > 0 Then
                    DoDispSendRecvText("$RCV[" & strBuff & "]")
                End If

                If Mid(strBuff, 1, GC_PROCESSEDDATA_MARK.Length) = GC_PROCESSEDDATA_MARK Then
                    strBuff = Mid(strBuff, GC_PROCESSEDDATA_MARK.Length + 1, strBuff.Length - GC_PROCESSEDDATA_MARK.Length)
                Else
                    strBuff = DoRetPanaPowerMeterData(strBuff)
                End If

                If G_FRMCOM > 0 Then
                    DoDispSendRecvText("$---------DATA[" & strBuff & "]")
                End If

                ' For this tag an empty conversion result stops both the save and the queue step.
                ' The first and last branches save even when the result is empty.
                If strBuff <> "" Then
                    DoSaveEcoPowerMeterFile(strDataHdr & strBuff)       ' ECOPOWER METER
                    DoSetQueueDATA_CheckMax("#ECOPWMETER#" & strDataHdr & strBuff)
                End If


            ElseIf buff.Substring(0, "#ECOPWMETER#".Length) = "##DATETIME##" Then

                strBuff = Mid(buff, "##DATETIME##".Length + 1, buff.Length - "##DATETIME##".Length)
                ' A 12-character payload becomes the header with "00" appended, so 12 digits turn
                ' into 14. Any other length clears the header. Nothing is saved or queued for this
                ' record.
                If strBuff.Length = C_PASTDATA_NUMDATA_YEAR Then
                    strDataHdr = strBuff & "00"
                Else
                    strDataHdr = ""
                End If
            Else
                ' Any unmatched tag is handled as the third device type. Twelve characters are
                ' stripped without checking what they were.
                strBuff = Mid(buff, "#POWERMETER#".Length + 1, buff.Length - "#POWERMETER#".Length)
                If G_FRMCOM > 0 Then
                    DoDispSendRecvText("$RCV[" & strBuff & "]")
                End If

                If Mid(strBuff, 1, GC_PROCESSEDDATA_MARK.Length) = GC_PROCESSEDDATA_MARK Then
                    strBuff = Mid(strBuff, GC_PROCESSEDDATA_MARK.Length + 1, strBuff.Length - GC_PROCESSEDDATA_MARK.Length)
                Else
                    strBuff = DoRetOmronPWMETERData(strBuff)
                End If

                If G_FRMCOM > 0 Then
                    DoDispSendRecvText("$---------DATA[" & strBuff & "]")
                End If

                DoSaveOmronPowerMeterFile(strDataHdr & strBuff)       ' OMRON POWER METER
                DoSetQueueDATA_CheckMax("#POWERMETER#" & strDataHdr & strBuff)
            End If
        End While
        '///////////////////////////////
        '////////   WHILE END   //////
        '///////////////////////////////

        txtEventRawDataProc.Text = ""
    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself before the load, so each arm from BtnSelect_Click gives
    ''' exactly one graph read.
    ''' </summary>
    Private Sub tmrOneTimeToDispGraph_Tick(sender As Object, e As EventArgs) Handles tmrOneTimeToDispGraph.Tick
        tmrOneTimeToDispGraph.Enabled = False

        DoReadDataandDispGraph()
    End Sub

    ''' <summary>
    ''' Each lamp is lit on a tick while its count or its hold is above 0. Example with a count of
    ''' 3: ticks 1 and 2 bring it down to 1, tick 3 sets it to 0 and the hold to 15, ticks 4 to 17
    ''' bring the hold down to 1, and on tick 18 the hold reaches 0 and the lamp goes off. That is n
    ''' + 14 lit ticks for a count of n. New traffic during a hold raises the count again, and the
    ''' hold restarts at 15 when the count next runs out.
    ''' </summary>
    Private Sub tmrSTATUSDISP_Tick(sender As Object, e As EventArgs) Handles tmrSTATUSDISP.Tick
        Dim LocEnableSend1 As Integer = 0
        Dim LocEnableReceive1 As Integer = 0
        Dim LocEnableSend2 As Integer = 0
        Dim LocEnableReceive2 As Integer = 0

        '///////////////////////////
        '////////   SND1   //////////
        '///////////////////////////
        If Loc_StatusDisp_SND1 > 0 Or Loc_StatusDisp_SND1_SUBCNT > 0 Then
            LocEnableSend1 = 1
            If Loc_StatusDisp_SND1 > 1 Then
                Loc_StatusDisp_SND1 = Loc_StatusDisp_SND1 - 1
            ElseIf Loc_StatusDisp_SND1 > 0 Then
                Loc_StatusDisp_SND1 = 0
                Loc_StatusDisp_SND1_SUBCNT = 15
            Else
                Loc_StatusDisp_SND1_SUBCNT = Loc_StatusDisp_SND1_SUBCNT - 1
                If Loc_StatusDisp_SND1_SUBCNT <= 0 Then LocEnableSend1 = 0
            End If
        End If

        '///////////////////////////
        '////////   RCV1   //////////
        '///////////////////////////
        If Loc_StatusDisp_RCV1 > 0 Or Loc_StatusDisp_RCV1_SUBCNT > 0 Then
            LocEnableReceive1 = 1

            If Loc_StatusDisp_RCV1 > 1 Then
                Loc_StatusDisp_RCV1 = Loc_StatusDisp_RCV1 - 1
            ElseIf Loc_StatusDisp_RCV1 > 0 Then
                Loc_StatusDisp_RCV1 = 0
                Loc_StatusDisp_RCV1_SUBCNT = 15
            Else
                Loc_StatusDisp_RCV1_SUBCNT = Loc_StatusDisp_RCV1_SUBCNT - 1
                If Loc_StatusDisp_RCV1_SUBCNT <= 0 Then LocEnableReceive1 = 0
            End If
        End If

        '///////////////////////////
        '////////   SND2   //////////
        '///////////////////////////
        If Loc_StatusDisp_SND2 > 0 Or Loc_StatusDisp_SND2_SUBCNT > 0 Then
            LocEnableSend2 = 1
            If Loc_StatusDisp_SND2 > 1 Then
                Loc_StatusDisp_SND2 = Loc_StatusDisp_SND2 - 1
            ElseIf Loc_StatusDisp_SND2 > 0 Then
                Loc_StatusDisp_SND2 = 0
                Loc_StatusDisp_SND2_SUBCNT = 15
            Else
                Loc_StatusDisp_SND2_SUBCNT = Loc_StatusDisp_SND2_SUBCNT - 1
                If Loc_StatusDisp_SND2_SUBCNT <= 0 Then LocEnableSend2 = 0
            End If
        End If

        '///////////////////////////
        '////////   RCV2   //////////
        '///////////////////////////
        If Loc_StatusDisp_RCV2 > 0 Or Loc_StatusDisp_RCV2_SUBCNT > 0 Then
            LocEnableReceive2 = 1

            If Loc_StatusDisp_RCV2 > 1 Then
                Loc_StatusDisp_RCV2 = Loc_StatusDisp_RCV2 - 1
            ElseIf Loc_StatusDisp_RCV2 > 0 Then
                Loc_StatusDisp_RCV2 = 0
                Loc_StatusDisp_RCV2_SUBCNT = 15
            Else
                Loc_StatusDisp_RCV2_SUBCNT = Loc_StatusDisp_RCV2_SUBCNT - 1
                If Loc_StatusDisp_RCV2_SUBCNT <= 0 Then LocEnableReceive2 = 0
            End If
        End If
        '///////////////////////////////////////////////////////////
        '/////////////   ï\é¶Å@SEND1        /////////////////////////
        '///////////////////////////////////////////////////////////
        If LocEnableSend1 > 0 Then
            ' Colours are written only on a change between lit and off, which avoids repainting
            ' the labels on every tick.
            If lblSND1.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK Then
                lblSND1.ForeColor = Loc_ColorStatusSND1
            End If
        Else
            If lblSND1.ForeColor <> Loc_COMDEF_COLORSTATUS_OFF_WORK Then
                lblSND1.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK
            End If
        End If

        '///////////////////////////////////////////////////////////
        '/////////////   ï\é¶Å@RCV1        /////////////////////////
        '///////////////////////////////////////////////////////////
        If LocEnableReceive1 > 0 Then
            If lblRCV1.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK Then
                lblRCV1.ForeColor = Loc_ColorStatusRCV1
            End If
        Else
            If lblRCV1.ForeColor <> Loc_COMDEF_COLORSTATUS_OFF_WORK Then
                lblRCV1.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK
            End If
        End If

        '///////////////////////////////////////////////////////////
        '/////////////   ï\é¶Å@SEND2        /////////////////////////
        '///////////////////////////////////////////////////////////
        If LocEnableSend2 > 0 Then
            If lblSND2.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK Then
                lblSND2.ForeColor = Loc_ColorStatusSND2
            End If
        Else
            If lblSND2.ForeColor <> Loc_COMDEF_COLORSTATUS_OFF_WORK Then
                lblSND2.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK
            End If
        End If

        '///////////////////////////////////////////////////////////
        '/////////////   ï\é¶Å@RCV2        /////////////////////////
        '///////////////////////////////////////////////////////////
        If LocEnableReceive2 > 0 Then
            If lblRCV2.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK Then
                lblRCV2.ForeColor = Loc_ColorStatusRCV2
            End If
        Else
            If lblRCV2.ForeColor <> Loc_COMDEF_COLORSTATUS_OFF_WORK Then
                lblRCV2.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK
            End If
        End If

    End Sub

    '/******************************************************************************/
    '/*  ñõäEǛŚąŚ^ł›éøŚÕ         :                                                          */
    '/*  ń÷źŚĖľ         :  CountReset Com Status  ALL                                          */
    '/******************************************************************************/
    Private Sub DoCountResetComStatus_ALL()
        ' Only the pending counts are cleared. Hold counters are left alone, so a lamp already in
        ' its hold finishes its 15 ticks.
        Loc_StatusDisp_SND1 = 0
        Loc_StatusDisp_SND2 = 0
        Loc_StatusDisp_RCV1 = 0
        Loc_StatusDisp_RCV2 = 0
    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :                                                          */
    '/*  ł÷ęŘĖľ         : CountUpComStatus_SND1                                           */
    '/******************************************************************************/
    Private Sub DoCountUpComStatus_SND1()
        ' Each call makes the SND1 lamp stay lit one tick longer. The other three count-up methods
        ' do the same for their lamps.
        Loc_StatusDisp_SND1 = Loc_StatusDisp_SND1 + 1
    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :                                                          */
    '/*  ł÷ęŘĖľ         : CountUpComStatus_RCV1                                           */
    '/******************************************************************************/
    Private Sub DoCountUpComStatus_RCV1()
        Loc_StatusDisp_RCV1 = Loc_StatusDisp_RCV1 + 1
    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :                                                          */
    '/*  ł÷ęŘĖľ         : CountUpComStatus_SND2                                           */
    '/******************************************************************************/
    Private Sub DoCountUpComStatus_SND2()
        Loc_StatusDisp_SND2 = Loc_StatusDisp_SND2 + 1
    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :                                                          */
    '/*  ł÷ęŘĖľ         : CountUpComStatus_RCV2                                           */
    '/******************************************************************************/
    Private Sub DoCountUpComStatus_RCV2()
        Loc_StatusDisp_RCV2 = Loc_StatusDisp_RCV2 + 1
    End Sub

    ''' <summary>
    ''' Runs the FTP upload when tmrFTPStart writes C_EVENT. Clearing the box at the end raises this
    ''' handler again, and it then exits at the first check.
    ''' </summary>
    Private Sub txtEventFTPStart_TextChanged(sender As Object, e As EventArgs) Handles txtEventFTPStart.TextChanged

        If txtEventFTPStart.Text <> C_EVENT Then
            Exit Sub
        End If

        ' äÓñ{ägópÅ@ÅÉ
        If DoLicenseDOFUNCCHECK(GC_LICENSE_BUNRUI1, GC_LICENSE_NONMSGBOX) <> 0 Then
            KSPWrite_Logging(G_MyLOGLevelNow, 2, GC_NOLICENSE_MSG)
            Exit Sub
        End If

        Dim iRetCode As Integer
        ' The upload takes its host and credentials from the global FTP settings.
        iRetCode = DoFTPUpload_BYWinSCP(G_FTP_HostName, G_FTP_UserID, G_FTP_Password)
        txtEventFTPStart.Text = ""
    End Sub

    ''' <summary>
    ''' One-shot timer. It writes the trigger only into an empty box, so a trigger that is still set
    ''' is not written again.
    ''' </summary>
    Private Sub tmrFTPStart_Tick(sender As Object, e As EventArgs) Handles tmrFTPStart.Tick
        tmrFTPStart.Enabled = False

        If txtEventFTPStart.Text = "" Then
            txtEventFTPStart.Text = C_EVENT
        End If
    End Sub

    ''' <summary>
    ''' Periodic TCP poll. While a receive is still running the box keeps C_EVENT, so a tick that
    ''' fires during that receive's DoAppDoEvents calls returns here instead of starting a nested
    ''' receive.
    ''' </summary>
    Private Sub tmrTCP_Tick(sender As Object, e As EventArgs) Handles tmrTCP.Tick
        If txtEventTCP.Text <> "" Then
            Exit Sub
        End If
        txtEventTCP.Text = C_EVENT
    End Sub

    Private Sub txtEventTCP_TextChanged(sender As Object, e As EventArgs) Handles txtEventTCP.TextChanged
        If txtEventTCP.Text = "" Then
            Exit Sub
        End If

        ' Text other than C_EVENT is cleared and ignored, like in the raw-record handler.
        If txtEventTCP.Text <> C_EVENT Then
            txtEventTCP.Text = ""
            Exit Sub
        End If

        DoTCP_DataReceive()

        txtEventTCP.Text = ""
    End Sub

    ''' <summary>
    ''' Each tick refreshes the clock text and runs two countdowns measured in ticks: the
    ''' end-or-reboot check every 45 ticks, and the connection timeout.
    ''' </summary>
    Private Sub TimDispDayTime_Tick(sender As Object, e As EventArgs) Handles TimDispDayTime.Tick
        Dim iRet As Integer

        StTime.Text = Format(Now, "yyyy/MM/dd HH:mm")

        Loc_TimeOutCounter2 = Loc_TimeOutCounter2 - 1
        If Loc_TimeOutCounter2 <= 0 Then
            Loc_TimeOutCounter2 = C_45SECCNT
            iRet = DoCheckENDorREBOOT()
            ' A nonzero result from DoCheckENDorREBOOT skips the rest of this tick, including the
            ' connection timeout.
            If iRet <> 0 Then Exit Sub

        End If
        ' éëäQèëÇ´çûÇ›ÇÕÅAüIî≠ÇÃèÍçáÇÕèÛë‘Ç√ÇØÇÇµÇ»Ç¢
        If オンラインToolStripMenuItem1.Checked = False Then
            Exit Sub
        End If

        ' A count of 0 or less means the timeout is not running; it starts once a record reloads
        ' it to 60.
        If Loc_TimeOutCounter <= 0 Then
            Exit Sub
        End If

        Loc_TimeOutCounter = Loc_TimeOutCounter - 1
        ' When no record arrives for 60 ticks, the label is set to the not-connected text and the
        ' count reloads, so the test repeats every 60 ticks until a record arrives.
        If Loc_TimeOutCounter <= 0 Then
            Loc_TimeOutCounter = C_MINCNT_BYSEC
            If lblConnectSts.Text <> C_DISPSTS_NOTCONNECT Then
                lblConnectSts.Text = C_DISPSTS_NOTCONNECT
            End If

        End If
    End Sub


    ''' <summary>
    ''' Stores the picked date for the graph loader as zero-padded strings (for example, month 3
    ''' becomes "03"). It then shows the wait message and arms the one-shot timer that does the
    ''' actual read.
    ''' </summary>
    Private Sub BtnSelect_Click(sender As Object, e As EventArgs) Handles BtnSelect.Click

        Dim LocFrmPopUp As FrmPopUp


        ' Controls are disabled here, before the load that tmrOneTimeToDispGraph_Tick starts.
        DoEnableDisableCnt1(False)

        LocFrmPopUp = New FrmPopUp

        G_SelectY = DateTimePicker1.Value.Year.ToString("0000")
        G_SelectM = DateTimePicker1.Value.Month.ToString("00")
        G_SelectD = DateTimePicker1.Value.Day.ToString("00")

        Stlbl1.Text = "データ読込中"
        lblWaitAMoment.Text = G_MSG_READING_WAIT
        lblWaitAMoment.Visible = True
        tmrOneTimeToDispGraph.Interval = C_WaitAMomentNumMiliSec
        tmrOneTimeToDispGraph.Enabled = True

    End Sub

    ''' <summary>
    ''' Moves the picked date forward by one unit of the current graph: a day, seven days, a month
    ''' (month and difference graphs) or a year. It then re-runs BtnSelect to reload. AddMonths
    ''' clamps the day, so the 31st becomes the last day of a shorter month.
    ''' </summary>
    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles BtnNext.Click

        Select Case LocSelectMode

            Case BtnMenu.EcoDayGraph
                DateTimePicker1.Value = DateTimePicker1.Value.AddDays(1)
                DateTimePicker1.Refresh()

                BtnSelect.PerformClick()

            Case BtnMenu.EcoWeekGraph
                DateTimePicker1.Value = DateTimePicker1.Value.AddDays(7)
                DateTimePicker1.Refresh()

                BtnSelect.PerformClick()
            Case BtnMenu.EcoMonthGraph, BtnMenu.EcoDiffGraph

                DateTimePicker1.Value = DateTimePicker1.Value.AddMonths(1)
                DateTimePicker1.Refresh()

                BtnSelect.PerformClick()

            Case BtnMenu.EcoYearGraph
                DateTimePicker1.Value = DateTimePicker1.Value.AddYears(1)
                DateTimePicker1.Refresh()

                BtnSelect.PerformClick()

            ' Without a graph mode, the button pages the list instead. Next stops at page 5, Prev
            ' stops at page 1, and the picture box is redrawn to show the new page.
            Case BtnMenu.NoSelect
                If g_ListPNo < 5 Then
                    g_ListPNo = g_ListPNo + 1
                    PictureBox1.Refresh()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Mirror of BtnNext_Click with negative steps. Modes not listed in either Select Case do
    ''' nothing.
    ''' </summary>
    Private Sub BtnPrev_Click(sender As Object, e As EventArgs) Handles BtnPrev.Click
        Select Case LocSelectMode

            Case BtnMenu.EcoDayGraph
                DateTimePicker1.Value = DateTimePicker1.Value.AddDays(-1)
                DateTimePicker1.Refresh()

                BtnSelect.PerformClick()

            Case BtnMenu.EcoWeekGraph

                DateTimePicker1.Value = DateTimePicker1.Value.AddDays(-7)
                DateTimePicker1.Refresh()

                BtnSelect.PerformClick()
            Case BtnMenu.EcoMonthGraph, BtnMenu.EcoDiffGraph
                DateTimePicker1.Value = DateTimePicker1.Value.AddMonths(-1)
                DateTimePicker1.Refresh()

                BtnSelect.PerformClick()

            Case BtnMenu.EcoYearGraph
                DateTimePicker1.Value = DateTimePicker1.Value.AddYears(-1)
                DateTimePicker1.Refresh()

                BtnSelect.PerformClick()
            Case BtnMenu.NoSelect

                If g_ListPNo > 1 Then
                    g_ListPNo = g_ListPNo - 1
                    PictureBox1.Refresh()
                End If

        End Select
    End Sub

    Private Sub BtnKirikae_Click(sender As Object, e As EventArgs) Handles BtnKirikae.Click

        ' The tooltip and the picture box are refreshed after the mode toggles, so both show the
        ' new mode.
        DoCngKirikaeMode()
        DoDispKIRIKAEModeToolTip()

        PictureBox1.Refresh()
    End Sub

    Private Sub BtnKirikae_MouseEnter(sender As Object, e As EventArgs) Handles BtnKirikae.MouseEnter

        ' lblContentsText is visible only while the pointer is over BtnKirikae.
        lblContentsText.Visible = True
    End Sub

    Private Sub BtnKirikae_MouseLeave(sender As Object, e As EventArgs) Handles BtnKirikae.MouseLeave
        lblContentsText.Visible = False
    End Sub

    Private Sub BtnMode02_Click(sender As Object, e As EventArgs) Handles BtnMode02.Click
        ' This button checks only whether a graph can be shown. Unlike the other mode buttons it
        ' has no online-mode check, so it still works while online.
        If DoIsAbleToDispGraph() = False Then
            Exit Sub
        End If

        DoChangeMode(BtnMenu.EcoTrGraph)

    End Sub

    Private Sub BtnMode03_Click(sender As Object, e As EventArgs) Handles BtnMode03.Click
        ' The other mode buttons are blocked in online mode and whenever DoIsAbleToDispGraph
        ' returns False. They differ only in the BtnMenu value they pass.
        If DoIsOnlineMode() Then
            Exit Sub
        End If

        If DoIsAbleToDispGraph() = False Then
            Exit Sub
        End If

        DoChangeMode(BtnMenu.EcoDayGraph)

    End Sub

    Private Sub BtnMode04_Click(sender As Object, e As EventArgs) Handles BtnMode04.Click
        If DoIsOnlineMode() Then
            Exit Sub
        End If

        If DoIsAbleToDispGraph() = False Then
            Exit Sub
        End If

        DoChangeMode(BtnMenu.EcoWeekGraph)
    End Sub

    Private Sub BtnMode05_Click(sender As Object, e As EventArgs) Handles BtnMode05.Click
        If DoIsOnlineMode() Then
            Exit Sub
        End If

        If DoIsAbleToDispGraph() = False Then
            Exit Sub
        End If

        DoChangeMode(BtnMenu.EcoMonthGraph)
    End Sub

    Private Sub BtnMode06_Click(sender As Object, e As EventArgs) Handles BtnMode06.Click

        If DoIsOnlineMode() Then
            Exit Sub
        End If
        If DoIsAbleToDispGraph() = False Then
            Exit Sub
        End If

        DoChangeMode(BtnMenu.EcoDiffGraph)
    End Sub


    Private Sub BtnMode01_Click(sender As Object, e As EventArgs)

        If DoIsOnlineMode() Then
            Exit Sub
        End If

        If DoIsAbleToDispGraph() = False Then
            Exit Sub
        End If

        DoChangeMode(BtnMenu.EcoTrData)

    End Sub

    Private Sub BtnMode07_Click(sender As Object, e As EventArgs)

        If DoIsOnlineMode() Then
            Exit Sub
        End If

        If DoIsAbleToDispGraph() = False Then
            Exit Sub
        End If

        DoChangeMode(BtnMenu.Setting)

    End Sub

    Private Sub BtnMode08_Click(sender As Object, e As EventArgs)

        If DoIsOnlineMode() Then
            Exit Sub
        End If

        If DoIsAbleToDispGraph() = False Then
            Exit Sub
        End If

        DoChangeMode(BtnMenu.DemTrData)

    End Sub

    Private Sub BtnMode09_Click(sender As Object, e As EventArgs)

        If DoIsOnlineMode() Then
            Exit Sub
        End If

        If DoIsAbleToDispGraph() = False Then
            Exit Sub
        End If

        DoChangeMode(BtnMenu.DemTrGraph)

    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         : Friends                                                  */
    '/*  ł÷ęŘĖľ         : SendCommand                                            */
    '/******************************************************************************/
    Public Sub DoSendCommand(strCmd As String)

        ' Public entry for sending a command. It goes through DoSendCommandCommon to
        ' DoSendRS232CorTCP, which picks the transport.
        DoSendCommandCommon(strCmd)

    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :                                                          */
    '/*  ł÷ęŘĖľ         : SendCommandCommon                                            */
    '/******************************************************************************/
    Private Sub DoSendCommandCommon(strCmd As String)

        DoSendRS232CorTCP(strCmd)

    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         : Friends                                                  */
    '/*  ł÷ęŘĖľ         :  SendRS232CorTCP                                                */
    '/******************************************************************************/
    Public Sub DoSendRS232CorTCP(strBuff As String)
        Dim iRetCode As Integer

        ' G_TCP_SWITCH picks the transport for every send. DoCloseRS232CorTCP reads the same flag,
        ' so both must see the same setting.
        If G_TCP_SWITCH Then
            iRetCode = DoSendTCP(strBuff)
        Else
            DoSendRS232C(strBuff)
        End If

    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         : Friends                                                  */
    '/*  ł÷ęŘĖľ         :  CloseRS232CorTCP                                                */
    '/******************************************************************************/
    Public Sub DoCloseRS232CorTCP()

        If G_TCP_SWITCH Then
            DoTCPClose()

        Else
            DoRSClose()
        End If

    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :                                                          */
    '/*  ł÷ęŘĖľ         : TCP_DataReceive                                            */
    '/******************************************************************************/
    Private Sub DoTCP_DataReceive()
        Dim bytTmp As Byte()
        Dim iRetHDR As Integer
        Dim i As Integer
        Dim iLen As Integer

        ' ReDim with an upper bound of 255 gives a 256-byte read buffer, so each Read returns at
        ' most 256 bytes.
        ReDim bytTmp(255)

        ' With no open connection there is nothing to read, and the call returns at once.
        If G_TCPOpenFlag = 0 Then
            Exit Sub
        End If

        Try
            Dim ReadFlag As Boolean
            ReadFlag = False

            ' Reads while data is waiting and feeds every byte, in order, to DoProtocol_Rcv1Proc.
            ' When nothing is waiting, a nonzero ReadTimeout (such as the stream's infinite
            ' default of -1) returns at once. Only a ReadTimeout of 0 keeps polling, and then it
            ' stops after the first empty check that follows a successful read.
            While 1
                If objNetStream.DataAvailable Then
                    ReadFlag = True
                    iLen = objNetStream.Read(bytTmp, 0, bytTmp.Length)
                    If G_FRMCOM <> 0 Then
                        DoDispSendRecvBYTEDATA(C_HEADER_RECV, bytTmp, iLen)
                    End If

                    For i = 0 To iLen - 1
                        iRetHDR = DoProtocol_Rcv1Proc(bytTmp(i))
                    Next
                Else

                    If objNetStream.ReadTimeout <> 0 Then
                        Exit Sub
                    Else
                        If ReadFlag = True Then Exit Sub
                    End If
                End If

                ' Each pass calls DoAppDoEvents, so other form events can run while this loop is
                ' active.
                DoAppDoEvents()
            End While

        Catch ex As Exception
            ' Any read error is shown and logged and closes the connection. The next DoSendTCP
            ' then opens a new one.
            DoDispSendRecvText(ex.Message)
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoTCP_DataReceive:" & ex.Message)
            DoTCPClose()
        End Try
    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :                                                          */
    '/*  ł÷ęŘĖľ         : StationTCPSend                                            */
    '/******************************************************************************/
    Private Function DoSendTCP(buff As String) As Integer
        ' Sends the string over TCP, opening the connection first if it is closed. Returns 0 on
        ' success and -1 when an exception occurred, after closing the connection.
        Dim totalsize As Integer
        Dim senddata As Byte()
        Dim LocRetCode As Integer

        If G_TCPOpenFlag = 0 Then
            ' If the open fails, G_TCPOpenFlag stays 0 and there is no stream. The Write below
            ' then throws into the catch, and -1 is returned.
            DoTCPOpen()
            DoAppDoEvents()
        End If

        LocRetCode = 0

        Try
            ' The bytes come from Encoding.Default, so how characters are encoded depends on the
            ' runtime's default encoding.
            senddata = System.Text.Encoding.Default.GetBytes(buff)
            If G_FRMCOM <> 0 Then
                DoDispSendRecvBYTEDATA(C_HEADER_SEND, senddata, senddata.Length)
            End If

            totalsize = senddata.Length
            objNetStream.Write(senddata, 0, totalsize)

        Catch ex As Exception
            DoDispSendRecvText(ex.Message)
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoSendTCP:" & ex.Message)
            DoTCPClose()
            LocRetCode = -1
        End Try


        DoSendTCP = LocRetCode
    End Function

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :  TCPOpen                                                          */
    '/*  ł÷ęŘĖľ         :  TCPOpen                                            */
    '/******************************************************************************/
    Private Sub DoTCPOpen()

        ' Connects to G_SendIP on G_SendPortNo. Connect blocks until it succeeds or throws.
        DoDispSendRecvText("TCP Open")

        Dim portnum As Integer
        Dim ipaddr As String

        portnum = G_SendPortNo
        ipaddr = G_SendIP

        Try

            objTcpClient = New System.Net.Sockets.TcpClient
            objTcpClient.Connect(ipaddr, portnum)

            objNetStream = objTcpClient.GetStream()

            ' The flag is set only after the stream exists, and polling through tmrTCP starts only
            ' after that.
            G_TCPOpenFlag = 1

            DoDispSendRecvText("TCP Opened.")

            tmrTCP.Enabled = True
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoTCPOpen:" & ex.Message)
            ' On failure the partly made client is closed, and DoTCPClose stops the poll timer and
            ' clears the flag.
            If objTcpClient IsNot Nothing Then objTcpClient.Close()
            DoTCPClose()

        End Try

    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :   TCPClose                                                          */
    '/*  ł÷ęŘĖľ         :   TCPClose                                            */
    '/******************************************************************************/
    Private Sub DoTCPClose()

        ' Polling stops first, so no tmrTCP tick starts a receive on a closing connection.
        tmrTCP.Enabled = False

        Try
            If G_TCPOpenFlag <> 0 Then
                objTcpClient.Close()
                objNetStream = Nothing
            End If
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoTCPClose:" & ex.Message)
        End Try
        ' The flag is cleared even when Close throws, so the next send always tries a fresh open.
        G_TCPOpenFlag = 0
    End Sub

    '/******************************************************************************/
    '/*  ˝ÇöŕĚň         :                                                          */
    '/*  ł÷ęŘĖľ         : IO.Ports.TCP_DataReceive                                            */
    '/******************************************************************************/
    Private Sub SerialPort1_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim iRetHDR As Integer
        Dim indexsize As Integer
        Dim i As Integer
        Dim iLen As Integer
        Dim bytTmp As Byte()

        ' SerialPort raises DataReceived on a secondary thread, not the UI thread, so the bytes
        ' are read here and the count and DoProtocol_Rcv1Proc run on the UI thread. The RCV1 lamp
        ' count goes up once per event, not once per byte.

        '/* Serial-PortÇê⁄ë± */
        iLen = SerialPort1.BytesToRead
        ' When no bytes are waiting, this makes an empty array. The invoked code then only counts
        ' the event and feeds no bytes.
        ReDim bytTmp(0 To iLen - 1)
        SerialPort1.Read(bytTmp, 0, iLen)

        Try
            ' bytTmp is a new array on each event, so a later DataReceived cannot overwrite bytes
            ' still waiting for the UI thread.
            Me.BeginInvoke(New Action(Sub()
                                          DoCountUpComStatus_RCV1()
                                          indexsize = bytTmp.Length - 1
                                          For i = 0 To indexsize
                                              iRetHDR = DoProtocol_Rcv1Proc(bytTmp(i))

                                          Next
                                      End Sub))
        Catch ex As InvalidOperationException
            ' The window is gone (the form is closing), so the bytes are dropped.
        End Try

    End Sub


End Class
