' A partial Windows Forms class that declares the main window's menu items, timers and status
' labels, and adds the logic for a daily scheduled end or reboot and for switching between online
' and offline mode. The end/reboot check compares the clock with configured times held in shared
' globals and records the date it last ran each action, so each action fires at most once per day.
' The online/offline toggle first checks the license, then reads the online menu item's checked
' state as the current mode and switches to the other mode. Both paths rely on module-level
' routines to save settings, change mode and redraw the title. Dummy calls two power-meter data
' routines with placeholder strings and zero values and ignores their results.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls with Handles clauses, so renaming
    ''' or retyping a field breaks those handlers.
    ''' </summary>
    Friend WithEvents tmrFTPStart As System.Windows.Forms.Timer
    Friend WithEvents アナライズToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrTCP As System.Windows.Forms.Timer
    Friend WithEvents txtEventTCP As System.Windows.Forms.TextBox
    Friend WithEvents lblConnectSts As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblRCV2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents メンテナンス設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 抽出データのCSV出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents メンテナンス2設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents アタッチメント設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents アタッチメント設定グラフ値ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents アタッチメント設定グラフ値表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblToolTip As System.Windows.Forms.Label
    Friend WithEvents ToolStripSplitButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents デマンドデータ取得ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 抽出データのCSV保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents エコデータ取得既存スキップToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ロケーションマスタToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents グループマスタToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents チャンネルマスタToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents オンラインToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents 子機数設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TCPIP設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通信基本設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EkoKeeperビュアとの通信設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通信選択ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LAN設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 表示基本設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ロケーション登録ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FTP基本設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents メール基本設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents メール宛先設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ライセンス情報ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EcoPowerMeter値セットToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EcoPowerMeter値セットToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EcoPowerMeter値セットToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UDP基本設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


    ''' <summary>
    ''' Passes fixed "DUMMY" strings and zeroed numbers to the two data routines; nn and sFuji_Hyou
    ''' are assigned but never read afterwards.
    ''' </summary>
    Private Sub Dummy()
        Dim nn As Integer
        Dim sFuji_Hyou As String
        Dim sPanaTime As String = "DUMMY1"
        Dim sPanaDate As String = "DUMMY2"

        Dim nPanaDemand As Double = 0
        Dim nPowerUsage As Double = 0
        Dim nPanaHosei As Double = 0
        Dim nDemandValueWatt As Double = 0
        Dim nFileIsNewF As Integer = 0

        nn = ModEcoKeeperPowerMeterData.DoGetData4TrendDisp(sPanaTime, sPanaDate, nPanaDemand, nPowerUsage, nPanaHosei, nDemandValueWatt, nFileIsNewF)
        sFuji_Hyou = ModEcoKeeperPowerMeterData.DoRetPanaPowerMeterData("DUMMY2")
        Return
    End Sub

    ''' <summary>
    ''' Returns -1 when it has just closed the form or started a reboot, and 0 otherwise. The end
    ''' check runs first and returns at once, so if both configured times are the same minute, only
    ''' the end action runs that day.
    ''' </summary>
    Private Function DoCheckENDorREBOOT() As Integer
        Dim sDateToday As String = KSPBAS1.KSPToday2()
        Dim nTimeNowHour As Integer = TimeOfDay.Hour
        Dim nTimeNowMinu As Integer = TimeOfDay.Minute


        ' Matching is done to the minute. For example, with an end time of 23:30, any call between
        ' 23:30:00 and 23:30:59 matches.
        If nTimeNowHour = G_AutoEndHour And nTimeNowMinu = G_AutoEndMinu Then

            ' Several calls can land inside the matching minute. Comparing against the stored date
            ' lets only the first call of the day act.
            If sDateToday <> G_AutoEndLastExeDate Then
                ' The date is stored before saving and closing, so a call made while the close is
                ' in progress does not repeat the action.
                G_AutoEndLastExeDate = sDateToday

                ModEcoKeeperMain.DoMaintenance_SaveINI_END_AND_REBOOT2()
                Me.Close()
                Return (-1)
            End If

        End If

        If nTimeNowHour = G_AutoRebootHour And nTimeNowMinu = G_AutoRebootMinu Then
            ' Uses its own last-run date, separate from the end action's date, so a day's end does
            ' not block that day's reboot.
            If sDateToday <> G_AutoRebootLastExeDate Then
                G_AutoRebootLastExeDate = sDateToday
                ModEcoKeeperMain.DoMaintenance_SaveINI_END_AND_REBOOT3()
                ModShutdown.DoRebootForce()
                Return (-1)
            End If
        End If

        Return (0)
    End Function

    Private Sub DoCheckENDorREBOOT_CheckEnd()


    End Sub

    Private Sub DoCheckENDorREBOOT_CheckReboot()


    End Sub


    ''' <summary>
    ''' Toggles between online and offline. Without a valid license it logs the message, clears the
    ''' online check mark and changes nothing else.
    ''' </summary>
    Private Sub DoExchangeONOFFline()
        Dim bRc As Integer

        bRc = ModLicense.DoLicenseDOFUNCCHECK(ModLicense.GC_LICENSE_BUNRUI1, ModLicense.GC_LICENSE_USEMSGBOX)
        If bRc <> 0 Then
            Logging.KSPWrite_Master_Log(Logging.G_MyLOGLevelNow, ModLicense.GC_NOLICENSE_MSG)
            オンラインToolStripMenuItem1.Checked = False
            Exit Sub
        End If


        ' A checked item means the program is currently online, so the click switches it offline.
        If オンラインToolStripMenuItem1.Checked = True Then
            DoChange2OFline()
        Else
            ' Clicks BtnMode02 in code before going online. Any exception it raises is discarded,
            ' so the switch to online still goes ahead.
            Try
                BtnMode02.PerformClick()
            Catch ex As Exception
            End Try

            DoChange2ONline()
        End If

        ' The title is redrawn after either switch, but not on the early exit for a missing
        ' license.
        DoDispTitle()

        Exit Sub
    End Sub


End Class
