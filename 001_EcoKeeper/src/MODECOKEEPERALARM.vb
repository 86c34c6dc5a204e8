''' <summary>
''' Tracks three rising alarm levels (1 注意, 2 警戒, 3 限界) for two power readings and reports each
''' ON/OFF change of a level as a log line and a UDP datagram. DoCheckPowerMeterAlarm splits one
''' record into a date, a time and two kW values, then runs DoCheckPowerMeterAlarm_Sub for No.1 and
''' No.2. That Sub checks the highest level first and moves down only when the higher level is OFF
''' or has just turned OFF. Each per-level check flips a 0/1 flag in the shared G_AlarmPowerMeter
''' against G_DemAlm1, G_DemAlm2 or G_DemAlm3 and reports whether the flag changed. Every change
''' goes through DoAlarmOn or DoAlarmOff to DoAlarmCommonProc, which logs it and calls DoAlarmUDP.
''' </summary>
Module ModEcoKeeperAlarm

    Public Const C_NO_1 As Integer = 1
    Public Const C_NO_2 As Integer = 2

    Public Const C_ALARM_LEVEL_1 As Integer = 1
    Public Const C_ALARM_LEVEL_2 As Integer = 2
    Public Const C_ALARM_LEVEL_3 As Integer = 3

    ''' <summary>
    ''' Indexed as (No, level), with No 1..2 and level 1..3; row 0 and column 0 are not used by this
    ''' module. 1 means HI (ON) and 0 means LOW. Turning a level ON also sets the flags of every
    ''' lower level of the same No. to 1.
    ''' </summary>
    Public G_AlarmPowerMeter(2, 3) As Integer
    ''' <summary>
    ''' DoAlarmUDP prefixes this counter to every datagram and advances it, keeping it in 1..9999
    ''' after the first send.
    ''' </summary>
    Public G_Alarm_UDP_SeqNo As Integer = 0

    ''' <summary>
    ''' Resets only the six cells in use; G_Alarm_UDP_SeqNo is left unchanged.
    ''' </summary>
    Public Sub DoInitAlarm()
        G_AlarmPowerMeter(C_NO_1, C_ALARM_LEVEL_1) = 0
        G_AlarmPowerMeter(C_NO_1, C_ALARM_LEVEL_2) = 0
        G_AlarmPowerMeter(C_NO_1, C_ALARM_LEVEL_3) = 0

        G_AlarmPowerMeter(C_NO_2, C_ALARM_LEVEL_1) = 0
        G_AlarmPowerMeter(C_NO_2, C_ALARM_LEVEL_2) = 0
        G_AlarmPowerMeter(C_NO_2, C_ALARM_LEVEL_3) = 0


    End Sub
    ''' <summary>
    ''' The gate needs only one threshold above zero. The Sub then compares the reading against all
    ''' three, so a level whose threshold is 0 turns ON for any reading of 0 or more.
    ''' </summary>
    Public Sub DoCheckPowerMeterAlarm(ByVal sDat As String)
        '$02,2013/12/03,15:37:00,000001.2,000000.4
        If G_DemAlm1 > 0 Or G_DemAlm2 > 0 Or G_DemAlm3 > 0 Then
            Dim iPnt As Integer = 1
            Dim sYYYYMMDD As String = KSPBAS1.KspGetField(iPnt, sDat)
            Dim sHHMMSS As String = KSPBAS1.KspGetField(iPnt, sDat)
            ' Val reads the leading number, so 000001.2 gives 1.2 and non-numeric text gives 0.
            Dim dblKW1 As Double = Val(KSPBAS1.KspGetField(iPnt, sDat))
            ' This field is read so that iPnt moves on to the second kW value; the kWh text itself
            ' is not passed on.
            Dim sKWH1 As String = KSPBAS1.KspGetField(iPnt, sDat)
            Dim dblKW2 As Double = Val(KSPBAS1.KspGetField(iPnt, sDat))

            ' Both readings share the record's date and time, and No.1 is checked and reported
            ' before No.2.
            DoCheckPowerMeterAlarm_Sub(ModEcoKeeperAlarm.C_NO_1, dblKW1, sYYYYMMDD, sHHMMSS)
            DoCheckPowerMeterAlarm_Sub(ModEcoKeeperAlarm.C_NO_2, dblKW2, sYYYYMMDD, sHHMMSS)

        End If
    End Sub

    ''' <summary>
    ''' With G_DemAlm1=100, G_DemAlm2=200, G_DemAlm3=300 and all flags at 0, a reading of 350 sends
    ''' only level 3 ON. A later 150 sends level 3 OFF, then level 2 OFF, and leaves level 1 ON
    ''' because 150 &gt;= 100. A following 90 sends level 1 OFF. A single reading for one No. sends
    ''' at most one ON but can send up to three OFFs.
    ''' </summary>
    Public Sub DoCheckPowerMeterAlarm_Sub(ByVal intNo As Integer, ByVal dblKW As Double, ByVal sYYYYMMDD As String, ByVal sHHMMSS As String)
        Dim iRet As Integer
        iRet = DoAlarmCheckCommon_GENKAI(intNo, dblKW)
        ' When level 3 changes to ON, only level 3 is reported, because GENKAI has already set
        ' levels 2 and 1 to 1 without any event.
        If iRet = 1 Then
            'ON/OFF状態が変わった
            'OFFからON?
            If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_3) = 1 Then
                'OFF→ON
                DoAlarmOn(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_3, sYYYYMMDD, sHHMMSS)
            Else
                'ON→OFF
                DoAlarmOff(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_3, sYYYYMMDD, sHHMMSS)
                'まだ警戒を調べる必要がある

                iRet = DoAlarmCheckCommon_KEIKAI(intNo, dblKW)
                ' This point is reached after level 3 went OFF. As this module sets the flags,
                ' level 2 is still 1 here, because it was forced ON with level 3 and is not
                ' rechecked while level 3 is ON; so KEIKAI can only turn it OFF, and does so when
                ' kW < G_DemAlm2.
                If iRet = 1 Then
                    'ON/OFF状態が変わった
                    'OFFからON?
                    If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2) = 1 Then
                        'OFF→ON
                        DoAlarmOn(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2, sYYYYMMDD, sHHMMSS)
                    Else
                        'ON→OFF
                        DoAlarmOff(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2, sYYYYMMDD, sHHMMSS)
                        'まだ注意を調べる必要がある

                        iRet = DoAlarmCheckCommon_CHUUI(intNo, dblKW)
                        ' Level 1 is checked only after level 2 has just turned OFF, so a reading
                        ' between G_DemAlm1 and G_DemAlm2 leaves level 1 ON.
                        If iRet = 1 Then
                            'ON/OFF状態が変わった
                            'OFFからON?
                            If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1) = 1 Then
                                'OFF→ON
                                DoAlarmOn(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1, sYYYYMMDD, sHHMMSS)
                            Else
                                'ON→OFF
                                DoAlarmOff(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1, sYYYYMMDD, sHHMMSS)
                            End If
                        End If


                    End If
                End If
            End If
        Else

            ' While level 3 stays ON, levels 2 and 1 are not checked at all, so no lower-level
            ' change is reported.
            If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_3) = 1 Then
                Exit Sub
            End If
            ' Level 3 is OFF and unchanged. Level 2 may now turn ON, which also sets level 1 to 1
            ' without an event, or it may turn OFF.
            iRet = DoAlarmCheckCommon_KEIKAI(intNo, dblKW)
            If iRet = 1 Then
                'ON/OFF状態が変わった
                'OFFからON?
                If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2) = 1 Then
                    'OFF→ON
                    DoAlarmOn(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2, sYYYYMMDD, sHHMMSS)
                Else
                    'ON→OFF
                    DoAlarmOff(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2, sYYYYMMDD, sHHMMSS)
                    'まだ注意を調べる必要がある
                    iRet = DoAlarmCheckCommon_CHUUI(intNo, dblKW)
                    ' After level 2 turns OFF, level 1 can follow it OFF on the same reading.
                    If iRet = 1 Then
                        'ON/OFF状態が変わった
                        'OFFからON?
                        If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1) = 1 Then
                            'OFF→ON
                            DoAlarmOn(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1, sYYYYMMDD, sHHMMSS)
                        Else
                            'ON→OFF
                            DoAlarmOff(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1, sYYYYMMDD, sHHMMSS)
                        End If
                    End If
                End If
            Else
                ' Level 2 did not change, whether it is ON or OFF, yet level 1 is still checked
                ' here, so level 1 can change on its own.
                iRet = DoAlarmCheckCommon_CHUUI(intNo, dblKW)
                If iRet = 1 Then
                    'ON/OFF状態が変わった
                    'OFFからON?
                    If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1) = 1 Then
                        'OFF→ON
                        DoAlarmOn(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1, sYYYYMMDD, sHHMMSS)
                    Else
                        'ON→OFF
                        DoAlarmOff(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1, sYYYYMMDD, sHHMMSS)
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Compares against one threshold with no gap: the flag turns ON at kW &gt;= G_DemAlm1 and OFF
    ''' below it. Returns 1 only when the level-1 flag differs from its value on entry, and unlike
    ''' the higher levels it touches no other flag.
    ''' </summary>
    Private Function DoAlarmCheckCommon_CHUUI(ByVal intNo As Integer, ByVal dblKW As Double) As Integer
        '戻り値   0=状態変わらず
        '         1=状態変わった
        Dim iRet As Integer
        Dim iCurrent As Integer
        iCurrent = G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1)      '現在の状態(0:LOW 1:HI)
        If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1) = 0 Then
            'LOW状態なので HIになったか調べる
            If dblKW >= G_DemAlm1 Then
                G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1) = 1  '1=HI
            End If
        Else
            'HI状態なので LOWになったか調べる
            If dblKW < G_DemAlm1 Then
                G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1) = 0  '0=LOW
            End If
        End If
        If iCurrent = G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1) Then
            '状態は変わらず
            iRet = 0
        Else
            '状態が変わった
            iRet = 1
        End If
        Return iRet
    End Function
    ''' <summary>
    ''' Applies the same rule as level 1 against G_DemAlm2, but turning ON also sets level 1 to 1.
    ''' The return value reflects only the level-2 flag, so that forced level-1 change is never
    ''' reported by itself.
    ''' </summary>
    Private Function DoAlarmCheckCommon_KEIKAI(ByVal intNo As Integer, ByVal dblKW As Double) As Integer
        '戻り値   0=状態変わらず
        '         1=状態変わった
        Dim iRet As Integer
        Dim iCurrent As Integer
        iCurrent = G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2)      '現在の状態(0:LOW 1:HI)
        If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2) = 0 Then
            'LOW状態なので HIになったか調べる
            If dblKW >= G_DemAlm2 Then
                G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2) = 1  '1=HI
                G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1) = 1  '1=HI
            End If
        Else
            'HI状態なので LOWになったか調べる
            If dblKW < G_DemAlm2 Then
                G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2) = 0  '0=LOW
            End If
        End If
        If iCurrent = G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2) Then
            '状態は変わらず
            iRet = 0
        Else
            '状態が変わった
            iRet = 1
        End If
        Return iRet
    End Function
    ''' <summary>
    ''' Turning ON sets levels 3, 2 and 1 together, while turning OFF clears only level 3 and leaves
    ''' the lower flags to the caller's follow-up checks.
    ''' </summary>
    Private Function DoAlarmCheckCommon_GENKAI(ByVal intNo As Integer, ByVal dblKW As Double) As Integer
        '戻り値   0=状態変わらず
        '         1=状態変わった
        Dim iRet As Integer
        Dim iCurrent As Integer

        iCurrent = G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_3)      '現在の状態(0:LOW 1:HI)
        If G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_3) = 0 Then
            'LOW状態なので HIになったか調べる
            If dblKW >= G_DemAlm3 Then
                G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_3) = 1  '1=HI
                G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_2) = 1  '1=HI
                G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_1) = 1  '1=HI
            End If
        Else
            'HI状態なので LOWになったか調べる
            If dblKW < G_DemAlm3 Then
                G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_3) = 0  '0=LOW
            End If

        End If
        If iCurrent = G_AlarmPowerMeter(intNo, ModEcoKeeperAlarm.C_ALARM_LEVEL_3) Then
            '状態は変わらず
            iRet = 0
        Else
            '状態が変わった
            iRet = 1
        End If
        Return iRet

    End Function

    ''' <summary>
    ''' DoAlarmOn and DoAlarmOff only pass 1 or 0 as intOnOff to DoAlarmCommonProc.
    ''' </summary>
    Public Sub DoAlarmOn(ByVal intNo As Integer, ByVal intAlarmLevel As Integer, ByVal sYYYYMMDD As String, ByVal sHHMMSS As String)
        DoAlarmCommonProc(1, intNo, intAlarmLevel, sYYYYMMDD, sHHMMSS)
    End Sub
    Public Sub DoAlarmOff(ByVal intNo As Integer, ByVal intAlarmLevel As Integer, ByVal sYYYYMMDD As String, ByVal sHHMMSS As String)
        DoAlarmCommonProc(0, intNo, intAlarmLevel, sYYYYMMDD, sHHMMSS)
    End Sub
    ''' <summary>
    ''' For example, an ON of level 3 on No.2 logs the date, a space, the time, then " No.2 「限界」ON",
    ''' using the date and time text as received.
    ''' </summary>
    Public Sub DoAlarmCommonProc(ByVal intOnOff As Integer, ByVal intNo As Integer, ByVal intAlarmLevel As Integer, ByVal sYYYYMMDD As String, ByVal sHHMMSS As String)
        Dim sDebugMsg As String = sYYYYMMDD & " " & sHHMMSS _
            & " No." & Format(intNo) _
            & " "
        Select Case intAlarmLevel
            Case 1
                sDebugMsg = sDebugMsg & "「注意」"
            Case 2
                sDebugMsg = sDebugMsg & "「警戒」"
            Case Else
                ' Any level other than 1 or 2 is labelled 限界.
                sDebugMsg = sDebugMsg & "「限界」"
        End Select

        If intOnOff = 0 Then
            sDebugMsg = sDebugMsg & "OFF"
        Else
            sDebugMsg = sDebugMsg & "ON"
        End If
        ' Only the log line depends on G_DebugLog1; the UDP message below is sent in every case.
        If G_DebugLog1 > 0 Then
            KSPWrite_Logging(G_MyLOGLevelAlways, 4, sDebugMsg)
        End If

        ' The comma-separated payload is ordered on/off, No, level, date, time; for example, an
        ' OFF of level 2 on No.1 starts with "0,1,2,".
        Dim siMsg As String = Format(intOnOff) & "," & Format(intNo) & "," & Format(intAlarmLevel) & "," & sYYYYMMDD & "," & sHHMMSS

        DoAlarmUDP(siMsg)


        Exit Sub
    End Sub

    Public Sub DoAlarmUDP(ByVal siMsg As String)
        Dim siRecvIP As String = "localhost"    '受信(LOCALHOST)
        Dim sRecvPort As Integer = 50001
        Dim udpEnc As System.Text.Encoding = System.Text.Encoding.UTF8

        ' For example, with G_Alarm_UDP_SeqNo at 7 the datagram text is "0007," followed by siMsg.
        ' After 9999 the counter returns to 1, so 0000 appears only on the first message after
        ' start.
        Dim siShubMsg As String = Format(ModEcoKeeperAlarm.G_Alarm_UDP_SeqNo, "0000") & "," & siMsg
        ModEcoKeeperAlarm.G_Alarm_UDP_SeqNo = ModEcoKeeperAlarm.G_Alarm_UDP_SeqNo + 1
        If ModEcoKeeperAlarm.G_Alarm_UDP_SeqNo > 9999 Then
            ModEcoKeeperAlarm.G_Alarm_UDP_SeqNo = 1
        End If
        Try
            Dim sendBytes As Byte()
            ' Uses a local port chosen by the system, so it does not collide with a listener on the
            ' destination port. If sending fails, the error is logged, and the sequence number has already advanced.
            Dim udp As New System.Net.Sockets.UdpClient()
            sendBytes = udpEnc.GetBytes(siShubMsg)

            '"localhost"のポート50001へ送信
            udp.Send(sendBytes, sendBytes.Length, siRecvIP, sRecvPort)
            ' The same bytes are sent three times under one sequence number, so the receiver on
            ' port 50001 can get up to three copies of each message.
            udp.Send(sendBytes, sendBytes.Length, siRecvIP, sRecvPort)
            udp.Send(sendBytes, sendBytes.Length, siRecvIP, sRecvPort)
            'UdpClientを閉じる
            udp.Close()

        Catch ex As System.Exception
            ' Logs the exception text together with the full message that was being sent.
            KSPWrite_Logging(G_MyLOGLevelERR, 2, "ERR:ModEcoKeeperAlarm.DoAlarmUDP:" & ex.Message & " [" & siShubMsg & "]")
        End Try

    End Sub
End Module
