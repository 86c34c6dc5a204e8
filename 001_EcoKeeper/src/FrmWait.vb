''' <summary>
''' Shows a wait form whose title blinks. Load starts tmrBlink at 600 ms, and each tick flips the
''' visibility of lblTitle, so the title is shown for 600 ms and hidden for 600 ms in turn.
''' FormClosing turns the timer off, which stops any further tick from changing the label while the
''' form closes.
''' </summary>
Public Class FrmWait
    '*******************************************************************
    '*                                                                 *
    '*                 MODULE NAME..FRMWAIT.VB                         *
    '*                 DATE...........2013/12/17                       *
    '*                                               VER 1.0          *
    '*******************************************************************
    '
    ' PROGRAM DESCRIPTION
    '   Wait
    '
    Private Sub FrmWait_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        tmrBlink.Enabled = False
    End Sub
    '
    Private Sub FrmWait_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        tmrBlink.Interval = 600
        tmrBlink.Enabled = True
        '
    End Sub
    '
    Private Sub tmrBlink_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBlink.Tick
        '
        If lblTitle.Visible = True Then
            lblTitle.Visible = False
        Else
            lblTitle.Visible = True
        End If
        '
    End Sub
End Class
