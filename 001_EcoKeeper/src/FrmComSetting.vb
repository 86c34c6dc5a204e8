' Edits the serial link settings and the per-channel names and numbers held in shared globals. On
' load, DoSetItems fills the controls from those globals, and DoSwitchingLanguage may then replace
' the captions. On submit, DoSubmit writes the control values back to the globals and passes them
' on through DoSetCh and DoSetComSetting before closing the form. Every close, including after
' submit, runs DoInitComSetting from the FormClosed handler, and the submit button then calls
' FrmMain.DoRSClose.
Imports System.IO.Ports
Public Class FrmComSetting

    Private Sub DoSubmit()

        ' The flag is cleared before any setting is copied, so it is zero even if a later step
        ' fails.
        G_COM_Valid1 = 0

        '現在表示されている値をWorkに保存する
        If Me.ListBox1.SelectedItem IsNot Nothing Then
            G_RS_Com = Me.ListBox1.SelectedItem.ToString
        End If
        ' The index follows the order in which DoSetItems adds the rates, so index 2 gives
        ' "19200". If no rate is selected (index -1), G_RS_Disc is left unchanged.
        Select Case Me.ListBox2.SelectedIndex
            Case 0
                G_RS_Disc = "4800"
            Case 1
                G_RS_Disc = "9600"
            Case 2
                G_RS_Disc = "19200"
            Case 3
                G_RS_Disc = "38400"
            Case 4
                G_RS_Disc = "57600"
            Case 5
                G_RS_Disc = "115200"
        End Select
        Dim w_ch As Integer
        ' The channel is read once, so all four arrays and DoSetCh use the same index.
        w_ch = G_CH
        G_ChName(w_ch) = txtEcoKeeperName.Text.Trim()
        G_GOUKINumber(w_ch) = txtMsNo.Text.Trim()
        G_GOUKINumberPM1(w_ch) = Trim(txtPMMsNo1.Text)
        G_GOUKINumberPM2(w_ch) = Trim(txtPMMsNo2.Text)

        ' Runs after the arrays for this channel are filled, so it sees the edited values.
        DoSetCh(w_ch)

        ' Data bits, parity and stop bits are stored as the raw control text, and DoSetComSetting
        ' is called only after they are set.
        G_RS_DataBits = txtDataLen.Text
        G_RS_Parity = CmbParity.Text
        G_RS_StopBits = txtStopBit.Text
        Call DoSetComSetting()

        Me.Close()

    End Sub
    Private Sub DoInitScreen()

        DoSetItems()

    End Sub
    ''' <summary>
    ''' Loads each control from the globals. The values DoSubmit accepts depend on the list order
    ''' set up here.
    ''' </summary>
    Private Sub DoSetItems()
        Dim w_Sel As Integer
        Dim w_Buff As String
        Dim ComNames() As String
        Dim strBuf As String = ""
        Dim j As Integer

        w_Sel = 1
        Me.ListBox1.Items.Clear()
        Me.ListBox2.Items.Clear()

        ' Only ports that exist now are listed, so a saved port that is gone ends up with no
        ' selection.
        ComNames = System.IO.Ports.SerialPort.GetPortNames

        For Each w_Buff In ComNames
            ListBox1.Items.Add(w_Buff)
        Next
        ' If the same name appears twice, the later match wins.
        For j = 0 To ListBox1.Items.Count - 1
            If G_RS_Com = ListBox1.Items.Item(j).ToString Then
                ListBox1.SelectedIndex = j
            End If
        Next

        ListBox2.Items.Add("4800")
        ListBox2.Items.Add("9600")
        ListBox2.Items.Add("19200")
        ListBox2.Items.Add("38400")
        ListBox2.Items.Add("57600")
        ListBox2.Items.Add("115200")

        ' The lookup result does not depend on j, so it is recomputed with the same value on each
        ' pass and compared to each rate text.
        For j = 0 To 5
            w_Sel = 1
            strBuf = KspGetField(w_Sel, G_RS_Disc)

            If strBuf = ListBox2.Items.Item(j).ToString Then
                ListBox2.SelectedIndex = j
            End If

        Next

        txtEcoKeeperName.Text = G_ChName(G_CH)

        If G_GOUKINumber(G_CH) = "" Then
            txtMsNo.Text = ""
        Else
            ' The number is padded to two digits, so "3" shows as "03". Text that is not a number
            ' shows as "00" because Val returns 0.
            txtMsNo.Text = Format$(Val(G_GOUKINumber(G_CH)), "00")
        End If

        ' Because Val of blank text is 0, only non-blank text is formatted. A blank or whitespace
        ' value is shown as it is.
        If Trim(G_GOUKINumberPM1(G_CH)) <> "" Or Val(Trim(G_GOUKINumberPM1(G_CH))) > 0 Then
            txtPMMsNo1.Text = Format$(Val(G_GOUKINumberPM1(G_CH)), "00")
        Else
            txtPMMsNo1.Text = G_GOUKINumberPM1(G_CH)
        End If

        If Trim(G_GOUKINumberPM2(G_CH)) <> "" Or Val(Trim(G_GOUKINumberPM2(G_CH))) > 0 Then
            txtPMMsNo2.Text = Format$(Val(G_GOUKINumberPM2(G_CH)), "00")
        Else
            txtPMMsNo2.Text = G_GOUKINumberPM2(G_CH)
        End If

        txtDataLen.Text = G_RS_DataBits.ToString

        Me.CmbParity.Items.Clear()
        Me.CmbParity.Items.Add("NONE")
        Me.CmbParity.Items.Add("ODD")
        Me.CmbParity.Items.Add("EVEN")
        ' Any unknown stored parity falls back to index 0, "NONE". DoSubmit then saves that
        ' displayed text.
        Select Case G_RS_Parity
            Case "NONE"
                CmbParity.SelectedIndex = 0
            Case "ODD"
                CmbParity.SelectedIndex = 1
            Case "EVEN"
                CmbParity.SelectedIndex = 2
            Case Else
                CmbParity.SelectedIndex = 0
        End Select
        txtStopBit.Text = G_RS_StopBits.ToString

    End Sub
    ''' <summary>
    ''' Orange marks the focused control and white restores it. The list box and combo box helpers
    ''' below follow the same pattern.
    ''' </summary>
    Private Sub DoTextBoxGotFocus(ByRef tbx As TextBox)
        tbx.BackColor = Color.Orange
    End Sub
    Private Sub DoTextBoxLostFocus(ByRef tbx As TextBox)
        tbx.BackColor = Color.White
    End Sub
    Private Sub DoListBoxGotFocus(ByRef tbx As ListBox)
        tbx.BackColor = Color.Orange
    End Sub
    Private Sub DoListBoxLostFocus(ByRef tbx As ListBox)
        tbx.BackColor = Color.White
    End Sub
    Private Sub DoCmbBoxGotFocus(ByRef tbx As ComboBox)
        tbx.BackColor = Color.Orange
    End Sub
    Private Sub DoCmbBoxLostFocus(ByRef tbx As ComboBox)
        tbx.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Runs on every close, so DoInitComSetting also follows a submit. On Exit it runs twice: once
    ''' in CmdExit_Click and again here.
    ''' </summary>
    Private Sub FrmComSetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call DoInitComSetting()
    End Sub

    Private Sub FrmComSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        Me.BackColor = G_bBackColor
        ' The controls are filled before the captions are translated. Translation changes only
        ' labels, buttons and the title.
        DoInitScreen()
        Call DoSwitchingLanguage()

    End Sub

    Private Sub CmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSubmit.Click
        Call DoSubmit()
        ' Runs after DoSubmit has already closed the form.
        FrmMain.DoRSClose()
    End Sub

    Private Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Call DoInitComSetting()
        Me.Close()
    End Sub

    Private Sub txtEcoKeeperName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEcoKeeperName.GotFocus
        DoTextBoxGotFocus(txtEcoKeeperName)
    End Sub

    Private Sub txtEcoKeeperName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEcoKeeperName.LostFocus
        DoTextBoxLostFocus(txtEcoKeeperName)
    End Sub

    Private Sub txtDataLen_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataLen.GotFocus
        DoTextBoxGotFocus(txtDataLen)
    End Sub

    Private Sub txtDataLen_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataLen.LostFocus
        DoTextBoxLostFocus(txtDataLen)
    End Sub

    Private Sub txtMsNo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMsNo.GotFocus
        DoTextBoxGotFocus(txtMsNo)
    End Sub

    Private Sub txtMsNo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMsNo.LostFocus
        DoTextBoxLostFocus(txtMsNo)
    End Sub

    Private Sub txtStopBit_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStopBit.GotFocus
        DoTextBoxGotFocus(txtStopBit)
    End Sub

    Private Sub txtStopBit_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStopBit.LostFocus
        DoTextBoxLostFocus(txtStopBit)
    End Sub

    Private Sub ListBox1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.GotFocus
        DoListBoxGotFocus(ListBox1)
    End Sub

    Private Sub ListBox1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.LostFocus
        DoListBoxLostFocus(ListBox1)
    End Sub

    Private Sub ListBox2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.GotFocus
        DoListBoxGotFocus(ListBox2)
    End Sub

    Private Sub ListBox2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.LostFocus
        DoListBoxLostFocus(ListBox2)
    End Sub

    Private Sub CmbParity_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbParity.GotFocus
        DoCmbBoxGotFocus(CmbParity)
    End Sub

    Private Sub CmbParity_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbParity.LostFocus
        DoCmbBoxLostFocus(CmbParity)
    End Sub
    Private Sub DoSwitchingLanguage()
        ' Language 0 keeps the captions set in the designer. Any other value replaces them with
        ' the G_MSG_ strings.
        If G_Language = 0 Then Exit Sub
        Me.Text = G_MSG_COMSET_TITLE
        Me.lblEcoKeeperName.Text = G_MSG_COMSET_01
        Me.lblMNo.Text = G_MSG_COMSET_02
        Me.lblPowerMeterDevNo.Text = G_MSG_COMSET_03
        Me.lblComPort.Text = G_MSG_COMSET_04
        Me.lblComSpeed.Text = G_MSG_COMSET_05
        Me.lblDataLen.Text = G_MSG_COMSET_06
        Me.lblParity.Text = G_MSG_COMSET_07
        Me.lblStopBits.Text = G_MSG_COMSET_08

        Me.CmdExit.Text = G_MSG_FORM_BTN02
        Me.CmdSubmit.Text = G_MSG_FORM_BTN01

    End Sub
End Class
