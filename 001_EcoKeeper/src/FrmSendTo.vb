''' <summary>
''' Edits the destination mail addresses held in the shared array G_SendTo, using slots 1 through 8
''' (slot 0 is not used). On load the captions are set for the language and the boxes are filled
''' from G_SendTo. OK trims each box, writes the values back into G_SendTo and then calls
''' DoSaveMailSendToInf, while Cancel closes without touching G_SendTo.
''' </summary>
Public Class FrmSENDTO
#Region "画面初期表示"
    Private Sub DoInitScreen()
        '項目表示
        txtSendTo01.Text = G_SendTo(1)
        txtSendTo02.Text = G_SendTo(2)
        txtSendTo03.Text = G_SendTo(3)
        txtSendTo04.Text = G_SendTo(4)
        txtSendTo05.Text = G_SendTo(5)
        txtSendTo06.Text = G_SendTo(6)
        txtSendTo07.Text = G_SendTo(7)
        txtSendTo08.Text = G_SendTo(8)
    End Sub
#End Region
#Region "入力値チェック、データ取得"
    ''' <summary>
    ''' Reads every box into a local array before overwriting G_SendTo, trimming each value so " a@b
    ''' " is stored as "a@b" and a blank box becomes an empty string. Returns 0, which btnOK_Click
    ''' takes as success.
    ''' </summary>
    Private Function DoGetScreenData() As Integer
        Dim WSendTo(GC_SENDTO_MAX) As String

        WSendTo(1) = txtSendTo01.Text.Trim
        WSendTo(2) = txtSendTo02.Text.Trim
        WSendTo(3) = txtSendTo03.Text.Trim
        WSendTo(4) = txtSendTo04.Text.Trim
        WSendTo(5) = txtSendTo05.Text.Trim
        WSendTo(6) = txtSendTo06.Text.Trim
        WSendTo(7) = txtSendTo07.Text.Trim
        WSendTo(8) = txtSendTo08.Text.Trim

        For Ctr As Integer = 1 To GC_SENDTO_MAX
            G_SendTo(Ctr) = WSendTo(Ctr)
        Next 

        Return (0)
    End Function
#End Region
    Private Sub FrmSENDTO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FrmSENDTO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon                  'Iconセット
        DoCenterForm(Me)                    'フォームの中央表示

        DoSwitchingLanguage()               'Display language switching
        DoInitScreen()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Ret As Integer

        ' OK is disabled while saving so a second click cannot save twice; a nonzero result
        ' re-enables it and keeps the form open with nothing saved.
        btnOK.Enabled = False

        Ret = DoGetScreenData()
        If Ret <> 0 Then
            btnOK.Enabled = True
            Exit Sub
        End If
        ' The save runs only after DoGetScreenData, so G_SendTo already holds the new values by
        ' then.
        Call DoSaveMailSendToInf()

        Me.Close()
    End Sub
#Region "Language switching"
    ''' <summary>
    ''' Language switching
    ''' </summary>
    Private Sub DoSwitchingLanguage()
        ' 0 keeps the captions set in the designer; any other value switches them to English.
        If G_Language = 0 Then
            Exit Sub
        End If
        '-----------------------------------------------------------------------------
        Me.Text = "Destination MailAddress Regist."
        lblTtl01.Text = "DestAdr1"
        lblTtl02.Text = "DestAdr2"
        lblTtl03.Text = "DestAdr3"
        lblTtl04.Text = "DestAdr4"
        lblTtl05.Text = "DestAdr5"
        lblTtl06.Text = "DestAdr6"
        lblTtl07.Text = "DestAdr7"
        lblTtl08.Text = "DestAdr8"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
#End Region
End Class
