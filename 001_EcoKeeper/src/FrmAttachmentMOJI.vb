''' <summary>
''' Lets the user switch each of eight temperature-graph value labels on or off, one combo box per
''' flag. On load, the global flags are copied into a local array, forced to 0 or 1, and shown.
''' Edits and the Default button change only this local copy. OK reads the combos back, copies them
''' to the globals, saves the ini file and sets the shared result to 1. Cancel or closing leaves the
''' result at 0 and the globals unchanged.
''' </summary>
Public Class FrmAttachmentMOJI
    Const C_ATTACHMOJICNT = 8

    ''' <summary>
    ''' Each loop runs i from 1 to C_ATTACHMOJICNT and uses index i - 1, so flags sit at indices 0
    ''' to 7.
    ''' </summary>
    Dim Loc_TemperatureAttachmentMOJI(C_ATTACHMOJICNT) As Integer   '温度グラフの表示値張り付け（０：なし １あり）①往 ②還 ③外気  ④周波数#１  ⑤#2往  ⑥#2還  ⑦#2外気   ⑧周波数#2

    Private Sub DoInitScreen()
        DoGlobal2Local()
        DoNormalizeLocalVal()
        DoDispScreen()
    End Sub

    Private Sub DoDispScreen()
        cmb01.SelectedIndex = Loc_TemperatureAttachmentMOJI(1 - 1)
        cmb02.SelectedIndex = Loc_TemperatureAttachmentMOJI(2 - 1)
        cmb03.SelectedIndex = Loc_TemperatureAttachmentMOJI(3 - 1)
        cmb04.SelectedIndex = Loc_TemperatureAttachmentMOJI(4 - 1)
        cmb05.SelectedIndex = Loc_TemperatureAttachmentMOJI(5 - 1)
        cmb06.SelectedIndex = Loc_TemperatureAttachmentMOJI(6 - 1)
        cmb07.SelectedIndex = Loc_TemperatureAttachmentMOJI(7 - 1)
        cmb08.SelectedIndex = Loc_TemperatureAttachmentMOJI(8 - 1)


    End Sub

    Private Sub DoGlobal2Local()

        For i As Integer = 1 To C_ATTACHMOJICNT
            Loc_TemperatureAttachmentMOJI(i - 1) = G_TemperatureAttachMOJI(i - 1)
        Next

    End Sub

    Private Sub DoLocal2Global()

        For i As Integer = 1 To C_ATTACHMOJICNT
            G_TemperatureAttachMOJI(i - 1) = Loc_TemperatureAttachmentMOJI(i - 1)
        Next


    End Sub

    ''' <summary>
    ''' Any nonzero value becomes 1, for example 5 or -1 both become 1, so every flag is 0 or 1
    ''' before it is used as a combo index.
    ''' </summary>
    Private Sub DoNormalizeLocalVal()
        For i As Integer = 1 To C_ATTACHMOJICNT
            If Loc_TemperatureAttachmentMOJI(i - 1) = 0 Then
            Else
                Loc_TemperatureAttachmentMOJI(i - 1) = 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' This always returns 0, so the early exit in btnOK_Click is never taken.
    ''' </summary>
    Private Function DoGetScreenData() As Integer

        Loc_TemperatureAttachmentMOJI(1 - 1) = cmb01.SelectedIndex
        Loc_TemperatureAttachmentMOJI(2 - 1) = cmb02.SelectedIndex
        Loc_TemperatureAttachmentMOJI(3 - 1) = cmb03.SelectedIndex
        Loc_TemperatureAttachmentMOJI(4 - 1) = cmb04.SelectedIndex
        Loc_TemperatureAttachmentMOJI(5 - 1) = cmb05.SelectedIndex
        Loc_TemperatureAttachmentMOJI(6 - 1) = cmb06.SelectedIndex
        Loc_TemperatureAttachmentMOJI(7 - 1) = cmb07.SelectedIndex
        Loc_TemperatureAttachmentMOJI(8 - 1) = cmb08.SelectedIndex

        Return 0
    End Function

    Private Sub FrmAttachmentMOJI_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub


    Private Sub FrmAttachmentMOJI_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = G_MyIcon
        ' The result is reset first, so only btnOK_Click can leave it at 1.
        G_IF_SUBFORMRESULT = 0
        DoCenterForm(Me)
        DoSwitchingLanguage()
        DoInitScreen()
    End Sub

    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles btnDefault.Click

        ' Only the local array receives the defaults. Globals and the ini file change only if OK
        ' is pressed afterwards.
        Array.Copy(G_TemperatureAttachMOJIDEFAULT, Loc_TemperatureAttachmentMOJI, C_ATTACHMOJICNT)
        DoNormalizeLocalVal()
        DoDispScreen()

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        If DoGetScreenData() <> 0 Then
            Exit Sub
        End If
        DoLocal2Global()                        'ローカルの内容をグローバルにコピー
        DoSaveINIAtachment()                    'アタッチメント設定をini形式にして保存
        G_IF_SUBFORMRESULT = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub DoSwitchingLanguage()

        ' When the value is 0, the designer captions stay. Any other value switches to the English
        ' captions.
        If G_Language = 0 Then
            Exit Sub
        End If

        Me.Text = "Attachment(Display GraphValue) Set"
        Me.btnCancel.Text = "Exit"
        Me.btnOK.Text = "Submit"
    End Sub

End Class
