''' <summary>
''' Lets the user send a test mail to the configured recipients. On load the form sets its icon,
''' centres itself, and switches its texts to English if needed. It then fills in the default title
''' and body and lists the non-blank addresses. The OK handler does the work in order:
''' DoGetScreenData checks the inputs and builds Loc_SendTo, the user confirms, a waiting message is
''' shown, DoSendTestMail runs, the result is reported, and the form closes. Loc_Msg is shared with
''' the blink timer: while it is non-empty, txtMsg blinks, and when it is empty, txtMsg is kept
''' hidden.
''' </summary>
Public Class FrmSendTestMail
    Private Loc_SendToCnt As Integer = 0        '送信先
    Private Loc_SendTo As String = ""           '送信先
    Private Loc_Title As String = ""            'タイトル
    Private Loc_MailBody As String = ""         '本文

    Private Const C_DEFAULT_TTILE As String = "【テストメール】"
    Private Const C_DEFAULT_HONBUN As String = "送信テストを行います。"

    ''' <summary>
    ''' These are variables rather than constants because DoSwitchingLanguage overwrites them with
    ''' English text before they are used.
    ''' </summary>
    Private Loc_Msg_01 As String = "テストメール送信中です、しばらくお待ちください。"
    Private Loc_Msg_02 As String = "テストメールの送信を行いますが、"
    Private Loc_Msg_03 As String = "よろしいでしょうか。"
    Private Loc_Msg_04 As String = "テスト送信が完了しました。"
    Private Loc_Msg_05 As String = "テスト送信が失敗しました。("
    Private Loc_Msg As String = ""

    '==============================================================================
    '処理名: 画面初期
    '機能: 
    '引数: 
    '戻値: 
    '備考:
    '==============================================================================
    Private Sub DoInitScreen()
        Dim I As Integer

        txtMailTitle.Text = C_DEFAULT_TTILE             'タイトル
        txtMailHONBUN.Text = C_DEFAULT_HONBUN           '本文

        ListBox1.Items.Clear()                                          '送信先一覧
        ' Only slots 1 to 8 of G_SendTo are read, and index 0 is ignored. Entries are trimmed, and
        ' blank or whitespace-only slots are skipped, so " a@b " is listed as "a@b".
        For I = 1 To 8
            If G_SendTo(I).Trim <> "" Then
                ListBox1.Items.Add(G_SendTo(I).Trim)
            End If
        Next I
        Loc_SendToCnt = ListBox1.Items.Count

    End Sub

    '==============================================================================
    '処理名: 入力項目収集
    '機能: 
    '引数: 
    '戻値:    0=OK , -1=NG
    '備考:
    '==============================================================================
    Private Function DoGetScreenData() As Integer
        '送信先
        Loc_SendToCnt = ListBox1.Items.Count            '送信先一覧
        ' Checks run in this order: recipients, title, body. The first failure shows a warning and
        ' returns -1, which stops btnOK_Click before anything is sent. Title and body failures
        ' also move focus to that field.
        If Loc_SendToCnt < 1 Then
            MsgBox("送信先が指定されておりません。", MsgBoxStyle.Exclamation, Me.Text)
            Return -1
        End If

        'タイトル
        Loc_Title = txtMailTitle.Text.Trim
        'メール本文
        Loc_MailBody = txtMailHONBUN.Text.Trim

        'タイトル
        If Loc_Title = "" Then
            MsgBox("メールタイトルが指定されておりません。", MsgBoxStyle.Exclamation, Me.Text)
            txtMailTitle.Focus()
            Return -1
        End If
        If Loc_MailBody = "" Then
            MsgBox("メール本文が指定されておりません。", MsgBoxStyle.Exclamation, Me.Text)
            txtMailHONBUN.Focus()
            Return -1
        End If

        'TO指定をしておく
        Loc_SendTo = DoRetMailSendTo()
        Return 0
    End Function

    Private Sub FrmSendTestMail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FrmSendTestMail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon                                              'Iconをセット
        Call DoCenterForm(Me)                                           '画面を中央に表示
        Call DoSwitchingLanguage()                                      '言語に対応した表示に変更する

        Call DoInitScreen()                                             '画面初期

        ' The blink timer runs from load, ticking every 700 ms, but it keeps txtMsg hidden until
        ' Loc_Msg is set during a send.
        txtMsg.Visible = False
        tmrBlink.Interval = 700
        tmrBlink.Enabled = True
        tmrOneTime.Enabled = False

    End Sub

    '==============================================================================
    '処理名: OKボタン
    '機能: 
    '引数: sender   : WinFormsオブジェクト
    '      e        : イベント
    '戻値:
    '備考:
    '==============================================================================
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim Ret As Integer
        Dim RetCode As String

        Ret = DoGetScreenData()                                             '入力項目収集
        If Ret <> 0 Then Exit Sub

        ' If the user answers anything other than OK, both buttons are re-enabled and nothing is
        ' sent.
        btnOK.Enabled = False                                             '送信ボタン 非アクティブ
        btnCancel.Enabled = False                                          '戻るボタン 非アクティブ

        Ret = MsgBox(Loc_Msg_02 + vbCrLf + Loc_Msg_03, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, Me.Text)  '本当に送信してもよいか
        If Ret <> vbOK Then
            btnOK.Enabled = True                                          '送信ボタン アクティブ
            btnCancel.Enabled = True                                      '戻るボタン アクティブ
            Exit Sub
        End If

        Loc_Msg = Loc_Msg_01
        txtMsg.Text = Loc_Msg
        txtMsg.Visible = True
        ' Refresh paints the waiting message at once, because the send call that follows runs on
        ' this same thread before the form would repaint by itself.
        txtMsg.Refresh()

        RetCode = DoSendTestMail(Loc_SendTo, Loc_Title, Loc_MailBody)       'メール送信

        ' Clearing Loc_Msg as well as stopping the timer makes sure any later tick still hides the
        ' message.
        tmrBlink.Enabled = False
        Loc_Msg = ""
        txtMsg.Visible = False
        btnCancel.Enabled = True
        btnOK.Enabled = True
        ' "0000" means success. Any other code is logged as an error and shown inside the failure
        ' text, for example "Test transmission failed. (" + code + ")". The form closes in either
        ' case.
        If RetCode = "0000" Then
            MsgBox(Loc_Msg_04, MsgBoxStyle.Information, Me.Text)
        Else
            KSPWrite_Logging(G_MyLOGLevelERR, 2, "ERR:frmSendTestMail.btnOK_Click:" + RetCode)
            MsgBox(Loc_Msg_05 + RetCode + ")", MsgBoxStyle.Information, Me.Text)    '送信テスト中にエラー発生しました。
        End If
        Me.Close()
    End Sub

    '==============================================================================
    '処理名: 閉じるボタン
    '機能: 
    '引数: sender   : WinFormsオブジェクト
    '      e        : イベント
    '戻値:
    '备考:
    '==============================================================================
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stops both timers, resets the message and buttons, and closes the form.
    ''' </summary>
    Private Sub tmrOneTime_Tick(sender As Object, e As EventArgs) Handles tmrOneTime.Tick
        tmrOneTime.Enabled = False
        tmrBlink.Enabled = False
        Loc_Msg = ""
        txtMsg.Visible = False
        btnCancel.Enabled = True
        btnOK.Enabled = True
        Me.Close()
    End Sub

    Private Sub tmrBlink_Tick(sender As Object, e As EventArgs) Handles tmrBlink.Tick
        ' An empty Loc_Msg forces the box hidden whatever its current state, so clearing Loc_Msg
        ' alone is enough to end the blinking.
        If Loc_Msg = "" Then
            txtMsg.Visible = False
            Exit Sub
        End If
        ' Toggling on each 700 ms tick gives one on/off cycle every 1.4 seconds.
        If txtMsg.Visible = True Then
            txtMsg.Visible = False
        Else
            txtMsg.Visible = True
        End If
    End Sub

    '==============================================================================
    '処理名: 言語変更
    '機能: 
    '引数: 
    '戻値: 
    '备考:
    '==============================================================================
    Private Sub DoSwitchingLanguage()
        ' Only 0 keeps the Japanese texts; any other value switches to English. The default title
        ' and body are not translated, because DoInitScreen sets them after this method runs.
        If G_Language = 0 Then Exit Sub                         '0=日本語

        Loc_Msg_01 = "Test mail is being sent, please wait for a while."
        Loc_Msg_02 = "I will send a test mail,"
        Loc_Msg_03 = "is this good ?"
        Loc_Msg_04 = "Test transmission is complete."
        Loc_Msg_05 = "Test transmission failed. ("

        Me.Text = "Send Test Mail"

        lbl01.Text = "Title"
        lbl02.Text = "Body"
        lbl03.Text = "Destination Address List"

        btnCancel.Text = "Exit"
        btnOK.Text = "Start"

    End Sub

End Class
