''' <summary>
''' Lets the user edit the UDP send settings: an on/off flag plus a broadcast address and an extra
''' address. Load copies the global flag and the KSPAsyncUDP addresses into the Loc_ fields, then
''' fills the combo box and text boxes from them. Choosing a combo item turns the two address boxes
''' on or off. OK reads the trimmed text back, copies the Loc_ fields to the globals, calls
''' DoSetINIFile_UDP, sets G_IF_SUBFORMRESULT to 1 and closes. Cancel only closes, so the result
''' stays at the 0 set during Load.
''' </summary>
Public Class FrmUDPSET
    '
    ' dim
    Private Loc_BRCIP As String
    Private Loc_ADDIP As String
    Private Loc_SendUse As Integer
    '
    Private Sub DoGlobal2Local()
        '
        Loc_SendUse = G_UDPSendUse
        ' The flag is used as the combo box index, so it must be 0 or 1. A stored value of 2, for
        ' example, becomes 0 (no sending).
        If Loc_SendUse < 0 Or Loc_SendUse > 1 Then
            Loc_SendUse = 0
        End If
        '
        Loc_BRCIP = KSPAsyncUDP.KSD_UDPBroadcastSendIP
        Loc_ADDIP = KSPAsyncUDP.KSD_UDPSendIP1
        '
    End Sub
    '
    Private Sub DoLocal2Global()
        '
        G_UDPSendUse = Loc_SendUse
        '
        KSPAsyncUDP.KSD_UDPBroadcastSendIP = Loc_BRCIP
        KSPAsyncUDP.KSD_UDPSendIP1 = Loc_ADDIP
        '
    End Sub
    '
    Private Sub DoInitScreen()
        '
        cmbSENDUDPFLAG.Items.Clear()
        cmbSENDUDPFLAG.Items.Add("UDP送信なし")
        cmbSENDUDPFLAG.Items.Add("UDP送信あり")
        '
        cmbSENDUDPFLAG.SelectedIndex = Loc_SendUse
        DoEnableDisable()
        '
        txtBROADCASTADR.Text = Loc_BRCIP
        txtADDAdress.Text = Loc_ADDIP

        '
    End Sub
    '
    Private Function DoGetScreenData() As Integer
        '
        DoGetScreenData = 1
        '
        Loc_BRCIP = txtBROADCASTADR.Text.Trim
        Loc_ADDIP = txtADDAdress.Text.Trim
        '
        DoGetScreenData = 0
        '
    End Function
    '
    Private Sub FrmUDPSET_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        Me.Icon = G_MyIcon
        '
        G_IF_SUBFORMRESULT = 0
        '
        Call DoCenterForm(Me)
        '
        Call DoGlobal2Local()
        '
        Call DoSwitchingLanguage()
        Call DoInitScreen()
        '
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '

        If DoGetScreenData() <> 0 Then
            Return
        End If
        '
        Call DoLocal2Global()
        '
        Call ModEcoKeeperMain.DoSetINIFile_UDP()
        '
        G_IF_SUBFORMRESULT = 1
        '
        Me.Close()
        '
    End Sub
    '
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' No global is changed and G_IF_SUBFORMRESULT stays 0, so the caller can tell the edits
        ' were discarded.
        Me.Close()
    End Sub
    '
    Private Sub cmbSENDUDPFLAG_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSENDUDPFLAG.SelectedIndexChanged
        '
        Dim INewidx As Integer
        INewidx = cmbSENDUDPFLAG.SelectedIndex
        ' Skips events that do not change the value, such as the one raised while DoInitScreen
        ' sets the first index.
        If INewidx = Loc_SendUse Then
            Exit Sub
        End If
        '
        Loc_SendUse = INewidx
        DoEnableDisable()
        '
    End Sub
    '
    Private Sub DoEnableDisable()
        If Loc_SendUse = 0 Then
            Call DoEnableDisableTEXT(False)
        Else
            Call DoEnableDisableTEXT(True)
        End If
    End Sub
    '
    Private Sub DoEnableDisableTEXT(ByVal bOnOff As Boolean)
        txtBROADCASTADR.Enabled = bOnOff
        txtADDAdress.Enabled = bOnOff
    End Sub
    Private Sub DoSwitchingLanguage()
        ' With 0 the designer captions stay. Any other value switches the captions to English, but
        ' the combo item texts are not changed.
        If G_Language = 0 Then
            Exit Sub
        End If
        '
        Me.Text = "UDP setting"
        lbl01.Text = "Broadcast Adr"
        lbl02.Text = "Add Adr"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class
