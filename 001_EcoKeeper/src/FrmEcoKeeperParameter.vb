' Lets an operator view and edit the lower and upper frequency limits for two EcoKeeper units,
' then queue them as one FINS write command. On load every parameter slot is cleared, the stored
' values are read from the ini file, copied aside for comparison, and shown in four text boxes. On
' submit the fields are normalised and range-checked, read back into the shared parameter array
' and joined into one string. That string is compared with the copy and, after confirmation,
' written to the ini file and queued with checksum and terminator. The form then closes through
' DoSubmit.
Option Explicit On
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Principal
Public Class FrmEcoKeeperParameter
    ''' <summary>
    ''' Holds every parameter slot joined in order, built by DoGetScreen; CmdSubmit uses it as the
    ''' data of the write command, so DoGetScreen must run first.
    ''' </summary>
    Private Loc_sParameter As String

    Public G_BaseDataPassword As String = "1234"
    Public G_ParaDataPassword As String = "5678"

    ''' <summary>
    ''' C_ONOFF_OF is used on load so each slot starts as a four-digit value before the ini values
    ''' are read over it.
    ''' </summary>
    Private Const C_ONOFF_ON As String = "0001"
    Private Const C_ONOFF_OF As String = "0000"

    Private Loc_MSG_ECOKEEPER_PARASET_01 As String = "パラメータの変更があります。"                         '[パラメータの変更があります。]
    Private Loc_MSG_ECOKEEPER_PARASET_02 As String = "パラメータの変更はありません。"                         '[パラメータの変更はありません。]
    Private Loc_MSG_ECOKEEPER_PARASET_03 As String = "EcoKeeoerへのパラメータセットを行いますか。"                           '[パラメータセットを行いますか。]
    Private Loc_MSG_ECOKEEPER_PARASET_04 As String = ""
    Private Loc_MSG_ECOKEEPER_PARASET_05 As String = ""
    Private Loc_MSG_ECOKEEPER_PARASET_06 As String = ""
    Private Loc_MSG_ECOKEEPER_PARASET_07 As String = ""
    Private Loc_MSG_ECOKEEPER_PARASET_ERR01 As String = "入力データが間違っています"                        '[入力データが間違っています]
    Private Loc_MSG_ECOKEEPER_PARASET_ERR02 As String = "号機No.が間違っています。"                        '[号機No.が間違っています。]
    Private Loc_MSG_ECOKEEPER_PARASET_ERR03 As String = ""
    Private Loc_MSG_ECOKEEPER_PARASET_ERR04 As String = ""

    ''' <summary>
    ''' The order matters: the temporary copy must be taken after the ini read so it matches what is
    ''' shown, and DoTextInit reads the array only after both.
    ''' </summary>
    Private Sub DoInitScreen()

        'iniファイルから設定値を取り込み
        DoGetINIFile_ECOKEEPERSETVALUE()

        '一時的にパラメータを保存
        DoSaveEcoKeeperParameterTemporary()


        '画面に、パラメータを反映
        DoTextInit()

    End Sub
    Private Sub DoTextInit()

        Dim tmpVal1 As Double
        Dim tmpVal2 As Double
        Dim tmpVal3 As Double
        Dim tmpVal4 As Double

        ' Unit No.1 uses slots 1 and 2, and unit No.2 uses slots 11 and 12. The slots hold the
        ' command form (tenths in four digits, as sent and as EcoKeeperSetVal.ini keeps them).
        tmpVal1 = Val(G_EcoKeeperParameter(1)) / 10
        tmpVal2 = Val(G_EcoKeeperParameter(2)) / 10
        tmpVal3 = Val(G_EcoKeeperParameter(11)) / 10
        tmpVal4 = Val(G_EcoKeeperParameter(12)) / 10

        ' Shown with one decimal, for example "0500" is shown as "50.0".
        txtItem01.Text = tmpVal1.ToString("0.0")
        txtItem02.Text = tmpVal2.ToString("0.0")
        txtItem03.Text = tmpVal3.ToString("0.0")
        txtItem04.Text = tmpVal4.ToString("0.0")

    End Sub
    Private Sub DoGetScreen()
        Dim BufVal As String
        Dim buf As String
        Dim ii As Integer

        '文字列として取り出し
        '実数部に変換
        G_EcoKeeperParameter(1) = DoRetStrValEcoKeeperCmd(Trim(txtItem01.Text))         '最低周波数下限
        G_EcoKeeperParameter(2) = DoRetStrValEcoKeeperCmd(Trim(txtItem02.Text))         '最高周波数上限
        G_EcoKeeperParameter(11) = DoRetStrValEcoKeeperCmd(Trim(txtItem03.Text))         '最低周波数下限 NO2
        G_EcoKeeperParameter(12) = DoRetStrValEcoKeeperCmd(Trim(txtItem04.Text))         '最高周波数上限 NO2


        buf = ""
        ' Slots are joined with no separator, so each must already have the fixed width of the
        ' command form; 16 slots of four characters give a 64-character string.
        For ii = 1 To GC_ECOKEEPER_PARA_CNT
            buf = buf & G_EcoKeeperParameter(ii)
        Next
        Loc_sParameter = buf

    End Sub

    ''' <summary>
    ''' Returns 1 at the first slot that differs from the copy taken on load, or 0 if none do; slots
    ''' not shown on screen are compared too. The caller uses the result only to pick the message,
    ''' not to decide whether to send.
    ''' </summary>
    Private Function DoChangeCheck() As Integer
        Dim ii As Integer
        For ii = 1 To GC_ECOKEEPER_PARA_CNT
            ' Both hold the command form; compared as numbers through Val, so text that differs
            ' only in format, such as "0100" and "100", is not counted as a change.
            If Val(G_EcoKeeperParameter(ii)) <> Val(G_EcoKeeperParameterSaveTemp(ii)) Then Return 1
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Each field is first rewritten in place by DoRetStrValEcoKeeper, then checked against 0 to
    ''' 999.9. The first field out of range takes focus and its negative code is returned; the
    ''' caller only tests for nonzero. For example "1000" fails, while text that Val cannot read
    ''' gives 0 and passes.
    ''' </summary>
    Private Function DoTextCheck() As Integer
        Dim BufVal As Double
        Dim BufText As String

        txtItem01.Text = DoRetStrValEcoKeeper(txtItem01.Text)       '最低周波数下限
        txtItem02.Text = DoRetStrValEcoKeeper(txtItem02.Text)       '最高周波数上限
        txtItem03.Text = DoRetStrValEcoKeeper(txtItem03.Text)       '最低周波数下限 NO2
        txtItem04.Text = DoRetStrValEcoKeeper(txtItem04.Text)       '最高周波数上限 NO2


        BufVal = Val(txtItem01.Text)
        If BufVal < 0 Or BufVal > 999.9 Then
            txtItem01.Focus()
            Return -1
        End If
        BufVal = Val(txtItem02.Text)
        If BufVal < 0 Or BufVal > 999.9 Then
            txtItem02.Focus()
            Return -2
        End If

        BufVal = Val(txtItem03.Text)
        If BufVal < 0 Or BufVal > 999.9 Then
            txtItem03.Focus()
            Return -4
        End If
        BufVal = Val(txtItem04.Text)
        If BufVal < 0 Or BufVal > 999.9 Then
            txtItem04.Focus()
            Return -5
        End If


        Return 0
    End Function

    Private Sub FrmEcoKeeperParameter_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            txtItem01.Focus()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub FrmEcoKeeperParameter_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        KSPWrite_Master_Log(G_MyLOGLevelNow, "EcoKeeperParameter Update End")

    End Sub

    Private Sub FrmEcoKeeperParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ii As Integer

        ' Only a pending value of 2 is cleared; any other value of the status request flag is left
        ' as it is.
        If (G_EcoKeeperStatusReqFlg = 2) Then G_EcoKeeperStatusReqFlg = 0 '指定していたらクリアする

        Me.Icon = G_MyIcon
        Me.BackColor = G_bBackColor

        ' Clearing runs before DoInitScreen, so the ini values and the saved copy are taken over a
        ' known starting state.
        For ii = 1 To GC_ECOKEEPER_PARA_CNT
            G_EcoKeeperParameter(ii) = C_ONOFF_OF
        Next
        DoInitScreen()
        DoSwitchingLanguage()


        KSPWrite_Master_Log(G_MyLOGLevelNow, "EcoKeeperParameter Update Start")


    End Sub


    Private Sub txtItem01_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DoTextBoxGotFocus(txtItem01)
    End Sub

    Private Sub txtItem01_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DoTextBoxLostFocus(txtItem01)
    End Sub

    Private Sub txtItem02_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DoTextBoxGotFocus(txtItem02)
    End Sub

    Private Sub txtItem02_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DoTextBoxLostFocus(txtItem02)
    End Sub

    Private Sub txtItem04_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DoTextBoxGotFocus(txtItem03)
    End Sub

    Private Sub txtItem04_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DoTextBoxLostFocus(txtItem03)
    End Sub

    Private Sub txtItem05_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DoTextBoxGotFocus(txtItem04)
    End Sub

    Private Sub txtItem05_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DoTextBoxLostFocus(txtItem04)
    End Sub
    ''' <summary>
    ''' Focused fields turn orange and return to white on leaving, so the field being edited stands
    ''' out.
    ''' </summary>
    Private Sub DoTextBoxGotFocus(ByRef tbx As TextBox)
        tbx.BackColor = Color.Orange
    End Sub
    Private Sub DoTextBoxLostFocus(ByRef tbx As TextBox)
        tbx.BackColor = Color.White
    End Sub

    Private Sub DoCmbBoxGotFocus(ByRef tbx As ComboBox)
        tbx.BackColor = Color.Orange
    End Sub
    Private Sub DoCmbBoxLostFocus(ByRef tbx As ComboBox)
        tbx.BackColor = Color.White
    End Sub


    Private Sub CmdSubmit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSubmit.Click
        Dim ii As Integer
        Dim retVal As Integer
        Dim iMsgBoxResult As Integer

        Dim tmpGenerateMsg As String

        Dim tmpFINS As String
        Dim tmpFINS_Sum As String

        Dim tmpStartAddress As Integer  '出力開始メモリエリアコード
        Dim tmpVariableLen As Integer   '出力データ内容エリア
        Dim tmpCH As Integer            '出力対象チャネル


        'データチェック画面の有効チェック
        retVal = DoTextCheck()
        ' A failed check exits before the button is disabled, leaving the form open for
        ' correction.
        If retVal <> 0 Then
            MsgBox(Loc_MSG_ECOKEEPER_PARASET_ERR01, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If


        '変更のあったパラメータのチェック
        CmdSubmit.Enabled = False


        DoGetScreen()
        retVal = DoChangeCheck()

        If retVal Then
            tmpGenerateMsg = Loc_MSG_ECOKEEPER_PARASET_01               '[パラメータの変更があります。]
        Else
            tmpGenerateMsg = Loc_MSG_ECOKEEPER_PARASET_02               '[パラメータの変更はありません。]
        End If
        tmpGenerateMsg = tmpGenerateMsg & vbCrLf & Loc_MSG_ECOKEEPER_PARASET_03 '[パラメータセットを行いますか。]


        'YESNO メッセージボックス表示
        iMsgBoxResult = MsgBox(tmpGenerateMsg, MsgBoxStyle.YesNo, Me.Text)
        ' On No nothing is written to the ini file or queued, but DoSubmit below still runs and
        ' closes the form.
        If iMsgBoxResult = vbYes Then

            '0は含まない
            tmpCH = Convert.ToInt32(Val(G_GOUKINumber(G_CH)))
            If G_GOUKINumber(G_CH) = "" Or tmpCH < 1 Or tmpCH > 99 Then
                MsgBox(Loc_MSG_ECOKEEPER_PARASET_ERR02, MsgBoxStyle.OkOnly, Me.Text)              '[号機No.が間違っています。]
                CmdSubmit.Enabled = True
                Exit Sub
            End If


            ' The start address and count tell the command where the joined slots go and how many
            ' there are.
            tmpStartAddress = GC_ECOKEEPER_PARA_STA
            ' The count matches the 16 slots joined in DoGetScreen.
            tmpVariableLen = GC_ECOKEEPER_PARA_CNT

            Dim tmpData As String

            '9999形式に信号変換
            tmpData = Loc_sParameter


            'iniファイルへの書き出し
            DoSetINIFile_ECOKEEPERSETVALUE()


            tmpFINS = DoMakeFINS_WriteVar82(tmpCH, tmpStartAddress, tmpVariableLen, tmpData)


            ' The checksum covers the frame built so far; the terminator is appended after it and
            ' is not included.
            tmpFINS_Sum = Do_Checksum(1, tmpFINS)
            tmpFINS = tmpFINS & tmpFINS_Sum & G_CMODE_Terminator

            'キューを根こそぎ消去してから実行
            DoSetQueueEcoKeeperPara_CheckMax(tmpFINS)

            ' The complete frame, checksum and terminator included, is logged as sent to the
            ' queue.
            KSPWrite_Master_Log(G_MyLOGLevelNow, tmpFINS)


        End If

        CmdSubmit.Enabled = True


        ' Runs whether the answer was Yes or No; only the two error exits above skip it.
        DoSubmit()

    End Sub
    Private Sub CmdExit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        DoExitForm()
    End Sub

    Private Sub DoSubmit()

        DoWriteEcoKeeperParameter()
        Me.Close()

    End Sub
    Private Sub DoExitForm()
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()

        ' With language 0 the designer texts stay; otherwise the second unit's labels reuse the
        ' same texts as the first unit's.
        If G_Language = 0 Then
            Exit Sub
        End If

        Me.Text = G_MSG_ECOKEEPERSET_TITLE
        lblTitle.Text = G_MSG_ECOKEEPERSET_TITLE
        lblItem01.Text = G_MSG_ECOKEEPERSET_01
        lblItem02.Text = G_MSG_ECOKEEPERSET_02


        lblItem04.Text = G_MSG_ECOKEEPERSET_01
        lblItem05.Text = G_MSG_ECOKEEPERSET_02

        CmdExit.Text = G_MSG_FORM_BTN02
        CmdSubmit.Text = G_MSG_FORM_BTN01

    End Sub
End Class
