' Maintenance dialog that lets the user edit a set of global settings through combo boxes and an
' IP text box. On load, the globals are copied into local fields, clamped to valid values and
' shown in the controls. On OK, the controls are read back and the typed authentication word is
' checked. Only if it matches are the locals written to the globals, saved with
' DoMaintenance_SaveINI, and G_IF_SUBFORMRESULT set to 1. The locals act as a buffer, so Cancel or
' closing the window leaves the globals unchanged.
Option Strict Off
Option Explicit On

Public Class FrmMaintenanceSet

    'Localワーク
    Private Loc_ScreenType As Integer
    Private Loc_ScreenShotFlag As Integer
    Private Loc_GraphValDisp As Integer
    Private Loc_KWH_UseDiffFlag As Integer
    Private Loc_DebugLog2 As Integer
    Private Loc_MonitorMode As Integer
    Private Loc_UDPSendUse As Integer
    Private Loc_UDPSendIP1 As String

    Private Loc_Debug0 As Integer
    Private Loc_Debug1 As Integer
    Private Loc_DebugLog1 As Integer

    ''' <summary>
    ''' These initial values are overwritten by DoGlobal2Local before they are ever shown.
    ''' </summary>
    Private Loc_EcoKeeperSimMode As Integer = 0
    Private Loc_PARA4 As Integer = 1
    Private Loc_NINSHOU As String

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <DATE>2013/10/11</DATE>
    Private Sub DoInitScreen()

        'Local変数にGlobal変数をセット
        DoGlobal2Local()
        'Localを補正
        DoNormalizeLocalVal()
        '画面表示
        DoDispScreen()

    End Sub

    ''' <summary>
    ''' 画面表示
    ''' </summary>
    ''' <DATE>2013/10/11</DATE>
    Private Sub DoDispScreen()
        ' Each SelectedIndex comes straight from a local. This runs after DoNormalizeLocalVal so
        ' every flag is 0 or 1, and PARA4 is between 0 and GC_PARA4_MAX, keeping each index inside
        ' its combo's item range.
        cmb01.SelectedIndex = Loc_ScreenType
        cmb02.SelectedIndex = Loc_ScreenShotFlag
        cmb03.SelectedIndex = Loc_GraphValDisp
        cmb04.SelectedIndex = Loc_KWH_UseDiffFlag
        cmb05.SelectedIndex = Loc_DebugLog2
        cmb06.SelectedIndex = Loc_MonitorMode
        cmb07.SelectedIndex = Loc_UDPSendUse
        txtIPADR.Text = Loc_UDPSendIP1

        cmb09.SelectedIndex = Loc_EcoKeeperSimMode
        cmb10.SelectedIndex = Loc_PARA4

        cmb11.SelectedIndex = Loc_Debug0
        cmb12.SelectedIndex = Loc_Debug1
        cmb13.SelectedIndex = Loc_DebugLog1

    End Sub

    ''' <summary>
    ''' Local変数にGlobal変数をセット
    ''' </summary>
    ''' <DATE>2013/10/11</DATE>
    Private Sub DoGlobal2Local()
        Loc_ScreenType = G_ScreenType
        Loc_ScreenShotFlag = G_ScreenShotFlag
        Loc_GraphValDisp = G_GraphValDisp
        Loc_KWH_UseDiffFlag = G_KWH_UseDiffFlag
        Loc_DebugLog2 = G_DebugLog2
        Loc_MonitorMode = G_MonitorMode
        Loc_UDPSendUse = G_UDPSendUse

        ' The IP is trimmed when loaded, but DoGetScreenData reads txtIPADR.Text back as typed.
        Loc_UDPSendIP1 = KSPAsyncUDP.KSD_UDPSendIP1.Trim

        Loc_EcoKeeperSimMode = G_EcoKeeperSimMode
        Loc_PARA4 = G_Para4

        Loc_Debug0 = G_Debug0
        Loc_Debug1 = G_Debug1
        Loc_DebugLog1 = G_DebugLog1

    End Sub

    ''' <summary>
    ''' Global変数にLocal変数をセット
    ''' </summary>
    ''' <DATE>2013/10/11</DATE>
    Private Sub DoLocal2Global()
        G_ScreenType = Loc_ScreenType
        G_ScreenShotFlag = Loc_ScreenShotFlag
        G_GraphValDisp = Loc_GraphValDisp
        G_KWH_UseDiffFlag = Loc_KWH_UseDiffFlag
        G_DebugLog2 = Loc_DebugLog2
        G_MonitorMode = Loc_MonitorMode
        G_UDPSendUse = Loc_UDPSendUse
        KSPAsyncUDP.KSD_UDPSendIP1 = Loc_UDPSendIP1

        G_EcoKeeperSimMode = Loc_EcoKeeperSimMode
        G_Para4 = Loc_PARA4

        G_Debug0 = Loc_Debug0
        G_Debug1 = Loc_Debug1
        G_DebugLog1 = Loc_DebugLog1

    End Sub

    ''' <summary>
    ''' Local変数の補正
    ''' </summary>
    ''' <DATE>2013/10/11</DATE>
    Private Sub DoNormalizeLocalVal()

        ' Any nonzero flag collapses to 1. For example, 5 or -1 both become 1, while 0 stays 0.
        If Loc_ScreenType <> 0 Then
            Loc_ScreenType = 1
        End If
        If Loc_ScreenShotFlag <> 0 Then
            Loc_ScreenShotFlag = 1
        End If
        If Loc_GraphValDisp <> 0 Then
            Loc_GraphValDisp = 1
        End If
        If Loc_KWH_UseDiffFlag <> 0 Then
            Loc_KWH_UseDiffFlag = 1
        End If
        If Loc_DebugLog2 <> 0 Then
            Loc_DebugLog2 = 1
        End If
        If Loc_MonitorMode <> 0 Then
            Loc_MonitorMode = 1
        End If
        If Loc_UDPSendUse <> 0 Then
            Loc_UDPSendUse = 1
        End If

        If Loc_EcoKeeperSimMode <> 0 Then
            Loc_EcoKeeperSimMode = 1
        End If
        ' PARA4 is a range rather than a flag. A value of -2, or one above GC_PARA4_MAX, falls
        ' back to 1, while any value from 0 to GC_PARA4_MAX is kept.
        If Loc_PARA4 < 0 Or Loc_PARA4 > GC_PARA4_MAX Then
            Loc_PARA4 = 1
        End If

        If Loc_Debug0 <> 0 Then
            Loc_Debug0 = 1
        End If
        If Loc_Debug1 <> 0 Then
            Loc_Debug1 = 1
        End If
        If Loc_DebugLog1 <> 0 Then
            Loc_DebugLog1 = 1
        End If


    End Sub

    ''' <summary>
    ''' 画面情報取得
    ''' </summary>
    ''' <DATE>2013/10/11</DATE>
    Private Function DoGetScreenData() As Integer

        ' This path does no normalization. A combo with no selection yields -1, and that value is
        ' copied as is.
        Loc_ScreenType = cmb01.SelectedIndex
        Loc_ScreenShotFlag = cmb02.SelectedIndex
        Loc_GraphValDisp = cmb03.SelectedIndex
        Loc_KWH_UseDiffFlag = cmb04.SelectedIndex
        Loc_DebugLog2 = cmb05.SelectedIndex
        Loc_MonitorMode = cmb06.SelectedIndex
        Loc_UDPSendUse = cmb07.SelectedIndex
        Loc_UDPSendIP1 = txtIPADR.Text

        Loc_EcoKeeperSimMode = cmb09.SelectedIndex
        Loc_PARA4 = cmb10.SelectedIndex

        Loc_Debug0 = cmb11.SelectedIndex
        Loc_Debug1 = cmb12.SelectedIndex
        Loc_DebugLog1 = cmb13.SelectedIndex

        '認証コード
        Loc_NINSHOU = txtNINSHOU.Text.Trim
        ' Returns 0 on its only path, so the early exit in btnOK_Click is not taken.
        Return 0

    End Function

    Private Sub FrmMaintenanceSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FrmMaintenanceSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = G_MyIcon

        ' Cleared first, so the caller sees 0 unless OK completes.
        G_IF_SUBFORMRESULT = 0
        'フォームセンタリング
        DoCenterForm(Me)

        '言語対応
        DoSwitchingLanguage()
        '初期処理(画面作成処理)
        DoInitScreen()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If (DoGetScreenData() <> 0) Then
            Exit Sub
        End If

        '認証コード
        If (Loc_NINSHOU <> "YOUR_MAINTENANCE_PASSWORD") Then
            ' On a mismatch the dialog stays open and nothing has been copied to the globals. The
            ' check compares the trimmed text against one fixed word.
            MsgBox("正しい認証ワードを入れてください。", , Me.Text)
            Exit Sub
        End If

        ' The globals are updated before the save, and the result flag is set only after both
        ' steps have run.
        DoLocal2Global()

        DoMaintenance_SaveINI()

        G_IF_SUBFORMRESULT = 1

        'フォームクローズ
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without touching the globals, so G_IF_SUBFORMRESULT keeps the 0 set in Load.
        Me.Close()

    End Sub

    ''' <summary>
    ''' 言語切り替え
    ''' </summary>
    ''' <DATE>2013/12/10</DATE>
    Private Sub DoSwitchingLanguage()
        '日本語はなにもしない
        If (G_Language = 0) Then
            'nop
        Else
            '英語の場合
            Me.Text = "Maintenance Set"
            ' The English mode retitles only the form and the two buttons. Combo items and the
            ' mismatch message keep their designer text.
            btnCancel.Text = "Exit"
            btnOK.Text = "Submit"

        End If

    End Sub

End Class
