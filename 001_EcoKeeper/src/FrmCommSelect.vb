''' <summary>
''' Chooses the link to the controller, RS-232C or LAN; only Submit sets G_TCP_SWITCH, saves it to
''' PROTOCOL.INI and sets G_IF_SUBFORMRESULT to 1.
''' </summary>
Public Class FrmCommSelect

    Private Sub FrmCommSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ModEcoKeeperMain.G_MyIcon
        ' Starts at 0 so closing by Exit reports no change.
        ModIF.G_IF_SUBFORMRESULT = 0

        '位置調整
        Call ModEcoKeeperMain.DoCenterForm(Me)  '画面センタリング

        '言語切り替え
        Call DoSwitchingLanguage()

        '初期表示
        If G_TCP_SWITCH Then
            rbLAN.Checked = True
        Else
            rbRS232C.Checked = True
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        G_TCP_SWITCH = rbLAN.Checked

        Call ModSETFileOpe.DoSaveCommSelect()

        G_IF_SUBFORMRESULT = 1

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
        Me.Text = "Communication select"
        btnCancel.Text = G_MSG_FORM_BTN02 '"戻る"
        btnOK.Text = G_MSG_FORM_BTN01 '"登録"
    End Sub

End Class
