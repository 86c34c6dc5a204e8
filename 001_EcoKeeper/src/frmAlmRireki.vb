''' <summary>
''' Alarm history: lists the lines of the event log (log 4), where the program records each
''' power-meter alarm level turning ON/OFF (ModEcoKeeperAlarm.DoAlarmCommonProc) and the data of
''' each controller message received with an alarm on ("ALARMDATA:", FrmMain).
''' </summary>
Public Class frmAlmRireki

    ''-----------------------------------------------------------
    ''　画面初期化データ設定処理
    ''-----------------------------------------------------------
    Private Sub DoInitScreen()
        Dim sFName As String
        Dim iPos As Integer

        lvAlarm.Items.Clear()
        ' Only the log file now written is read; log 4 is not configured when the name is empty.
        sFName = Logging.DoGetEventLogFName()
        If System.IO.File.Exists(sFName) = False Then
            Exit Sub
        End If

        ' KSPWrite_Logging writes "date time UTC-time(counter) message" with the VB file functions,
        ' so the file is read with the same system encoding.
        For Each sLine As String In System.IO.File.ReadAllLines(sFName, System.Text.Encoding.Default)
            iPos = sLine.IndexOf(") ")
            lvAlarm.Items.Add(sLine.Substring(0, sLine.LastIndexOf(" ", iPos))).SubItems.Add(sLine.Substring(iPos + 2))
        Next

    End Sub

    Private Sub frmAlmRireki_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ModEcoKeeperMain.G_MyIcon

        '位置調整
        Call ModEcoKeeperMain.DoCenterForm(Me)  '画面センタリング

        '言語切り替え
        Call DoSwitchingLanguage()

        '初期表示
        DoInitScreen()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''-----------------------------------------------------
    ''言語変更の場合画面表示を切り替え
    ''-----------------------------------------------------
    Private Sub DoSwitchingLanguage()
        ' 0 keeps the Japanese designer text; any other value switches to English.
        If G_Language = 0 Then
            Exit Sub   'デフォはJapanese
        End If
        Me.Text = G_MSG_HISTORY_TITLE
        colDateTime.Text = "Date/Time"
        colMsg.Text = "Alarm"
        btnCancel.Text = G_MSG_FORM_BTN02 '"戻る"
    End Sub

End Class
