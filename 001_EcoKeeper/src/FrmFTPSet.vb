Public Class FrmFTPSet
    ''' <summary>
    ''' Schedule hour kept between loading into the screen and writing back to the global settings;
    ''' Loc_AutoMinu below does the same for the minute.
    ''' </summary>
    Dim Loc_AutoHour As Integer = 0
    Dim Loc_AutoMinu As Integer = 0

    Private Sub DoInitScreen()
        cmbFTPType.Items.Clear()
        cmbFTPType.Items.Add("FTP")
        cmbFTPType.SelectedIndex = 0
        cmbFTPType.Enabled = False

        If G_FTP_UseWinSCP = 0 Then
            chkUseWinSCP.Checked = False
        Else
            chkUseWinSCP.Checked = True
        End If
        chkUseWinSCP.Enabled = False

        txtHostName.Text = G_FTP_HostName
        txtUserID.Text = G_FTP_UserID
        txtPassword.Text = G_FTP_Password
        txtServerDir.Text = G_FTP_HostDir

        Loc_AutoHour = G_FTP_AutoHour
        Loc_AutoMinu = G_FTP_AutoMinu

        If G_FTP_AutoWithTime = 0 Then
            chkTimeAutoExe.Checked = False
        Else
            chkTimeAutoExe.Checked = True
        End If

        ' Stored values outside a valid clock time are shown as 0 rather than rejected, so a
        ' stored hour of 25 appears as 0.
        If Loc_AutoHour < 0 Or Loc_AutoHour > 23 Then : Loc_AutoHour = 0 : End If
        If Loc_AutoMinu < 0 Or Loc_AutoMinu > 59 Then : Loc_AutoMinu = 0 : End If

        txtHour.Text = Loc_AutoHour.ToString
        txtMinute.Text = Loc_AutoMinu.ToString

    End Sub

    Private Function DoGetScreenData() As Integer
        Dim wkserverdir As String

        ' Val reads the leading number (so "abc" gives 0 and is accepted). Clamping to -1..24
        ' keeps any bad entry outside 0..23 so the check below fails, and it prevents overflow
        ' when the Double is stored in an Integer. For example, "30" becomes 24 and is rejected.
        ' Implicit conversion rounds, so "7.6" is stored as 8.
        Loc_AutoHour = Math.Max(-1.0, Math.Min(Val(txtHour.Text.Trim), 24.0))
        Loc_AutoMinu = Math.Max(-1.0, Math.Min(Val(txtMinute.Text.Trim), 60.0))

        ' Every check runs before any global is written, so a failed check leaves the saved
        ' settings untouched and returns -1 with focus on the bad field.
        If Loc_AutoHour < 0 Or Loc_AutoHour > 23 Then
            Call DoDispErr1()
            txtHour.Focus()
            Return -1
        End If
        If Loc_AutoMinu < 0 Or Loc_AutoMinu > 59 Then
            Call DoDispErr1()
            txtMinute.Focus()
            Return -1
        End If

        wkserverdir = txtServerDir.Text.Trim

        ' A return of 0 from DoCheckHostDir is treated as valid. An empty directory is always
        ' accepted and replaced with the default value, which is also written back into the box.
        If DoCheckHostDir(wkserverdir) = 0 Or wkserverdir.Length < 1 Then
            If wkserverdir.Length < 1 Then
                wkserverdir = GC_FTP_HOSTDIR_DEFAULT
                txtServerDir.Text = wkserverdir
            End If
        Else
            DoDispErr1()
            txtServerDir.Focus()
            Return -1
        End If

        G_FTP_HostDir = wkserverdir

        ' Unlike the server directory, host name, user ID and password are stored untrimmed.
        G_FTP_HostName = txtHostName.Text
        G_FTP_UserID = txtUserID.Text
        G_FTP_Password = txtPassword.Text
        If chkUseWinSCP.Checked Then
            G_FTP_UseWinSCP = 1
        Else
            G_FTP_UseWinSCP = 0
        End If

        If chkTimeAutoExe.Checked Then
            G_FTP_AutoWithTime = 1
        Else
            G_FTP_AutoWithTime = 0
        End If

        G_FTP_AutoHour = Loc_AutoHour
        G_FTP_AutoMinu = Loc_AutoMinu

        Return 0

    End Function
    ''' <summary>
    ''' Shows one generic warning box, titled with the form's caption, for every validation failure.
    ''' </summary>
    Private Sub DoDispErr1()
        MsgBox("正しい値を入れてください。", MsgBoxStyle.Exclamation, Me.Text)
    End Sub

    ''' <summary>
    ''' Enter and Down simulate Tab to move focus forward, and Up simulates Shift+Tab to move back.
    ''' The server directory, hour and minute boxes are not wired to this handler.
    ''' </summary>
    Private Sub TextBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtUserID.KeyDown, txtHostName.KeyDown, txtPassword.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                SendKeys.Send("{TAB}")
            Case Keys.Up
                SendKeys.Send("+{TAB}")
            Case Keys.Escape
                Exit Sub
        End Select
    End Sub
    Private Sub TextBoxHankaku_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserID.KeyPress, txtHostName.KeyPress, txtPassword.KeyPress
        Dim Loc_KeyChar As Char

        Loc_KeyChar = fncCheckChrHankaku(e.KeyChar)
        ' fncCheckChrHankaku returning ChrW(0) marks the key as not allowed, and setting Handled
        ' suppresses that character.
        If Loc_KeyChar = ChrW(0) Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub
    ''' <summary>
    ''' F1–F4 and F10 are swallowed. F6 and F9 both act as Cancel.
    ''' </summary>
    Private Sub Form_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                e.Handled = True
            Case Keys.F2
                e.Handled = True
            Case Keys.F3
                e.Handled = True
            Case Keys.F4
                e.Handled = True
            Case Keys.F6
                btnCancel.PerformClick()
                e.Handled = True
            Case Keys.F9
                btnCancel.PerformClick()
                e.Handled = True
            Case Keys.F10
                e.Handled = True
        End Select
    End Sub
    Private Sub FrmFTPSet_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub FrmFTPSet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        ' The timer polls every 2000 ms and stays off until a test upload is requested.
        tmrCHECKFTP.Interval = 2000
        tmrCHECKFTP.Enabled = False

        ' The result stays 0 (not saved) unless OK or the test-upload button completes validation
        ' and saving.
        G_IF_SUBFORMRESULT = 0

        Call DoCenterForm(Me)
        ' 言語
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim wkRETC As Integer

        ' Nothing is saved and the form stays open when validation fails.
        wkRETC = DoGetScreenData()
        If wkRETC <> 0 Then Exit Sub

        Call DoSaveFTPInf()
        G_IF_SUBFORMRESULT = 1

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub tmrCHECKFTP_Tick(sender As System.Object, e As System.EventArgs) Handles tmrCHECKFTP.Tick
        ' Re-enables the test button once the request flag has been cleared back to 0.
        If G_FTP_RequestFlag = 0 Then
            btnTESTUpload.Enabled = True
        Else
            btnTESTUpload.Enabled = False
        End If
    End Sub
    Private Sub DoSwitchingLanguage()
        ' 言語
        If G_Language = 0 Then Exit Sub ' 0:Japanese 1:English

        Me.Text = G_MSG_FTPSET_TITLE

        lbl01.Text = G_MSG_FTPSET01
        lbl02.Text = G_MSG_FTPSET02
        lbl03.Text = G_MSG_FTPSET03
        lbl04.Text = G_MSG_FTPSET04

        lbl40.Text = G_MSG_FTPSET05
        chkTimeAutoExe.Text = G_MSG_FTPSET06
        lbl41.Text = G_MSG_FTPSET07
        lbl42.Text = G_MSG_FTPSET08

        chkUseWinSCP.Text = G_MSG_FTPSET09
        btnTESTUpload.Text = G_MSG_FTPSET10
        btnCancel.Text = G_MSG_FORM_BTN02

        btnOK.Text = G_MSG_FORM_BTN01
    End Sub
    Private Sub btnTESTUpload_Click(sender As System.Object, e As System.EventArgs) Handles btnTESTUpload.Click
        Dim wkRETC As Integer

        ' Settings are validated and saved first so the requested upload uses the values on
        ' screen.
        wkRETC = DoGetScreenData()
        If wkRETC <> 0 Then Exit Sub

        Call DoSaveFTPInf()
        G_IF_SUBFORMRESULT = 1

        btnTESTUpload.Enabled = False
        ' The request flag set here is what the timer checks to re-enable the button.
        G_FTP_RequestFlag = 1
        tmrCHECKFTP.Enabled = True

        ' Closes the form through Cancel. The result flag remains 1 because Cancel only closes the
        ' form.
        If btnCancel.Enabled Then
            btnCancel.PerformClick()
        End If
    End Sub
End Class
