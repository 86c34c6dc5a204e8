Imports System.Drawing.Printing

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '全体初期設定GUI設定
    Private Sub GraphColorSetting()

        ' A new settings dialog is created on every call, and its My_ properties are read only
        ' after OK. subSetBackColor and the PictureBox1 refresh at the end run whether the dialog
        ' was confirmed or cancelled, so a cancel still repaints with the unchanged globals.
        Dim Loc_Display_BaseColor As New FrmGlaphSetting

        ' The globals and the settings file change only on OK; on Cancel the current colours stay
        ' as they are.
        If Loc_Display_BaseColor.ShowDialog() = DialogResult.OK Then
            'データの再読込
            G_bBackColor = Loc_Display_BaseColor.My_bBackColor
            G_bGlaphBackColor = Loc_Display_BaseColor.My_bGlaphBackColor
            G_bBarColor1 = Loc_Display_BaseColor.My_bBarColor1
            G_bBarColor2 = Loc_Display_BaseColor.My_bBarColor2
            G_bKijunBarColor = Loc_Display_BaseColor.My_bKijunBarColor
            G_bStringColor = Loc_Display_BaseColor.My_bStringColor
            G_bGridColor = Loc_Display_BaseColor.My_bGridColor
            ' Each global takes the dialog's colour as a whole Color value, so the R, G and B
            ' written to the settings file below are the same bytes now held in the global.
            G_bBarWakuColor = Loc_Display_BaseColor.My_bBarWakuColor
            ' The line colours use indices 1 to 8, and the keys BarColorSen1 to BarColorSen8 below
            ' follow the same numbering.
            For LoopNx = 1 To 8
                ' The line colours are copied one index at a time, so G_bBarColorSen and the
                ' dialog's My_bBarColorSen must both accept indices 1 to 8.
                G_bBarColorSen(LoopNx) = Loc_Display_BaseColor.My_bBarColorSen(LoopNx)
            Next
            '設定ファイルに書き出し
            DoSetIniColor("BackColor", G_bBackColor.R, G_bBackColor.G, G_bBackColor.B)
            ' Each DoSetIniColor call stores one key as three byte components from 0 to 255. Alpha
            ' is not passed, so any transparency chosen in the dialog is not kept in the file.
            DoSetIniColor("GlaphBackColor", G_bGlaphBackColor.R, G_bGlaphBackColor.G, G_bGlaphBackColor.B)
            DoSetIniColor("BarColor", G_bBarColor1.R, G_bBarColor1.G, G_bBarColor1.B)
            DoSetIniColor("BarColor2", G_bBarColor2.R, G_bBarColor2.G, G_bBarColor2.B)
            DoSetIniColor("KijunBarColor", G_bKijunBarColor.R, G_bKijunBarColor.G, G_bKijunBarColor.B)
            DoSetIniColor("StringColor", G_bStringColor.R, G_bStringColor.G, G_bStringColor.B)
            DoSetIniColor("GridColor", G_bGridColor.R, G_bGridColor.G, G_bGridColor.B)
            DoSetIniColor("BarWakuColor", G_bBarWakuColor.R, G_bBarWakuColor.G, G_bBarWakuColor.B)
            ' The eight line colour keys are written out one by one rather than in the loop above,
            ' and each key number equals the array index it reads.
            DoSetIniColor("BarColorSen1", G_bBarColorSen(1).R, G_bBarColorSen(1).G, G_bBarColorSen(1).B)
            DoSetIniColor("BarColorSen2", G_bBarColorSen(2).R, G_bBarColorSen(2).G, G_bBarColorSen(2).B)
            DoSetIniColor("BarColorSen3", G_bBarColorSen(3).R, G_bBarColorSen(3).G, G_bBarColorSen(3).B)
            DoSetIniColor("BarColorSen4", G_bBarColorSen(4).R, G_bBarColorSen(4).G, G_bBarColorSen(4).B)
            DoSetIniColor("BarColorSen5", G_bBarColorSen(5).R, G_bBarColorSen(5).G, G_bBarColorSen(5).B)
            DoSetIniColor("BarColorSen6", G_bBarColorSen(6).R, G_bBarColorSen(6).G, G_bBarColorSen(6).B)
            DoSetIniColor("BarColorSen7", G_bBarColorSen(7).R, G_bBarColorSen(7).G, G_bBarColorSen(7).B)
            DoSetIniColor("BarColorSen8", G_bBarColorSen(8).R, G_bBarColorSen(8).G, G_bBarColorSen(8).B)

        End If

        ' The dialog is disposed only after all of its colour properties have been read.
        Loc_Display_BaseColor.Dispose()

        '画面背景色の設定
        subSetBackColor()

        '判定(再描画)
        PictureBox1.Refresh()
    End Sub

    '初期表示設定初期化ルーチン
    Private Sub DoInitScreen()


        '上下ツールバーの大きさと、色の初期化
        G_StsBarSize = StatusStrip1.Height
        ' Both bar heights are recorded before any other layout work, so later code that reads
        ' G_StsBarSize and G_ToolStripSize sees the designer heights.
        G_ToolStripSize = ToolStrip1.Height
        ' Only ToolStrip2 gets Loc_ToolStripBackColor here. ToolStrip1 and StatusStrip1 keep their
        ' designer colours.
        ToolStrip2.BackColor = Loc_ToolStripBackColor

        ' The connection and tooltip labels start empty and are filled later by the status and
        ' mode routines.
        lblConnectSts.Text = ""
        lblToolTip.Text = ""

        ' This menu entry is hidden unconditionally at startup, whatever the monitor mode.
        EkoKeeperビュアとの通信設定ToolStripMenuItem.Visible = False

        '未処理項目削除
        lblWaitAMoment.Text = ""

        Stlbl1.Text = ""
        ' The start mode comes from G_DefKIRIKAEMode and is normalised by the SUB call below. For
        ' example, a default of 7 becomes 1, and under graph type 4 a default of 2 becomes 4. A
        ' default below 1 is left unchanged, so the tooltip routine then blanks both the button
        ' and the text.
        G_KirikaeMode = G_DefKIRIKAEMode

        '表示切替えモード表示
        DoCngKirikaeModeSUB()

        'ToolTip
        DoDispKIRIKAEModeToolTip()

        '言語の設定
        If G_Language < 0 Then
            ' A negative language index falls back to 0, just as one of 3 or more does below.
            G_Language = 0
        End If
        ' Only indices 0 to 2 are valid, because the combo gets exactly three entries; anything
        ' out of range falls back to 0.
        If G_Language >= 3 Then
            G_Language = 0
        End If

        ' The combo is cleared before it is refilled, so calling this routine again does not
        ' duplicate the three language names.
        ToolStripComboBox1.Items.Clear()
        ' Names are taken from indices 1 to 3 of G_LanguageName, so that array must have at least
        ' four slots.
        For LoopNx = 1 To 3
            ToolStripComboBox1.Items.Add(G_LanguageName(LoopNx))
        Next

        ' Combo index n shows G_LanguageName(n + 1), because the names array is read from 1 while
        ' the combo starts at 0; for example G_Language = 2 shows G_LanguageName(3).
        ToolStripComboBox1.SelectedIndex = G_Language


        'EcoKeeperのStatusテキスト表示
        DoInitScreen_StatusTitle()

        'ComPilot初期化
        DoInitScreen_CommPilot()

        'EcoKeeperのAction・アラームのBackColor初期化
        G_EcoKeeperActBackColor_ON = lblPOMP1.BackColor
        ' The action palette is sampled from the designer colours of the labels: lblPOMP1 gives
        ' ON, lblPOMP2 gives OFF and lblPOMP4 gives ON2. The sampling has to come before the block
        ' below, because that block repaints these same labels with the OFF colour.
        G_EcoKeeperActBackColor_OF = lblPOMP2.BackColor
        G_EcoKeeperActBackColor_ON2 = lblPOMP4.BackColor

        'EcoKeeperのAction・アラームのForeColor初期化
        G_EcoKeeperActForeColor_ON = lblPOMP1.ForeColor
        ' There is no separate ON2 fore colour, so both ON states later use
        ' G_EcoKeeperActForeColor_ON for their text.
        G_EcoKeeperActForeColor_OF = lblPOMP2.ForeColor

        'EcoKeeperのAction・アラームのStatus初期化
        lblPOMP1.BackColor = G_EcoKeeperActBackColor_OF
        ' All four pump labels start in the OFF colours until DoDispAlarmAndAction paints them
        ' from G_EcoKeeperAction.
        lblPOMP1.ForeColor = G_EcoKeeperActForeColor_OF
        lblPOMP2.BackColor = G_EcoKeeperActBackColor_OF
        lblPOMP2.ForeColor = G_EcoKeeperActForeColor_OF
        lblPOMP3.BackColor = G_EcoKeeperActBackColor_OF
        lblPOMP3.ForeColor = G_EcoKeeperActForeColor_OF
        lblPOMP4.BackColor = G_EcoKeeperActBackColor_OF
        lblPOMP4.ForeColor = G_EcoKeeperActForeColor_OF

        'EcoKeeperのAction・アラームのBackColor初期化
        G_EcoKeeperAlmBackColor_ON = lblEcoKeeperAlarm.BackColor
        'EcoKeeperのAction・アラームのBackColor初期化
        G_EcoKeeperAlmBackColor_OF = lblMeasureSensorAlarm1.BackColor

        'EcoKeeperのAction・アラームのStatus初期化
        lblEcoKeeperAlarm.BackColor = G_EcoKeeperAlmBackColor_OF
        ' The alarm ON colour was sampled from lblEcoKeeperAlarm and the OFF colour from
        ' lblMeasureSensorAlarm1, both before any repaint. From here on all twelve alarm labels
        ' start in the OFF colour.
        lblBacBatteryAlarm.BackColor = G_EcoKeeperAlmBackColor_OF

        lblMeasureSensorAlarm1.BackColor = G_EcoKeeperAlmBackColor_OF
        lblMeasureSensorAlarm2.BackColor = G_EcoKeeperAlmBackColor_OF
        lblMeasureSensorAlarm3.BackColor = G_EcoKeeperAlmBackColor_OF
        lblMeasureSensorAlarm4.BackColor = G_EcoKeeperAlmBackColor_OF
        lblMeasureSensorAlarm5.BackColor = G_EcoKeeperAlmBackColor_OF
        lblMeasureSensorAlarm6.BackColor = G_EcoKeeperAlmBackColor_OF
        lblMeasureSensorAlarm7.BackColor = G_EcoKeeperAlmBackColor_OF
        lblMeasureSensorAlarm8.BackColor = G_EcoKeeperAlmBackColor_OF

        ' The two inverter labels follow the same OFF start as the sensor labels. They are alarms
        ' 11 and 12 in DoDispAlarmAndAction.
        lblInverterAlarm1.BackColor = G_EcoKeeperAlmBackColor_OF
        lblInverterAlarm2.BackColor = G_EcoKeeperAlmBackColor_OF


        'StatusList初期化
        Loc_StatusDisp_SND1 = 0
        ' The send and receive counters for both links, together with their sub-counters, all
        ' restart at zero.
        Loc_StatusDisp_RCV1 = 0
        Loc_StatusDisp_SND2 = 0
        Loc_StatusDisp_RCV2 = 0
        Loc_StatusDisp_SND1_SUBCNT = 0
        Loc_StatusDisp_RCV1_SUBCNT = 0
        Loc_StatusDisp_SND2_SUBCNT = 0
        Loc_StatusDisp_RCV2_SUBCNT = 0

        'DataGridView初期化
        DoComboInit()

        '画面背景色の設定
        subSetBackColor()

        '言語テキストコントロールへのセット
        DoInitLanguageForm()

        ' DoInitTreeView sets TreeView1.BackColor itself, so the tree shows G_bBackColor even
        ' apart from subSetBackColor above.
        Call DoInitTreeView()

        '画面表示
        Me.Show()

        'Formタイトル設定
        DoDispTitle()

    End Sub

    '初期表示設定初期化ルーチン
    Private Sub DoInitScreen_CommPilot()

        ' The designer fore colours are kept before the labels are greyed, so the active pilot
        ' colours can still be restored later.
        Loc_ColorStatusSND1 = lblSND1.ForeColor
        Loc_ColorStatusRCV1 = lblRCV1.ForeColor
        Loc_ColorStatusSND2 = lblSND2.ForeColor
        Loc_ColorStatusRCV2 = lblRCV2.ForeColor

        ' The off colour has to be chosen before the SUB call, because that call paints the four
        ' pilot labels with whatever colour is in the working variable at that moment.
        DoSetCommPilotSTATUSOFFCOLOR()
        DoInitScreen_CommPilot_SUB()

    End Sub

    'コマンドパイロットのステータス描画色をグレーに設定する
    Private Sub DoInitScreen_CommPilot_SUB()

        ' The same working colour is applied to all four pilots. Because
        ' DoSetCommPilotSTATUSOFFCOLOR picks it by online state, the grey shown differs between
        ' online and offline.
        lblSND1.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK
        lblRCV1.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK
        lblSND2.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK
        lblRCV2.ForeColor = Loc_COMDEF_COLORSTATUS_OFF_WORK

    End Sub

    'EcoKeeperのStatusテキスト表示
    Private Sub DoInitScreen_StatusTitle()

        Dim iLoop As Integer

        iLoop = 0

        ' G_ItemSts is read from index 1 in a fixed order: 1 to 12 are the alarm labels and 13 to
        ' 16 are the pumps. DoDispAlarmAndAction uses the same alarm order, so both places must be
        ' reordered together.
        iLoop = iLoop + 1
        ' G_ItemSts must provide indices 1 to 16. A shorter array throws partway through, leaving
        ' the labels before that point set and the rest unchanged.
        lblEcoKeeperAlarm.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblBacBatteryAlarm.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblMeasureSensorAlarm1.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblMeasureSensorAlarm2.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblMeasureSensorAlarm3.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblMeasureSensorAlarm4.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblMeasureSensorAlarm5.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblMeasureSensorAlarm6.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblMeasureSensorAlarm7.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblMeasureSensorAlarm8.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblInverterAlarm1.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblInverterAlarm2.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblPOMP1.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblPOMP2.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        lblPOMP3.Text = G_ItemSts(iLoop)

        iLoop = iLoop + 1
        ' After this assignment iLoop is 16, the last index read.
        lblPOMP4.Text = G_ItemSts(iLoop)

    End Sub

    '曜日・時Combo初期設定
    Private Sub DoComboInit()

        Dim Loc_Str As String

        Loc_Str = ""

        ' Both combos are emptied first, so a repeated call rebuilds them instead of appending.
        CmbM.Items.Clear()
        CmbH.Items.Clear()

        ' Twenty-four items from 0 to 23 are added, so an item's index equals its hour. That lets
        ' SelectedIndex be set directly from Now.Hour; for example, 14 selects "14時".
        For loopx = 0 To 23
            Loc_Str = loopx.ToString + "時"
            CmbH.Items.Add(Loc_Str)
        Next

        ' Only the half-hour steps 00 and 30 are offered.
        CmbM.Items.Add("00分")
        CmbM.Items.Add("30分")

        '分の初期化
        CmbH.SelectedIndex = Now.Hour
        ' The minute is not taken from the clock; at 14:45 the combos show 14時 and 00分.
        CmbM.SelectedIndex = 0                  '00分

    End Sub

    '画面背景色の設定ルーチン
    Private Sub subSetBackColor()
        ' The panel, the grid background and the tree all share G_bBackColor, while the tree text
        ' uses G_bStringColor.
        SplitContainer3.Panel1.BackColor = G_bBackColor
        DataGridView1.BackgroundColor = G_bBackColor
        TreeView1.BackColor = G_bBackColor
        TreeView1.ForeColor = G_bStringColor
    End Sub

    '画面ボタンの色変更
    Private Sub DoButtonColor(ByVal iMode As BtnMenu)

        ' Exactly one of the five buttons gets the ON colour; any mode not listed here, including
        ' the default, highlights BtnMode02.
        Select Case iMode

            ' The button mapping matches DoChengeEnable: BtnMode02 is the trend graph, 03 day, 04
            ' week, 05 month and 06 diff. The trend graph therefore lights BtnMode02 through Case
            ' Else, and so do the year graph and DemTrGraph, which have no button case of their
            ' own.
            Case BtnMenu.EcoDayGraph

                BtnMode02.BackColor = Loc_COL_BTNOFF
                BtnMode03.BackColor = Loc_COL_BTNON
                BtnMode04.BackColor = Loc_COL_BTNOFF
                BtnMode05.BackColor = Loc_COL_BTNOFF
                BtnMode06.BackColor = Loc_COL_BTNOFF

            Case BtnMenu.EcoWeekGraph

                BtnMode02.BackColor = Loc_COL_BTNOFF
                BtnMode03.BackColor = Loc_COL_BTNOFF
                BtnMode04.BackColor = Loc_COL_BTNON
                BtnMode05.BackColor = Loc_COL_BTNOFF
                BtnMode06.BackColor = Loc_COL_BTNOFF

            Case BtnMenu.EcoMonthGraph

                BtnMode02.BackColor = Loc_COL_BTNOFF
                BtnMode03.BackColor = Loc_COL_BTNOFF
                BtnMode04.BackColor = Loc_COL_BTNOFF
                BtnMode05.BackColor = Loc_COL_BTNON
                BtnMode06.BackColor = Loc_COL_BTNOFF

            Case BtnMenu.EcoDiffGraph

                BtnMode02.BackColor = Loc_COL_BTNOFF
                BtnMode03.BackColor = Loc_COL_BTNOFF
                BtnMode04.BackColor = Loc_COL_BTNOFF
                BtnMode05.BackColor = Loc_COL_BTNOFF
                BtnMode06.BackColor = Loc_COL_BTNON

            Case Else

                BtnMode02.BackColor = Loc_COL_BTNON
                BtnMode03.BackColor = Loc_COL_BTNOFF
                BtnMode04.BackColor = Loc_COL_BTNOFF
                BtnMode05.BackColor = Loc_COL_BTNOFF
                BtnMode06.BackColor = Loc_COL_BTNOFF

        End Select

    End Sub


    ''' <summary>
    ''' The title is built in a fixed order: program name, trial message, the 【M】 mark, the MAC
    ''' part, the link part, ONLINE or OFFLINE, and (SIMUL). The off pilot colour is then chosen
    ''' again for the current online state.
    ''' </summary>
    Private Sub DoDispTitle()

        ' The selected value is fetched on every call, even when G_LicensedMAC is shown instead.
        Dim Loc_MacAddr As String
        Dim Loc_Title As String

        'かならず、都度、新しい情報を更新するため、MACが設定された順番にMACを取得する。
        Loc_MacAddr = KSPDoRetSelectedMACADR(0)

        'アプリケーション名設定
        If (G_MonitorMode = 0) Then
            ' Only G_MonitorMode 0 gives the Watcher name; any other value gives the Viewer name.
            Loc_Title = "EcoKeeperWatcher Ver.2.0.1" & Space(3)
        Else
            Loc_Title = "EcoKeeperViewer Ver.2.0.1" & Space(3)
        End If

        'Licenceタイトルを取得
        If (G_HaveLicense = 0) Then
            ' The trial message is appended only when G_HaveLicense is exactly 0.
            Loc_Title = Loc_Title & G_TrialVer_Msg
        End If

        ' Any positive G_HaveMailLicense adds the 【M】 mark; zero or a negative value adds nothing.
        If (G_HaveMailLicense > 0) Then
            Loc_Title = Loc_Title & "【M】"
        End If

        'ライセンスコードされているMACの追加
        If (G_LicensedMAC.Length > 0) Then
            ' A non-empty licensed value wins over the one read at the top. Only the fallback
            ' branch adds four spaces before "MAC".
            Loc_Title = Loc_Title & "MAC" & "【" & G_LicensedMAC & "】"
        Else
            'MAC設定
            Loc_Title = Loc_Title & "    " & "MAC" & "【" & Loc_MacAddr & "】"
        End If

        '通信情報
        If (G_TCP_SWITCH = True) Then

            ' With TCP the bracket shows the IP and port; otherwise it shows G_RS_Com followed by
            ' the DoMakeCOMDiscription text, giving for example "[" & G_RS_Com &
            ' ",9600,8,None,1]".
            Loc_Title = Loc_Title & Space(3) & "[" & "IP=" & G_SendIP & "," & "PORT#=" & G_SendPortNo.ToString & "]"

        Else
            '接続情報画面タイトル属性追加
            Loc_Title = Loc_Title & Space(3) & "[" & G_RS_Com & "," & DoMakeCOMDiscription(G_RS_Disc, G_RS_DataBits, G_RS_Parity, G_RS_StopBits) & "]"

        End If

        ''計測模擬モードであれば、それを加えて表示
        If (DoRetMyOnLineModeNow() = True) Then

            ' There are four combinations; for example, online with G_EcoKeeperSimMode 1 gives
            ' "[ONLINE](SIMUL)", and offline with 0 gives "[OFFLINE]".
            If (G_EcoKeeperSimMode > 0) Then
                Loc_Title = Loc_Title & "[ONLINE]" & "(SIMUL)"
            Else
                Loc_Title = Loc_Title & "[ONLINE]"

            End If
        Else
            If (G_EcoKeeperSimMode > 0) Then
                Loc_Title = Loc_Title & "[OFFLINE]" & "(SIMUL)"
            Else
                Loc_Title = Loc_Title & "[OFFLINE]"

            End If

        End If

        '画面のコマンドパイロットカラー変更
        DoSetCommPilotSTATUSOFFCOLOR()

        'タイトルをセット
        Me.Text = Loc_Title

    End Sub

    'レート + データビットF + パリティー + ストップビット

    Private Function DoMakeCOMDiscription(ByVal sBaud As String, ByVal sDataBit As String, ByVal sParity As String, ByVal sStopBIt As String) As String

        Dim Loc_ComInfo As String
        Dim sComma As String

        sComma = ","

        ' The parts are joined with commas in the order rate, data bits, parity, stop bits; for
        ' example "9600", "8", "None", "1" gives "9600,8,None,1".
        Loc_ComInfo = sBaud & sComma & sDataBit & sComma & sParity & sComma & sStopBIt

        ' No part is checked, so empty inputs still keep their separators; four empty strings give
        ' ",,,".
        Return Loc_ComInfo

    End Function

    'EcoKeeperのAlarm＆Action描画
    Public Function DoDispAlarmAndAction() As Integer

        '戻り値は、アラームがON状態なら１以上が返る。

        Dim iLoop As Integer

        Dim iAlarmStatus As Integer

        ' The counter starts at 0 and grows by one for each alarm found on below.
        iAlarmStatus = 0

        'EcoKeeperAction
        For iLoop = 1 To 4
            ' The outer Select maps each loop index to one pump label, so G_EcoKeeperAction must
            ' accept indices 1 to 4.
            Select Case iLoop

                Case 1

                    ' Action value 1 shows the ON2 background and value 2 the ON background, both
                    ' with the ON fore colour; any other value, including 0, shows OFF.
                    Select Case G_EcoKeeperAction(iLoop)
                        Case 1

                            lblPOMP1.BackColor = G_EcoKeeperActBackColor_ON2
                            lblPOMP1.ForeColor = G_EcoKeeperActForeColor_ON

                        Case 2
                            lblPOMP1.BackColor = G_EcoKeeperActBackColor_ON
                            lblPOMP1.ForeColor = G_EcoKeeperActForeColor_ON
                        Case Else
                            lblPOMP1.BackColor = G_EcoKeeperActBackColor_OF
                            lblPOMP1.ForeColor = G_EcoKeeperActForeColor_OF
                    End Select

                ' Pumps 2 to 4 follow the same value rule as pump 1.
                Case 2
                    Select Case G_EcoKeeperAction(iLoop)
                        Case 1
                            lblPOMP2.BackColor = G_EcoKeeperActBackColor_ON2
                            lblPOMP2.ForeColor = G_EcoKeeperActForeColor_ON
                        Case 2
                            lblPOMP2.BackColor = G_EcoKeeperActBackColor_ON
                            lblPOMP2.ForeColor = G_EcoKeeperActForeColor_ON
                        Case Else
                            lblPOMP2.BackColor = G_EcoKeeperActBackColor_OF
                            lblPOMP2.ForeColor = G_EcoKeeperActForeColor_OF
                    End Select

                Case 3
                    Select Case G_EcoKeeperAction(iLoop)
                        Case 1
                            lblPOMP3.BackColor = G_EcoKeeperActBackColor_ON2
                            lblPOMP3.ForeColor = G_EcoKeeperActForeColor_ON
                        Case 2
                            lblPOMP3.BackColor = G_EcoKeeperActBackColor_ON
                            lblPOMP3.ForeColor = G_EcoKeeperActForeColor_ON
                        Case Else
                            lblPOMP3.BackColor = G_EcoKeeperActBackColor_OF
                            lblPOMP3.ForeColor = G_EcoKeeperActForeColor_OF
                    End Select

                Case 4
                    Select Case G_EcoKeeperAction(iLoop)
                        Case 1
                            lblPOMP4.BackColor = G_EcoKeeperActBackColor_ON2
                            lblPOMP4.ForeColor = G_EcoKeeperActForeColor_ON
                        Case 2
                            lblPOMP4.BackColor = G_EcoKeeperActBackColor_ON
                            lblPOMP4.ForeColor = G_EcoKeeperActForeColor_ON
                        Case Else
                            lblPOMP4.BackColor = G_EcoKeeperActBackColor_OF
                            lblPOMP4.ForeColor = G_EcoKeeperActForeColor_OF
                    End Select

            End Select

        Next

        'EcoKeeperAlarm
        For iLoop = 1 To C_PASTDATA_NUMDATA_YEAR

            ' The loop runs up to C_PASTDATA_NUMDATA_YEAR, but only indices 1 to 12 have a case.
            ' Any higher index matches nothing and does not read the alarm array.
            Select Case iLoop

                Case 1
                    ' Any nonzero value counts as on, negative values included.
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then

                        lblEcoKeeperAlarm.BackColor = G_EcoKeeperAlmBackColor_ON

                        iAlarmStatus = iAlarmStatus + 1

                    Else
                        lblEcoKeeperAlarm.BackColor = G_EcoKeeperAlmBackColor_OF

                    End If

                Case 2
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then

                        lblBacBatteryAlarm.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblBacBatteryAlarm.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If

                Case 3
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblMeasureSensorAlarm1.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblMeasureSensorAlarm1.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If

                Case 4
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblMeasureSensorAlarm2.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblMeasureSensorAlarm2.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If

                Case 5
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblMeasureSensorAlarm3.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblMeasureSensorAlarm3.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If

                Case 6
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblMeasureSensorAlarm4.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblMeasureSensorAlarm4.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If

                Case 7
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblMeasureSensorAlarm5.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblMeasureSensorAlarm5.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If

                Case 8
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblMeasureSensorAlarm6.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblMeasureSensorAlarm6.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If

                Case 9
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblMeasureSensorAlarm7.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblMeasureSensorAlarm7.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If

                Case 10
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblMeasureSensorAlarm8.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblMeasureSensorAlarm8.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If
                ' Indices 11 and 12 are the inverter alarms, in the same order used by
                ' DoInitScreen_StatusTitle.
                Case 11
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblInverterAlarm1.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblInverterAlarm1.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If
                Case 12
                    If (G_EcoKeperAlarm(iLoop) <> 0) Then
                        lblInverterAlarm2.BackColor = G_EcoKeeperAlmBackColor_ON
                        iAlarmStatus = iAlarmStatus + 1
                    Else
                        lblInverterAlarm2.BackColor = G_EcoKeeperAlmBackColor_OF
                    End If

            End Select

        Next

        ' This is the number of alarms currently on, so 0 means none; for example, alarms 1 and 11
        ' on returns 2.
        Return iAlarmStatus

    End Function

    ''' <summary>
    ''' DoDispTitle and DoInitScreen_CommPilot call this, so each title refresh re-picks the off
    ''' colour that the pilot labels will be painted with.
    ''' </summary>
    Private Sub DoSetCommPilotSTATUSOFFCOLOR()


        ' Any failure is ignored, and the working off colour then keeps its previous value.
        Try
            ' This only picks the off colour for later pilot repaints; the labels themselves are
            ' not recoloured here.
            If (DoRetMyOnLineModeNow() = True) Then
                ' Online and offline use separate off colours, so the pilots show which mode is
                ' active even while idle.
                Loc_COMDEF_COLORSTATUS_OFF_WORK = Loc_COMDEF_COLORSTATUS_OFF_ONLINE
            Else
                Loc_COMDEF_COLORSTATUS_OFF_WORK = Loc_COMDEF_COLORSTATUS_OFF_OFLINE
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This prints the form image that ScreenCopy_PrintScreen captured into memoryImage.
    ''' HasMorePages is left at its default of False, so the job is a single page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' "/" gives a Double, and Convert.ToInt32 rounds it half to even. Paper height sets X and
        ' width while paper width sets Y and height, which leaves a 10% margin and an 80% image;
        ' for example height 1100 and width 850 give X 110, Y 85, W 880, H 680.
        Dim newX As Integer = Convert.ToInt32((LocPaperHeight * 1) / 10)
        Dim newY As Integer = Convert.ToInt32((LocPaperWidth * 1) / 10)
        Dim newW As Integer = Convert.ToInt32((LocPaperHeight * 8) / 10)
        Dim newH As Integer = Convert.ToInt32((LocPaperWidth * 8) / 10)

        ' The image is stretched to the computed box, and the form's aspect ratio is not kept. For
        ' example, a 1000 by 700 form is drawn at 880 by 680. memoryImage must still be alive
        ' here; ScreenCopy_PrintScreen disposes it only after Print returns.
        e.Graphics.DrawImage(memoryImage, newX, newY, newW, newH)


    End Sub

    ''' <summary>
    ''' The tree is rebuilt from scratch as one root node with at most two channel children, and the
    ''' selection globals are then set from the last label built.
    ''' </summary>
    Private Sub DoInitTreeView()


        Dim loc_ChLabel As String

        Dim NodeCNT As Integer

        Dim objTreeNode As TreeNode


        loc_ChLabel = ""

        ' The colour is set here too, so the tree matches G_bBackColor even when this routine is
        ' called on its own.
        TreeView1.BackColor = G_bBackColor

        '５棟の初期データ格納領域の全てにデフォルトデータセット
        TreeView1.Nodes.Clear()

        '１棟分のデータを設定（暫定）
        Dim LoopNOdeCnt As Integer = 1

        'Modbus系　ＥｃｏＫｅｅｐｅｒ１　システム系設定
        'ツリーノード　"棟情報"追加_20161212
        If (G_ClientName.Trim() = "") Then
            ' With a blank client name the root is G_MSG_Location plus G_SelectClient as two
            ' digits; for example, client 3 gives the prefix followed by "03".
            TreeView1.Nodes.Add(G_MSG_Location & G_SelectClient.ToString("00"))
        Else
            TreeView1.Nodes.Add(G_ClientName)
        End If

        'ツリーノード　"ユーザーエコキーパー"追加
        objTreeNode = TreeView1.Nodes.Item((LoopNOdeCnt - 1))

        ' Only channels 1 and 2 are scanned, and a channel whose name is blank or only spaces gets
        ' no node.
        For NodeCNT = 1 To 2

            'チャンネル名が設定されていない場合は、設定を行わない。
            If (G_ChName(NodeCNT).Trim() <> "") Then

                ' The label is name:number (PM1,PM2); for example name "A", number 5 and 1, 2 give
                ' "A:5 (1,2)".
                loc_ChLabel = G_ChName(NodeCNT) & ":" & G_GOUKINumber(NodeCNT) & " " & "(" & G_GOUKINumberPM1(NodeCNT) & "," & G_GOUKINumberPM2(NodeCNT) & ")"

                ' Children go under the root at index 0, the only node added at the top level.
                objTreeNode.Nodes.Add(loc_ChLabel)


            End If

        Next

        '２０１６・０１・１０
        G_SelectName = G_ClientName
        ' After the loop G_SelectName holds the last channel label that was built, or "" if both
        ' channel names were blank, and G_SelectNo is 3 because the For counter ends one past its
        ' limit.
        G_SelectName = loc_ChLabel
        G_SelectNo = NodeCNT

        TreeView1.Refresh()
        ' ExpandAll shows the channel nodes without a click; on an empty root it has nothing to
        ' open.
        TreeView1.ExpandAll()

    End Sub

    'ノード選択時に処理が行われる。
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        Try

        Catch ex As Exception
        End Try
    End Sub

    '一覧ページ　表示一覧設定
    Public Sub DoDispDataGridViewInitKF()
        ' A fixed 10 is passed to DoDispDataGridViewInit. DoChangeMode calls this routine when the
        ' trend graph is entered.
        DoDispDataGridViewInit(10)
    End Sub

End Class
