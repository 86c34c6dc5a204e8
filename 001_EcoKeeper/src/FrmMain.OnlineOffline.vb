' Switches the form between online and offline, using the online menu item's check mark as the
' mode flag; each switch restarts the send sequence at 0 and flips two control groups, and only
' going offline closes the serial or TCP link.
Option Strict Off
Option Explicit On

Imports System.IO.Ports
Imports System.Math

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '表示用定数定義
    Private Const C_DISPSTS_NOTCONNECT As String = "NotConnect"


    '送信制御用変数


    Private Sub DoChange2ONline()
        ' Any monitor mode other than 0 leaves the current mode unchanged.
        If ModEcoKeeperMain.G_MonitorMode <> 0 Then
            Return
        End If
        Try
            オンラインToolStripMenuItem1.Checked = True
            Loc_SendSequence = 0
            Loc_tmrSendCommandCnt = ModEcoKeeperMain.G_SENDPROCCycle
            lblConnectSts.Text = C_DISPSTS_NOTCONNECT
            DoEnableDisableControl2(False)
            DoEnableDisableControl3(False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DoChange2OFline()
        If ModEcoKeeperMain.G_MonitorMode <> 0 Then
            Return
        End If
        Try
            オンラインToolStripMenuItem1.Checked = False
            Loc_SendSequence = 0
            lblConnectSts.Text = ""
            DoEnableDisableControl2(True)
            DoEnableDisableControl3(True)
            DoCloseRS232CorTCP()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' True while online, because both switches set this check mark.
    ''' </summary>
    Public Function DoRetMyOnLineModeNow() As Boolean
        Return オンラインToolStripMenuItem1.Checked
    End Function

End Class
