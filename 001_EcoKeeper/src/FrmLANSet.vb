''' <summary>
''' Lets the user edit the IP address and port number stored in ModEcoKeeperLib2.G_SendIP and
''' G_SendPortNo, showing their current values when the form loads. On OK, DoGetScreenData checks
''' the inputs into Loc_IP and Loc_PortNo; only when it returns 0 are the globals overwritten, the
''' settings saved and G_IF_SUBFORMRESULT set to 1. Load resets that result to 0, so closing by
''' Cancel or the window button leaves 0 for the caller. English captions replace the designer text
''' only when G_Language is not 0.
''' </summary>
Public Class FrmLANSet

    ''キー情報
    Private Loc_IP As String
    Private Loc_PortNo As Integer

    ''-----------------------------------------------------------
    ''　画面初期化データ設定処理
    ''-----------------------------------------------------------
    Private Sub DoInitScreen()

        txtIPADR.Text = ModEcoKeeperLib2.G_SendIP
        txtPortNo.Text = ModEcoKeeperLib2.G_SendPortNo.ToString()

    End Sub

    ''-----------------------------------------------------------
    ''　画面データチェック処理
    ''-----------------------------------------------------------
    Private Function DoGetScreenData() As Integer

        '未入力チェック
        Loc_IP = txtIPADR.Text.Trim()
        ' The text is trimmed first, so an entry of only spaces counts as empty and is rejected.
        If Loc_IP = "" Then
            MsgBox(ModMessageMsg.Msg_E_003, MsgBoxStyle.Exclamation, Me.Text)
            txtIPADR.Focus()
            Return -1
        End If


        ' The port must be a whole number from 1 to 65535.
        If Not Integer.TryParse(txtPortNo.Text.Trim(), Loc_PortNo) OrElse Loc_PortNo < 1 OrElse Loc_PortNo > 65535 Then
            ' TryParse fails on text such as "80a", and values like 0 or 70000 fail the range
            ' test, so each case gets the same message.
            MsgBox(G_MSG_COMMON_INPUTNG, MsgBoxStyle.Exclamation, Me.Text)
            txtPortNo.Focus()
            Return -1
        End If

        ' 0 means both fields passed; each failure returns -1 at once with focus on the field that
        ' failed.
        Return 0

    End Function

    ''-----------------------------------------------------------
    ''　クローズイベント
    ''-----------------------------------------------------------
    Private Sub FrmLANSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub FrmLANSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ModEcoKeeperMain.G_MyIcon
        ' Starting at 0 means any close other than a successful OK reports no change to the
        ' caller.
        ModIF.G_IF_SUBFORMRESULT = 0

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

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If DoGetScreenData() <> 0 Then
            Return
        End If

        ' The globals change only after validation succeeds, so a rejected entry leaves the old
        ' values in place.
        G_SendIP = Loc_IP
        G_SendPortNo = Loc_PortNo

        ' Called after both globals are assigned.
        Call ModSETFileOpe.DoSaveLANSet()

        ' Set before Close so the value is in place when the form closes.
        G_IF_SUBFORMRESULT = 1

        Me.Close()

    End Sub

    ''-----------------------------------------------------
    ''言語変更の場合画面表示を切り替え
    ''-----------------------------------------------------
    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub   'デフォはJapanese
        End If
        Me.Text = "LAN/Ether setting"
        lbl01.Text = "IP Address"
        lbl02.Text = "Port No"
        btnCancel.Text = "Exit" '"戻る"
        btnOK.Text = "Submit" '"登録"
    End Sub

End Class
