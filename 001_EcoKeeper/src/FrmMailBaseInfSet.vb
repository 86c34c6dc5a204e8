''' <summary>
''' Edits the outgoing mail settings kept in shared globals: SMTP host, account, password, sender
''' address and the port choice. On load the form is centered, its texts are optionally switched to
''' English, and then the controls are filled from the globals. The port setting is stored as the
''' combo box index, not as a port number. OK validates the fields, copies them back into the
''' globals, calls DoSaveMailBaseInf and closes. Cancel closes without writing anything.
''' </summary>
Public Class FrmMailBaseInfSet
    ''' <summary>
    ''' The four port labels are added to the combo in this order, so positions 0 to 3 are the
    ''' values kept in G_SendFrSMTPPORT; reordering them changes what an existing saved index means.
    ''' </summary>
    Private Loc_SMTPPort01 As String = "自動設定"
    Private Loc_SMTPPort02 As String = "587(TLS有り)"
    Private Loc_SMTPPort03 As String = "465(SSL有り)"
    Private Loc_SMTPPort04 As String = "587(SSLなし)"
    Private Loc_MSG01 As String = "正しいSMTPサーバを入れてください。"
    Private Loc_MSG02 As String = "正しいアカウント名を入れてください。"
    Private Loc_MSG03 As String = "正しいパスワードを入れてください。"
    Private Loc_MSG04 As String = "正しい送信元メールアドレス入れてください。"

    'Display Screen Data
    Private Sub DoInitScreen()
        'SMTPホスト
        tbxSMTPHOST.Text = G_SendFrSMTP
        'SMTPユーザー
        tbxSMTPUSER.Text = G_FromUser
        'パスワード
        tbxSMTPPASS.Text = G_FromPassword
        'メールアドレス
        tbxFROMMAILADR01.Text = G_FromMailAdr
        'SMTPポート
        cmbSMTPPort.Items.Clear()
        cmbSMTPPort.Items.Add(Loc_SMTPPort01)
        cmbSMTPPort.Items.Add(Loc_SMTPPort02)
        cmbSMTPPort.Items.Add(Loc_SMTPPort03)
        cmbSMTPPort.Items.Add(Loc_SMTPPort04)

        ' A stored index outside 0 to 3 (for example 5) falls back to 0, the automatic entry,
        ' because a combo with four items rejects a larger SelectedIndex.
        If G_SendFrSMTPPORT < 0 Or G_SendFrSMTPPORT > 3 Then
            G_SendFrSMTPPORT = 0
        End If

        cmbSMTPPort.SelectedIndex = G_SendFrSMTPPORT

    End Sub

    'Get Screen Data
    Private Function DoGetScreenData() As Integer
        '入力チェック
        If tbxSMTPHOST.Text.Trim = "" Then
            ' Checks stop at the first empty field and focus it; the globals are only
            ' overwritten with the trimmed input once every check passes.
            MsgBox(Loc_MSG01, MsgBoxStyle.Exclamation, Text)
            tbxSMTPHOST.Focus()
            Return -1
        End If
        If tbxSMTPUSER.Text.Trim = "" Then
            MsgBox(Loc_MSG02, MsgBoxStyle.Exclamation, Text)
            tbxSMTPUSER.Focus()
            Return -1
        End If
        If tbxSMTPPASS.Text.Trim = "" Then
            MsgBox(Loc_MSG03, MsgBoxStyle.Exclamation, Text)
            tbxSMTPPASS.Focus()
            Return -1
        End If
        If tbxFROMMAILADR01.Text.Trim = "" Then
            MsgBox(Loc_MSG04, MsgBoxStyle.Exclamation, Text)
            tbxFROMMAILADR01.Focus()
            Return -1
        End If

        'SMTPポート
        G_SendFrSMTPPORT = cmbSMTPPort.SelectedIndex
        'SMTPホスト
        G_SendFrSMTP = tbxSMTPHOST.Text.Trim
        'SMTPユーザー
        G_FromUser = tbxSMTPUSER.Text.Trim
        'パスワード
        G_FromPassword = tbxSMTPPASS.Text.Trim
        'メールアドレス
        G_FromMailAdr = tbxFROMMAILADR01.Text.Trim

        Return 0
    End Function

    Private Sub FrmMailBaseInfSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub FrmMailBaseInfSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = G_MyIcon
        '"画面センタリング"

        Call DoCenterForm(Me)

        '"言語切り替え"
        Call DoSwitchingLanguage()

        '"画面項目初期化"
        Call DoInitScreen()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim RtnCode As Integer

        'キーチェック
        RtnCode = DoGetScreenData()
        ' A nonzero code means a field was empty; the form stays open with focus on that field,
        ' and nothing is written or saved.
        If RtnCode <> 0 Then
            Exit Sub
        End If

        ' Runs only after DoGetScreenData has put the trimmed inputs and port index into the
        ' globals, so it sees the edited values.
        Call DoSaveMailBaseInf()

        Me.Close()

    End Sub

    'Language switch
    Private Sub DoSwitchingLanguage()
        'Language:Return
        If G_Language = 0 Then
            Exit Sub
        End If

        'Language:Other
        Loc_SMTPPort01 = "Auto"
        Loc_SMTPPort02 = "587(with TLS)"
        Loc_SMTPPort03 = "465(with SSL)"
        Loc_SMTPPort04 = "587(without SSL)"

        Loc_MSG01 = "Please insert the correct SMTP server."
        Loc_MSG02 = "Please enter the correct account name."
        Loc_MSG03 = "Please enter the correct password."
        Loc_MSG04 = "Please enter the correct sender's mail address."

        Me.Text = "Mail Configuration"
        lbl01.Text = "SMTP Port"
        lbl02.Text = "SMTP Host"
        lbl03.Text = "User ID"
        lbl04.Text = "Password"
        lbl05.Text = "Mail Address"
        btnCancel.Text = "Exit"
        btnOK.Text = "OK"

    End Sub

End Class
