''' <summary>
''' A maintenance form for the automatic-end time, the automatic-reboot time, a graph switching mode
''' and a temperature scale flag, which can also register or remove the program's autorun entry. On
''' load, the global settings are copied into the Loc_ fields and shown in text boxes. The OK button
''' validates the boxes back into those fields and checks the authentication word. It then copies
''' the fields to the globals, saves them through two INI routines and sets G_IF_SUBFORMRESULT to 1.
''' The autorun buttons run the same validation and word check but never copy or save the settings.
''' </summary>
Public Class FrmMaintenanceSet2
    ''' <summary>
    ''' Filled from DoGetCurrentVersionRun and shown in txtAutoRun; the delete button decides
    ''' whether an entry exists from that box's text.
    ''' </summary>
    Dim Loc_CurrentRun As String = ""
    Dim Loc_NINSHOU As String
    ''' <summary>
    ''' -1 marks an unset time: DoDispScreen shows it as an empty box, and DoGetScreenData stores -1
    ''' again when the box is left blank.
    ''' </summary>
    Dim Loc_AutoEndHour As Integer = -1
    Dim Loc_AutoEndMinu As Integer = -1
    Dim Loc_AutoEndLastExeDate As String = ""
    Dim Loc_AutoRebootHour As Integer = -1
    Dim Loc_AutoRebootMinu As Integer = -1
    Dim Loc_AutoRebootLastExeDate As String = ""
    Dim Loc_TemperatureScaleFlag As Integer = 0


    ''' <summary>
    ''' Starts at 0, but a blank box in DoGetScreenData stores 1, so clearing the box does not give
    ''' back this initial value.
    ''' </summary>
    Dim Loc_DefKIRIKAEMode As Integer = 0

    ''' <summary>
    ''' Copies only these six settings; the last-execution-date fields and the authentication word
    ''' are not loaded from globals.
    ''' </summary>
    Private Sub DoGlobal2Local()
        Loc_AutoEndHour = G_AutoEndHour
        Loc_AutoEndMinu = G_AutoEndMinu
        Loc_AutoRebootHour = G_AutoRebootHour
        Loc_AutoRebootMinu = G_AutoRebootMinu
        Loc_TemperatureScaleFlag = G_TemperatureScaleFlag
        Loc_DefKIRIKAEMode = G_DefKIRIKAEMode
    End Sub
    ''' <summary>
    ''' Called only from btnOK_Click after validation and the word check pass, so Cancel or rejected
    ''' input leaves the globals unchanged.
    ''' </summary>
    Private Sub DoLocal2Global()
        G_AutoEndHour = Loc_AutoEndHour
        G_AutoEndMinu = Loc_AutoEndMinu
        G_AutoRebootHour = Loc_AutoRebootHour
        G_AutoRebootMinu = Loc_AutoRebootMinu
        G_TemperatureScaleFlag = Loc_TemperatureScaleFlag
        G_DefKIRIKAEMode = Loc_DefKIRIKAEMode
    End Sub

    ''' <summary>
    ''' Compares each one-character substring with "0" and "9" as strings, so any non-digit, such as
    ''' a minus sign or an inner space, fails. For example, "1a" returns -1 at i = 2. An empty
    ''' string returns 0, which is why blank boxes pass this check.
    ''' </summary>
    Private Function DoCheckIfNum(ByVal sMOJI As String) As Integer
        ''******************************************************************
        ' 機能      : 数字だけなら0を返す
        ' 返り値    :  0:数字のみ(空文字を含む)
        '           : -1:エラーあり
        ''******************************************************************
        Dim i As Integer
        Dim iBangou As Integer

        iBangou = sMOJI.Length
        If iBangou < 1 Then
            Return 0
        End If

        ' The loop counts from 1, so the zero-based Substring index is i - 1.
        For i = 1 To iBangou
            If sMOJI.Substring(i - 1, 1) < "0" Or sMOJI.Substring(i - 1, 1) > "9" Then
                ' エラー
                Return -1
            End If
        Next i

        Return 0
    End Function

    Private Sub DoInitScreen()
        ''******************************************************************
        ' 機能      : 初期処理
        ' 返り値    : なし
        ''******************************************************************
        Call DoGlobal2Local()
        ' Read before DoDispScreen so txtAutoRun shows the current autorun entry.
        Loc_CurrentRun = DoGetCurrentVersionRun()
        Call DoDispScreen()
    End Sub



    ''' <summary>
    ''' Time fields below 0 are shown blank; the mode and flag are always shown as numbers.
    ''' </summary>
    Private Sub DoDispScreen()
        ''******************************************************************
        ' 機能      : 画面の表示
        ' 返り値    : なし
        ''******************************************************************
        If Loc_AutoEndHour < 0 Then
            txtENDHOUR.Text = ""
        Else
            txtENDHOUR.Text = Loc_AutoEndHour.ToString
        End If
        If Loc_AutoEndMinu < 0 Then
            txtENDMINU.Text = ""
        Else
            txtENDMINU.Text = Loc_AutoEndMinu.ToString
        End If

        If Loc_AutoRebootHour < 0 Then
            txtREBOOTHOUR.Text = ""
        Else
            txtREBOOTHOUR.Text = Loc_AutoRebootHour.ToString
        End If
        If Loc_AutoRebootMinu < 0 Then
            txtREBOOTMINU.Text = ""
        Else
            txtREBOOTMINU.Text = Loc_AutoRebootMinu.ToString
        End If

        txtAutoRun.Text = Loc_CurrentRun
        txtGraphModeKIRIKAE.Text = Loc_DefKIRIKAEMode.ToString
        txtTEMPScalFlag.Text = Loc_TemperatureScaleFlag.ToString
    End Sub
    ''' <summary>
    ''' Checks run in three passes over all fields: length, then digits only, then upper range. The
    ''' first failure shows the message, focuses that box and returns -1. No Loc_ field is written
    ''' until every check passes, so a failed call leaves the loaded values intact.
    ''' </summary>
    Private Function DoGetScreenData() As Integer
        ''******************************************************************
        ' 機能      : 画面から入力データを受取る
        ' 返り値    : 0:エラーなし  -1:エラーあり
        ''******************************************************************
        Dim AtmpENDHOUR As String = txtENDHOUR.Text.Trim
        Dim AtmpENDMINU As String = txtENDMINU.Text.Trim
        Dim AtmpREBOOTHOUR As String = txtREBOOTHOUR.Text.Trim
        Dim AtmpREBOOTMINU As String = txtREBOOTMINU.Text.Trim

        Dim AtmpGraphModeKIRIKAE As String = txtGraphModeKIRIKAE.Text.Trim
        Dim AtmpTEMPScaleFlag As String = txtTEMPScalFlag.Text.Trim

        ' The length caps also keep Convert.ToInt32 in range: two digits are at most 99, and three
        ' digits are at most 999.
        If AtmpENDHOUR.Length > 2 Then
            Call DoErrMsg1()
            txtENDHOUR.Focus()
            Return -1
        End If
        If AtmpENDMINU.Length > 2 Then
            Call DoErrMsg1()
            txtENDMINU.Focus()
            Return -1
        End If
        If AtmpREBOOTHOUR.Length > 2 Then
            Call DoErrMsg1()
            txtREBOOTHOUR.Focus()
            Return -1
        End If
        If AtmpREBOOTMINU.Length > 2 Then
            Call DoErrMsg1()
            txtREBOOTMINU.Focus()
            Return -1
        End If

        ' Only one digit is allowed (0 to 9), and no further range check follows for this mode.
        If AtmpGraphModeKIRIKAE.Length > 1 Then
            Call DoErrMsg1()
            txtGraphModeKIRIKAE.Focus()
            Return -1
        End If


        ' Up to three digits pass, so any value from 0 to 999 is accepted as the flag.
        If AtmpTEMPScaleFlag.Length > 3 Then
            Call DoErrMsg1()
            txtTEMPScalFlag.Focus()
            Return -1
        End If


        If DoCheckIfNum(AtmpENDHOUR) <> 0 Then
            Call DoErrMsg1()
            txtENDHOUR.Focus()
            Return -1
        End If
        If DoCheckIfNum(AtmpENDMINU) <> 0 Then
            Call DoErrMsg1()
            txtENDMINU.Focus()
            Return -1
        End If
        If DoCheckIfNum(AtmpREBOOTHOUR) <> 0 Then
            Call DoErrMsg1()
            txtREBOOTHOUR.Focus()
            Return -1
        End If
        If DoCheckIfNum(AtmpREBOOTMINU) <> 0 Then
            Call DoErrMsg1()
            txtREBOOTMINU.Focus()
            Return -1
        End If

        If DoCheckIfNum(AtmpGraphModeKIRIKAE) <> 0 Then
            Call DoErrMsg1()
            txtGraphModeKIRIKAE.Focus()
            Return -1
        End If

        If DoCheckIfNum(AtmpTEMPScaleFlag) <> 0 Then
            Call DoErrMsg1()
            txtTEMPScalFlag.Focus()
            Return -1
        End If

        ' Only upper bounds are needed because the digit check already rules out negatives. The
        ' end hour accepts up to 24, while the reboot hour stops at 23, so "24" passes here but is
        ' rejected below.
        If AtmpENDHOUR <> "" AndAlso Convert.ToInt32(AtmpENDHOUR) > 24 Then        ' 24: no automatic end (G_AutoEndHour)
            Call DoErrMsg1()
            txtENDHOUR.Focus()
            Return -1
        End If
        If AtmpENDMINU <> "" AndAlso Convert.ToInt32(AtmpENDMINU) > 59 Then
            Call DoErrMsg1()
            txtENDMINU.Focus()
            Return -1
        End If
        If AtmpREBOOTHOUR <> "" AndAlso Convert.ToInt32(AtmpREBOOTHOUR) > 23 Then
            Call DoErrMsg1()
            txtREBOOTHOUR.Focus()
            Return -1
        End If
        If AtmpREBOOTMINU <> "" AndAlso Convert.ToInt32(AtmpREBOOTMINU) > 59 Then
            Call DoErrMsg1()
            txtREBOOTMINU.Focus()
            Return -1
        End If
        ' OK
        If AtmpENDHOUR = "" Then
            ' A blank box stores -1, the same unset marker that DoDispScreen turns back into an
            ' empty box.
            Loc_AutoEndHour = -1
        Else
            Loc_AutoEndHour = Convert.ToInt32(AtmpENDHOUR)
        End If
        If AtmpENDMINU = "" Then
            Loc_AutoEndMinu = -1
        Else
            Loc_AutoEndMinu = Convert.ToInt32(AtmpENDMINU)
        End If

        If AtmpREBOOTHOUR = "" Then
            Loc_AutoRebootHour = -1
        Else
            Loc_AutoRebootHour = Convert.ToInt32(AtmpREBOOTHOUR)
        End If
        If AtmpREBOOTMINU = "" Then
            Loc_AutoRebootMinu = -1
        Else
            Loc_AutoRebootMinu = Convert.ToInt32(AtmpREBOOTMINU)
        End If

        ' The word is only trimmed here; the button handlers compare it afterwards.
        Loc_NINSHOU = txtNINSHOU.Text.Trim

        If AtmpGraphModeKIRIKAE = "" Then
            Loc_DefKIRIKAEMode = 1
        Else
            Loc_DefKIRIKAEMode = Convert.ToInt32(AtmpGraphModeKIRIKAE)
        End If
        If AtmpTEMPScaleFlag = "" Then
            Loc_TemperatureScaleFlag = 0
        Else
            Loc_TemperatureScaleFlag = Convert.ToInt32(AtmpTEMPScaleFlag)
        End If

        Return 0
    End Function

    Private Sub DoErrMsg1()
        MsgBox("入力データが間違っています。", MsgBoxStyle.OkOnly, Me.Text)
    End Sub

    Private Sub FrmMaintenanceSet2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FrmMaintenanceSet2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        ' Reset so the caller sees 0 unless btnOK_Click completes and sets 1.
        G_IF_SUBFORMRESULT = 0

        Call DoCenterForm(Me)
        ' Captions are switched before the screen is filled; when G_Language is 0 the designer
        ' captions stay.
        DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    ''' <summary>
    ''' Order matters: validate, check the word, copy the fields to the globals, save both INI
    ''' groups, set the result to 1, then close. Saving before DoLocal2Global would write the old
    ''' global values.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If DoGetScreenData() <> 0 Then
            Exit Sub
        End If

        ' The word must match this literal exactly after trimming, and the comparison is
        ' case-sensitive.
        If Loc_NINSHOU <> "MAINTENANCE_PASSWORD" Then
            MsgBox("正しい認証ワードを入れてください。", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        Call DoLocal2Global()
        Call DoMaintenance_SaveINI_END_AND_REBOOT1()
        Call DoMaintenance_SaveINI3()
        G_IF_SUBFORMRESULT = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The validated settings serve only as a gate here. They are not copied to the globals or
    ''' saved, and G_IF_SUBFORMRESULT stays 0.
    ''' </summary>
    Private Sub btnRegAutoStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegAutoStart.Click
        If DoGetScreenData() <> 0 Then
            Exit Sub
        End If

        If Loc_NINSHOU <> "MAINTENANCE_PASSWORD" Then
            MsgBox("正しい認証ワードを入れてください。", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        Dim Atmp As String
        Atmp = DoRetCurrentVersionRunExeName()
        ' A nonzero result from KSPFileIsExist is treated as the executable being absent, and the
        ' message shows the path that was checked.
        If KSPFileIsExist(Atmp) <> 0 Then
            MsgBox("自動起動に登録するファイルがありません。(" & Atmp & ")", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        Call DoSetCurrentVersionRun()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Like registration, this handler leaves the settings unsaved and the result at 0.
    ''' </summary>
    Private Sub btnDeleteAutoRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAutoRun.Click
        If DoGetScreenData() <> 0 Then
            Exit Sub
        End If

        If Loc_NINSHOU <> "MAINTENANCE_PASSWORD" Then
            MsgBox("正しい認証ワードを入れてください。", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        Dim Atmp As String
        Atmp = Me.txtAutoRun.Text.Trim
        ' Emptiness is judged from the displayed txtAutoRun text, not by asking again for the
        ' current entry.
        If Atmp.Length < 1 Then
            MsgBox("現在、自動起動の登録はありません。", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        Call DoDeleteCurrentVersionRun()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the form title and two button captions are translated; the message boxes keep their
    ''' Japanese text.
    ''' </summary>
    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If

        '1.FrmMaintenanceSet2
        Me.Text = "Maintenance(2)Set"
        '2.btnCancel
        Me.btnCancel.Text = "Exit"
        '3.btnOK
        Me.btnOK.Text = "Submit"

    End Sub
End Class
