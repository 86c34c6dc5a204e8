' Edits three demand alarm thresholds and their colors, working from the shared global settings.
' On load, the globals are shown in the text boxes and color labels, and the colors are copied
' into this form's own fields. The color buttons change only those fields. Submit writes the
' parsed thresholds and the chosen colors back to the globals, saves them, reinitializes and
' closes. Exit closes without touching the globals, so color and text edits are dropped.
Option Explicit On
Imports System

Public Class FrmDemAlmSetting

    ''' <summary>
    ''' Working copies of the alarm colors, filled by DoColInit and changed by DoSetColor; they
    ''' reach the globals only in DoSubmit.
    ''' </summary>
    Public My_DemAlmColor1 As Color
    Public My_DemAlmColor2 As Color
    Public My_DemAlmColor3 As Color

    Private Sub FrmDemAlmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ショートカット作成後の参照アイコンの生成
        Me.Icon = G_MyIcon
        '背景色読込
        Me.BackColor = G_bBackColor

        'デマンドアラーム設定の初期化
        Call DoFormInit()
    End Sub
    Private Sub CmdSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSubmit.Click
        Call DoSubmit()
    End Sub
    Private Sub CmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Call DoExitForm()
    End Sub
    Private Sub BtnColSet1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnColSet1.Click
        ' The field is passed ByRef, so when DoSetColor assigns Col it updates My_DemAlmColor1
        ' itself, not a copy.
        Call DoSetColor(Me.lblColor1, My_DemAlmColor1)
    End Sub
    Private Sub BtnColSet2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnColSet2.Click
        Call DoSetColor(Me.lblColor2, My_DemAlmColor2)
    End Sub
    Private Sub BtnColSet3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnColSet3.Click
        Call DoSetColor(Me.lblColor3, My_DemAlmColor3)
    End Sub
    Private Sub txtItem01_GotFocus(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtItem01.GotFocus
        Call DoTextBoxGotFocus(Me.txtItem01)
    End Sub
    Private Sub txtItem01_LostFocus(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtItem01.LostFocus
        Call DoTextBoxLostFocus(Me.txtItem01)
    End Sub
    Private Sub txtItem02_GotFocus(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtItem02.GotFocus
        Call DoTextBoxGotFocus(Me.txtItem02)
    End Sub
    Private Sub txtItem02_LostFocus(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtItem02.LostFocus
        Call DoTextBoxLostFocus(Me.txtItem02)
    End Sub
    Private Sub txtItem03_GotFocus(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtItem03.GotFocus
        Call DoTextBoxGotFocus(Me.txtItem03)
    End Sub
    Private Sub txtItem03_LostFocus(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtItem03.LostFocus
        Call DoTextBoxLostFocus(Me.txtItem03)
    End Sub

    Private Sub DoSubmit()

        'デマンド設定を更新
        G_DemAlm1 = Val(txtItem01.Text)
        G_DemAlm2 = Val(txtItem02.Text)
        G_DemAlm3 = Val(txtItem03.Text)

        G_DemAlmColor1 = My_DemAlmColor1
        G_DemAlmColor2 = My_DemAlmColor2
        G_DemAlmColor3 = My_DemAlmColor3

        ' Both calls below take no arguments, so the thresholds and colors must already be in the
        ' globals before they run.
        Call DoSetDemAlmSetting() 'DBにインスタンス書込み

        'デマンドアラーム設定の再初期化
        Call DoInitDemAlmSetting()

        'フォームクローズ
        Me.Close()
    End Sub

    Private Sub DoExitForm()
        'フォームクローズ
        Me.Close()
    End Sub

    Private Sub DoFormInit()
        'デマンドアラーム設定の初期化
        Call DoInitDemAlmSetting()

        '現在設定の表示
        Call DoLabelInit()
        Call DoTextInit()
        Call DoColInit()
    End Sub

    Private Sub DoColInit()
        ' Seeding the working fields from the globals means a dialog cancelled on an untouched row
        ' still leaves its current color to be written back on submit.
        My_DemAlmColor1 = G_DemAlmColor1
        My_DemAlmColor2 = G_DemAlmColor2
        My_DemAlmColor3 = G_DemAlmColor3

        lblColor1.BackColor = My_DemAlmColor1
        lblColor2.BackColor = My_DemAlmColor2
        lblColor3.BackColor = My_DemAlmColor3
    End Sub

    Private Sub DoLabelInit()
        Me.lblTitle.ForeColor = G_bStringColor
        Me.lblItem01.ForeColor = G_bStringColor
        Me.lblItem02.ForeColor = G_bStringColor
        Me.lblItem03.ForeColor = G_bStringColor
        Me.lblItem01s.ForeColor = G_bStringColor
        Me.lblItem02s.ForeColor = G_bStringColor
        Me.lblItem03s.ForeColor = G_bStringColor
    End Sub

    Private Sub DoTextInit()
        Me.txtItem01.Text = G_DemAlm1.ToString
        Me.txtItem02.Text = G_DemAlm2.ToString
        Me.txtItem03.Text = G_DemAlm3.ToString
    End Sub

    Private Sub DoTextBoxGotFocus(ByRef tbx As TextBox)
        ' The focused box is shown orange and set back to white when it loses focus, so only one
        ' box is highlighted at a time.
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

    Private Sub DoSetColor(ByRef lb As Label, ByRef Col As System.Drawing.Color)
        ' Preloading the dialog with the current color opens it on that color; if the user
        ' cancels, Col and the label stay unchanged.
        Me.ColorDialog1.Color = Col
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'OKButtonが押されたとき
            Col = Me.ColorDialog1.Color
            lb.BackColor = Col
        End If
    End Sub

End Class
