''' <summary>
''' Analysis of one month: which days have a controller / meter-1 / meter-2 day file
''' (ModAnalyze.DoAnalyze_CheckFile1Month), and the chosen meter's daily aggregation
''' (ModAnalyze.DoAnalyze_Aggregate, AVG or MAX of the hourly kWh).
''' </summary>
Public Class FrmAnalyze

    ''-----------------------------------------------------------
    ''　画面初期化データ設定処理
    ''-----------------------------------------------------------
    Private Sub DoInitScreen()

        nudYYYY.Value = Today.Year
        nudMM.Value = Today.Month
        cmbMeterNo.SelectedIndex = 0
        rbAVG.Checked = True

    End Sub

    ''-----------------------------------------------------------
    ''　解析実行・一覧表示処理
    ''-----------------------------------------------------------
    Private Sub DoDispAnalyze()
        Dim intYYYY As Integer = CInt(nudYYYY.Value)
        Dim intMM As Integer = CInt(nudMM.Value)
        Dim intRet As Integer
        Dim i As Integer

        Call DoAnalyze_CheckFile1Month(intYYYY, intMM)
        ' 1:AVG 2:MAX; -1 means no hourly record of the meter in the month.
        intRet = DoAnalyze_Aggregate(intYYYY, intMM, cmbMeterNo.SelectedIndex + 1, If(rbAVG.Checked, 1, 2))

        lvDays.Items.Clear()
        For i = 1 To Date.DaysInMonth(intYYYY, intMM)
            With lvDays.Items.Add(i.ToString("00")).SubItems
                ' G_FileCheckFlag is 0 when the day's file exists.
                .Add(If(G_FileCheckFlag(0, i) = 0, "○", "×"))
                .Add(If(G_FileCheckFlag(1, i) = 0, "○", "×"))
                .Add(If(G_FileCheckFlag(2, i) = 0, "○", "×"))
                ' The daily values are left from an earlier run when nothing was aggregated.
                If intRet >= 0 Then
                    .Add(G_DAILY_ENESAVE(i).ToString("0.00"))
                    .Add(G_DAILY_CONVENS(i).ToString("0.00"))
                    .Add(G_DAILY_OPEHOUR(i).ToString("0.0"))
                End If
            End With
        Next

    End Sub

    Private Sub FrmAnalyze_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ModEcoKeeperMain.G_MyIcon
        Me.Text = G_IF_TITLE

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

    Private Sub btnExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExec.Click
        DoDispAnalyze()
    End Sub

    ''-----------------------------------------------------
    ''言語変更の場合画面表示を切り替え
    ''-----------------------------------------------------
    Private Sub DoSwitchingLanguage()
        ' 0 keeps the Japanese designer text; any other value switches to English.
        If G_Language = 0 Then
            Exit Sub   'デフォはJapanese
        End If
        lbl01.Text = "Year/Month"
        lbl02.Text = "Meter No"
        rbAVG.Text = "AVG"
        btnExec.Text = G_MSG_ANALYZE_TITLE
        btnCancel.Text = G_MSG_FORM_BTN02 '"戻る"
        colDay.Text = "Day"
        colFile0.Text = "Ctrl"
        colFile1.Text = "Meter1"
        colFile2.Text = "Meter2"
        colEneSave.Text = "kWh"
        colConvens.Text = "Conv.kWh"
        colOpeHour.Text = "Hours"
    End Sub

End Class
