' Lets the operator write one value to a data register of a numbered power meter by queuing a
' write command. On load the combo box gets a free-address entry at index 0 and three template
' entries, and the meter, address and value boxes are filled from the form's fields. On the write
' button, DoGetScreen checks the screen and copies it into those fields, and DoConfirmMsg asks for
' confirmation. Only then is the value converted, a command built from meter number, address, word
' count and value, and queued. The form closes after each queued write.
Option Strict Off
Option Explicit On

Public Class FrmEcoPowerMeterOpe
    ''' <summary>
    ''' Meter number used in the command and shown as two digits; starts at 1 and is replaced only
    ''' by an entry that passed validation.
    ''' </summary>
    Private Loc_PowerMeterNo As Integer = 1
    'メモリの状態
    Private Const C_NUM_DATAREG As Integer = 10
    ''' <summary>
    ''' Declared with upper bound C_NUM_DATAREG, so it has 11 slots, 0 to 10; DoInitScreen fills
    ''' only 0 to 3 and blanks the rest.
    ''' </summary>
    Private Loc_DataRegister(C_NUM_DATAREG) As String
    ''' <summary>
    ''' Highest used index of Loc_DataRegister, not a count: 3 means four combo items, 0 to 3.
    ''' </summary>
    Private Loc_NumDataRegister As Integer = 0
    ''' <summary>
    ''' Combo index restored by DoInitScreen; 0 means the address is typed, 1 or more means it is
    ''' parsed from the template text. The default 1 selects the first template.
    ''' </summary>
    Private Loc_SelectedIxDataRegister As Integer = 1
    ''' <summary>
    ''' Address and value stay 0 until a write passes validation; 0 or less is shown as an empty
    ''' box.
    ''' </summary>
    Private Loc_DataRegisterAdr As Integer = 0
    Private Loc_DataRegisterVal As Integer = 0
    ''' <summary>
    ''' Number of words to write; DoGetScreen resets it to 1 and then takes it from the template
    ''' text.
    ''' </summary>
    Private Loc_NumRegWrite As Integer = 1
    '******************************************************
    '機能   :レジスタの個数を戻します、(レジスタ,1)
    '入力   :str 例 (レジスタ,1)
    '出力   :なし
    '戻り値 :レジスタの個数
    '機能説明 :
    '備考   :
    '******************************************************
    Private Function DoRetNumWordOnly(ByVal sDataRegStr As String) As Integer
        Dim iRet As Integer
        Dim nWK As Integer
        DoRetNumWordOnly = 1
        ' Only the single character right after the first '(' is read, so the result lies between
        ' 0 and 9, and a non-digit there gives 0 through Val. Example: "R(2,..." returns 2, while
        ' "IRB(0178),1" returns 0, which the write handler raises to 1.
        iRet = sDataRegStr.IndexOf("(")
        ' Text with no '(', or with nothing after it, falls back to 1.
        If iRet < 0 Then
            DoRetNumWordOnly = 1
            Exit Function
        End If
        iRet += 1
        If iRet >= sDataRegStr.Length Then
            DoRetNumWordOnly = 1
            Exit Function
        End If
        nWK = Val(sDataRegStr.Substring(iRet, 1))
        DoRetNumWordOnly = nWK
    End Function

    '******************************************************
    '機能   :レジスタのアドレス部を戻します、IRB(アドレス)
    '入力   :sDataRegStr 例 IRB(0178),1
    '出力   :なし
    '戻り値 :正常:アドレス、-1:その他
    '機能説明 :
    '備考   :
    '******************************************************
    Private Function DoRetDataRegAdrOnly(ByVal sDataRegStr As String) As Integer
        Dim sWK As String
        Dim nWK As Integer
        DoRetDataRegAdrOnly = -1
        If sDataRegStr.Length < 2 Then
            DoRetDataRegAdrOnly = -1
            Exit Function
        End If
        'データレジスタのアドレス部
        sWK = ""
        ' Only the leading run of digit characters is collected, and the first non-digit ends the
        ' scan. Text that starts with a letter therefore yields an empty run and -1; "0178,..."
        ' yields "0178".
        For i As Integer = 1 To sDataRegStr.Length
            If sDataRegStr.Substring(i - 1, 1) < "0" Then
                Exit For
            End If
            If sDataRegStr.Substring(i - 1, 1) > "9" Then
                Exit For
            End If
            sWK = sWK + sDataRegStr.Substring(i - 1, 1)
        Next i
        ' At least two digits are required, so a one-digit address such as "5," is rejected.
        If sWK.Length < 2 Then
            DoRetDataRegAdrOnly = -1
            Exit Function
        End If
        ' Val drops leading zeros, so "0178" becomes 178; "00" becomes 0 and is rejected below.
        nWK = Val(sWK)
        If nWK < 1 Then
            DoRetDataRegAdrOnly = -1
            Exit Function
        End If
        DoRetDataRegAdrOnly = nWK
    End Function

    '******************************************************
    '機能   :初期状態に
    '入力   :なし
    '出力   :なし
    '戻り値 :なし
    '機能説明 :
    '備考   :
    '******************************************************
    Private Sub DoInitScreen()
        Dim i As Integer
        txtDataRegisterAdr.BackColor = G_bBackColor
        txtPMMsNo.Text = Loc_PowerMeterNo.ToString("00")
        'データレジスタ
        Loc_NumDataRegister = 0
        For i = 1 To C_NUM_DATAREG
            Loc_DataRegister(i) = ""
        Next i
        ' Index 0 is the free-address entry with fixed text; indexes 1 to 3 come from message
        ' constants, so the templates follow those constants.
        i = 0
        Loc_DataRegister(i) = "アドレス指定"
        i += 1
        Loc_DataRegister(i) = G_MSG_EPMOPE_06
        i += 1
        Loc_DataRegister(i) = G_MSG_EPMOPE_07
        i += 1
        Loc_DataRegister(i) = G_MSG_EPMOPE_08
        Loc_NumDataRegister = i
        cmbDataRegister.Items.Clear()
        For i = 0 To Loc_NumDataRegister
            cmbDataRegister.Items.Add(Loc_DataRegister(i))
        Next i
        'テンプレートで初期値をセット
        cmbDataRegister.SelectedIndex = Loc_SelectedIxDataRegister
        ' DoEcoPowerMeterNo writes into txtDataRegister, and DoDispDataRegisterVal then replaces
        ' that text, so the value box ends up showing the stored value.
        DoEcoPowerMeterNo()
        DoDispDataRegisterAdr()
        DoDispDataRegisterVal()
    End Sub

    '******************************************************
    '機能   :EcoPowerMeter番号をセットします
    '入力   :なし
    '出力   :なし
    '戻り値 :なし
    '機能説明 :
    '備考   :
    '******************************************************
    Private Sub DoEcoPowerMeterNo()
        ' Numbers outside 0 to 99 are reset to 0, so the two-digit format always holds.
        If Loc_PowerMeterNo < 0 Or Loc_PowerMeterNo > 99 Then
            Loc_PowerMeterNo = 0
        End If
        If Loc_PowerMeterNo <= 0 Then
            txtDataRegister.Text = Loc_PowerMeterNo.ToString("00")
        Else
            txtDataRegister.Text = Loc_PowerMeterNo.ToString("00")
        End If

    End Sub

    '******************************************************
    '機能   :データレジスタ値をセットします
    '入力   :なし
    '出力   :なし
    '戻り値 :なし
    '機能説明 :
    '備考   :
    '******************************************************
    Private Sub DoDispDataRegisterVal()
        If Loc_DataRegisterVal <= 0 Then
            txtDataRegister.Text = ""
        Else
            txtDataRegister.Text = Loc_DataRegisterVal.ToString()
        End If
    End Sub

    '******************************************************
    '機能   :データレジスタアドレスをセットします
    '入力   :なし
    '出力   :なし
    '戻り値 :なし
    '機能説明 :
    '備考   :
    '******************************************************
    Private Sub DoDispDataRegisterAdr()
        If Loc_DataRegisterAdr <= 0 Then
            txtDataRegisterAdr.Text = ""
        Else
            txtDataRegisterAdr.Text = Loc_DataRegisterAdr.ToString()
        End If
    End Sub

    '******************************************************
    '機能   :画面の値を取得します、すべてOKなら変数に保存します
    '入力   :なし
    '出力   :なし
    '戻り値 :0:正常、-1:入力エラー
    '機能説明 :
    '備考   :
    '******************************************************
    Private Function DoGetScreen() As Integer
        Dim iPMNo As Integer
        Dim iDataRegisterAdr As Integer
        Dim iDataRegisterVal As Integer
        Dim sSelectedDataRegister As String 'データレジスタのテキスト

        ' Reset first, so a failed validation leaves the default count of 1.
        Loc_NumRegWrite = 1
        'データレジスタテキストの中に設定値とアドレスがあるとき
        sSelectedDataRegister = cmbDataRegister.Text.Trim()
        ' Trimmed combo text shorter than five characters is treated as no selection.
        If sSelectedDataRegister.Length < 5 Then
            DoErrMsg00()
            cmbDataRegister.Focus()
            DoGetScreen = -1
            Exit Function
        End If
        ' Val reads the leading number and ignores the rest ("12a" gives 12); a number outside the
        ' Integer range raises an OverflowException on assignment instead of reaching the check.
        iPMNo = Val(txtPMMsNo.Text.Trim)
        If iPMNo < 1 Then
            DoErrMsg00()
            txtPMMsNo.Focus()
            DoGetScreen = -1
            Exit Function
        End If


        'アドレスは特殊な場合も想定してtextboxから取得
        iDataRegisterAdr = Val(txtDataRegisterAdr.Text.Trim)
        'データレジスタのアドレス
        'SelectedItem=0:アドレス指定、0以外:テンプレートからアドレス取得
        Loc_SelectedIxDataRegister = cmbDataRegister.SelectedIndex
        If Loc_SelectedIxDataRegister >= 1 Then
            ' For a template entry the typed address is discarded and replaced by the parse
            ' result, which is -1 unless the template text starts with two or more digits.
            iDataRegisterAdr = DoRetDataRegAdrOnly(sSelectedDataRegister)
        End If
        If iDataRegisterAdr < 1 Then
            DoErrMsg00()
            txtDataRegisterAdr.Focus()
            DoGetScreen = -1
            Exit Function
        End If
        txtDataRegister.Text = txtDataRegister.Text.Trim
        If txtDataRegister.Text = "" Then
            DoErrMsg00()
            txtDataRegister.Focus()
            DoGetScreen = -1
            Exit Function
        End If
        iDataRegisterVal = Val(txtDataRegister.Text.Trim)

        '変数に保存する
        Loc_PowerMeterNo = iPMNo
        Loc_DataRegisterAdr = iDataRegisterAdr
        Loc_DataRegisterVal = iDataRegisterVal
        DoDispDataRegisterAdr()
        DoDispDataRegisterVal()
        'IRB(アドレス),1
        Loc_NumRegWrite = DoRetNumWordOnly(sSelectedDataRegister)
        DoGetScreen = 0
        Exit Function
    End Function

    '******************************************************
    '機能   :エラーメッセージの出力
    '入力   :なし
    '出力   :なし
    '戻り値 :なし
    '機能説明 :
    '備考   :
    '******************************************************
    Private Sub DoErrMsg00()
        ' The form caption is used as the box title, so the title follows DoSwitchingLanguage.
        MsgBox(G_MSG_COMMON_INPUTNG, vbOKOnly + vbCritical, Text)
    End Sub

    '******************************************************
    '機能   :書込み前の確認メッセージ
    '入力   :なし
    '出力   :なし
    '戻り値 :vbYes=6, vbNo=7
    '機能説明 :
    '備考   :
    '******************************************************
    Private Function DoConfirmMsg() As Integer
        Dim sMsg As String
        sMsg = G_MSG_EPMOPE_05
        ' Lists the same fields the command is built from, so the operator confirms exactly what
        ' will be queued.
        sMsg &= vbNewLine & "EQUIPT NO=" & Loc_PowerMeterNo.ToString
        sMsg &= vbNewLine & "REGISTER ADR=" & Loc_DataRegisterAdr.ToString
        sMsg &= vbNewLine & "NUMBER OF WORDS=" & Loc_NumRegWrite.ToString
        sMsg &= vbNewLine & "DATA(DECIMAL)=" & Loc_DataRegisterVal.ToString
        DoConfirmMsg = MsgBox(sMsg, vbYesNo + vbCritical + vbQuestion, Text)
    End Function
    '******************************************************
    '機能   :フォームを開いた時の処理
    '入力   :なし
    '出力   :なし
    '戻り値 :なし
    '機能説明 :
    '備考   :
    '******************************************************
    Private Sub FrmEcoPowerMeterOpe_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Icon = G_MyIcon
        BackColor = G_bBackColor
        'フォームの位置を中央に設定
        KSPCenterForm(Me)
        'テンプレートのセット
        DoInitScreen()
        ' Runs after DoInitScreen, so the title, labels and buttons get their language text, while
        ' the combo items were already taken from message constants.
        DoSwitchingLanguage()
    End Sub

    Private Sub tmrWaitResult_Tick(sender As Object, e As EventArgs) Handles tmrWaitResult.Tick
        ' Disabling on the first tick makes the timer fire once each time it is enabled.
        tmrWaitResult.Enabled = False
    End Sub

    '******************************************************
    '機能   :フォームを閉じるボタン押下時の処理
    '入力   :なし
    '出力   :なし
    '戻り値 :なし
    '機能説明 :
    '備考   :
    '******************************************************
    Private Sub CmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdExit.Click
        Me.Close()
    End Sub
    Private Sub btnStartWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStartWrite.Click
        Dim iRet As Integer
        Dim sMsg As String
        Dim sDataRegisterVal As String

        iRet = DoGetScreen()
        If iRet < 0 Then
            Exit Sub
        End If
        iRet = DoConfirmMsg()
        If iRet <> vbYes Then
            Exit Sub
        End If
        ' Both buttons are disabled while the command is built and queued, so neither a second
        ' write nor closing can start in between.
        DoEnableDisable(False)

        'OKならキューに書込データをAddします
        sDataRegisterVal = DoRetEPMVal_2WORD(Loc_DataRegisterVal)
        ' A count below 1, such as the 0 parsed from "IRB(0178),1", is raised to 1, so the command
        ' always names at least one word.
        If Loc_NumRegWrite < 1 Then
            Loc_NumRegWrite = 1
        End If
        Dim sData As String = DoMEWTOCOL_MakeCMD_WD(Loc_PowerMeterNo, Loc_DataRegisterAdr, Loc_NumRegWrite, sDataRegisterVal)
        ' The write is only queued here; this handler does not wait for a reply from the meter.
        DoSetQueuePOWERMETERPARA_CheckMax(sData)

        DoEnableDisable(True)

        sMsg = G_MSG_EPMOPE_10
        MsgBox(sMsg, vbOKOnly + vbInformation, Text)
        '整合性を失うので
        Me.Close()
    End Sub

    Private Sub DoEnableDisable(ByVal bOnOff As Boolean)
        btnStartWrite.Enabled = bOnOff
        CmdExit.Enabled = bOnOff
    End Sub
    '******************************************************
    '機能   :多言語対応
    '入力   :なし
    '出力   :なし
    '戻り値 :なし
    '機能説明 :
    '備考   :
    '******************************************************
    Private Sub DoSwitchingLanguage()
        ' Language 0 keeps the designer texts; any other value replaces them with message
        ' constants.
        If G_Language = 0 Then
            Exit Sub
        End If

        Text = G_MSG_EPMOPE_TITLE
        lblItem01.Text = G_MSG_EPMOPE_01
        lblItem02.Text = G_MSG_EPMOPE_02

        CmdExit.Text = G_MSG_FORM_BTN02
        btnStartWrite.Text = G_MSG_FORM_BTN01
    End Sub
End Class
