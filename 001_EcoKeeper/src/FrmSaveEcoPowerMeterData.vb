''' <summary>
''' Saves one month of eco power meter measurements to files, one day at a time, then closes itself.
''' Loading resets G_IF_RESULT and starts a one-second timer whose single tick runs the save loop,
''' then disables the end button and arms a three-second timer that closes the form. For each day,
''' the month's records in G_IF_MONTHDATA are sorted by hour into G_HourData, normalized and saved,
''' and a progress line is added to the list box. The end button's Enabled state is the stop request
''' that the loop reads.
''' </summary>
Public Class FrmSaveEcoPowerMeterData

    Private Sub DoSaveProc()
        Call DoSaveData()

    End Sub

    Private Function DoSaveData() As Integer

        Dim rtn As Integer

        Dim intNormalCount As Integer
        Dim intNumOfDay As Integer = KSPRetNumberOfDate(G_IF_YYYY, G_IF_MM)

        Dim intReadErrCnt As Integer
        intReadErrCnt = 0

        Dim strResult As String

        ' All 31 slots are cleared, so days past the end of a short month stay at zero.
        For i As Integer = 1 To 31
            G_OKCnt(i) = 0
        Next

        For intCount As Integer = 1 To intNumOfDay

            ' Each day rescans the whole month's records, and the ByRef argument leaves that day's
            ' matched record count in G_OKCnt.
            rtn = DoSaveData_Prepare1DayData(G_OKCnt(intCount), G_IF_YYYY, G_IF_MM, intCount, G_IF_ECOPOWERMETERNO)

            ' エコパワーメータ測定データ還元 ----------------------------------------------

            If rtn > 0 Then
                intReadErrCnt = intReadErrCnt + 1
            End If


            ' This check comes after the day's data is prepared but before it is saved, so the day
            ' in progress at a stop is not saved.
            If btnEnd.Enabled = False Then    '中止指示がきてる
                Exit For
            End If

            ' エコパワーメータ測定データ保存 ----------------------------------------------
            If (G_OKCnt(intCount) >= 1) Then



                ' 測定間隔時間を考慮して正規化したデータを作成
                rtn = DoNormalizeHourData(G_IF_YYYY, G_IF_MM, intCount, G_IF_ECOPOWERMETERNO)

                '1日分の測定データを保存
                rtn = DoSaveEcoPowerMeterFile1Day(G_IF_YYYY, G_IF_MM, intCount, G_IF_ECOPOWERMETERNO)

                strResult = G_IF_YYYY.ToString + "年" + G_IF_MM.ToString("00") + "月" + intCount.ToString("00") + "日のデータ保存..."
                ' A failed day is marked -1 and lowers G_IF_RESULT by one. Because the form load
                ' resets G_IF_RESULT to 0, two failed days leave it at -2.
                If rtn = 0 Then
                    strResult = strResult + "〇"
                Else
                    strResult = strResult + "×"
                    G_OKCnt(intCount) = -1
                    G_IF_RESULT = G_IF_RESULT + -1
                End If

                ' 処理状況を「エコパワーメータデータ保存」画面に通知
                Call DoDisp1(strResult)


            End If
        Next



        Return intNormalCount

    End Function
    ''' <summary>
    ''' Clears the 24 hour slots and scans every record of the month. Fields are read in order, with
    ''' intPP as the cursor. Records for the selected day fill G_HourData by hour and are counted in
    ''' intOKCnt. The return value counts records from any day whose timestamp fails to parse or
    ''' whose hour is outside 0 to 23.
    ''' </summary>
    Private Function DoSaveData_Prepare1DayData(ByRef intOKCnt As Integer, _
                                    ByVal intSelectYYYY As Integer, ByVal intSelectMM As Integer, ByVal intSelectDD As Integer, _
                                    ByVal intPowerMeterNo As Integer _
                                    ) As Integer

        Dim intReadErrCnt As Integer = 0
        Dim intReadYYYY As Integer = 0
        Dim intReadMM As Integer = 0
        Dim intReadDD As Integer = 0
        Dim intReadHH As Integer = 0
        Dim intReadMI As Integer = 0

        intOKCnt = 0

        For i As Integer = 0 To 23
            G_HourData(i) = ""
        Next


        For intCount As Integer = 1 To G_IF_NUMMONTHDATA

            Dim strNode As String
            Dim intPP As Integer

            strNode = G_IF_MONTHDATA(intCount)

            intPP = 1
            Dim strTmp1 As String

            ' The first field is read only to move past it.
            strTmp1 = KspGetField(intPP, strNode)

            Dim strYYYYMMDD As String
            strYYYYMMDD = KspGetField(intPP, strNode)

            Dim intRtn As Integer
            intRtn = KSPGetYYYYMMDDhhmm(intReadYYYY, intReadMM, intReadDD, intReadHH, intReadMI, strYYYYMMDD)

            If intRtn < 0 Then
                ' 時刻データ異常判定
                intReadErrCnt = intReadErrCnt + 1
                Continue For
            End If

            If (intReadHH < 0 Or _
                intReadHH > 23) Then

                ' 時刻データ異常判定
                intReadErrCnt = intReadErrCnt + 1
                Continue For
            End If

            ' Valid records from other days are skipped without counting as errors.
            If (intSelectYYYY <> intReadYYYY Or intSelectMM <> intReadMM Or intSelectDD <> intReadDD) Then
                Continue For
            End If

            intOKCnt = intOKCnt + 1

            Dim strTargetNo As String
            strTargetNo = KspGetField(intPP, strNode)

            Dim strKari_Active_Power As String 'アクティブ電力[W]
            strKari_Active_Power = KspGetField(intPP, strNode)

            ' Eleven fields are skipped here to reach the daily power and CO2 fields.
            For j As Integer = 5 To 15
                Call KspGetField(intPP, strNode)
            Next

            Dim dblDailyUsePower As Double
            dblDailyUsePower = Val(KspGetField(intPP, strNode))

            Dim dblKariCo2Exhaust As Double
            dblKariCo2Exhaust = Val(KspGetField(intPP, strNode))

            ' A later record for the same hour overwrites an earlier one.
            G_HourData(intReadHH) = DoMakeEcoPowerMeter1HourData(intSelectYYYY, intSelectMM, intSelectDD, intReadHH, G_IF_ECOPOWERMETERNO, strKari_Active_Power, strTargetNo, dblDailyUsePower, dblKariCo2Exhaust)

        Next

        Return intReadErrCnt

    End Function

    Private Sub DoInitScreen()
        Call Me.DoClearDisp()
    End Sub

    Private Sub FrmSaveEcoPowerMeterData_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        G_IF_RESULT = 0

        Me.Icon = G_MyIcon

        Me.Text = G_MSG_SAVEECOPOWERMETERDATA_TITLE

        Call KSPCenterForm(Me)

        Call DoInitScreen()
        Call DoSwitchingLanguage()

        ' The save is started from the timer, so it runs after the form has finished loading.
        Me.tmrOneTime.Interval = 1000
        Me.tmrOneTime.Enabled = True

    End Sub

    Private Sub tmrOneTime_Tick(sender As System.Object, e As System.EventArgs) Handles tmrOneTime.Tick
        ' The timer is disabled first, so the save runs only once.
        Me.tmrOneTime.Enabled = False

        Call DoSaveProc()
        ' After the save, the button is disabled so no stop can be requested.
        Me.btnEnd.Enabled = False

        Me.tmrOneTime4End.Interval = 3000
        Me.tmrOneTime4End.Enabled = True

    End Sub

    Private Sub tmrOneTime4End_Tick(sender As System.Object, e As System.EventArgs) Handles tmrOneTime4End.Tick
        Me.tmrOneTime4End.Enabled = False
        Me.Close()


    End Sub

    ''' <summary>
    ''' The click only disables the button, and DoSaveData reads that as a stop request.
    ''' </summary>
    Private Sub btnEnd_Click(sender As System.Object, e As System.EventArgs) Handles btnEnd.Click
        btnEnd.Enabled = False

    End Sub


    Private Sub DoClearDisp()
        lstDisp.Items.Clear()

    End Sub

    Public Sub DoDisp1(ByVal sMsg As String)
        'メッセージを表示する  

        If Me.lstDisp.Items.Count > 5000 Then
            Me.lstDisp.Items.Clear()
        End If

        Me.lstDisp.Items.Add(sMsg)
        Me.lstDisp.SetSelected(Me.lstDisp.Items.Count - 1, True)

    End Sub

    Private Sub DoSwitchingLanguage()
        '言語切替

        Select Case G_Language

            ' For Japanese, the texts set by the load handler and the designer are kept.
            Case 0   '日本語
                Exit Sub
            Case Else   '英語やその他の言語
        End Select


        Me.Text = G_MSG_SAVEECOPOWERMETERDATA_TITLE

        Me.btnEnd.Text = G_MSG_FORM_BTN02


    End Sub


End Class
