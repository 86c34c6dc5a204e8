' Edits channel master entries kept in shared global arrays. The list shows channels 1 and 2 as
' "NN:name:number", and selecting a row copies that channel into the text boxes. The register and
' clear buttons write or reset one array slot and then rebuild the list. Each exit button disables
' every button first, then either calls DoInitMasCh or calls DoSetCh for channels 1 and 2, and
' closes the form.
Imports System.Math

Public Class FrmMasChannel

    Private Sub FrmMasChannel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' アイコンの設定
        Me.Icon = G_MyIcon

        ' フォームの背景色を設定
        Me.BackColor = G_bBackColor

        DoInitList()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from the globals. Row 0 is a header, so rows 1 and 2 match channel numbers
    ''' 1 and 2.
    ''' </summary>
    Private Sub DoInitList()

        Dim i As Integer

        LstCh.Items.Clear()
        LstCh.Items.Add("チャンネル一覧")
        For i = 1 To 2
            LstCh.Items.Add(Format(i, "00") & ":" & G_ChName(i) & ":" & G_GOUKINumber(i))
        Next

        DoBtnEnabled(True)

        ' After Clear the index is -1, so selecting the header raises the selection handler, which
        ' empties the text boxes.
        LstCh.SelectedIndex = 0

    End Sub

    Private Sub LstCh_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstCh.SelectedIndexChanged

        Dim iChNo As Integer

        If LstCh.SelectedIndex = 0 Then
            txtChNo.Text = ""
            txtChName.Text = ""
            TxtBrName.Text = ""

            Return
        End If

        ' The channel number is read from the first two characters of the row, e.g. "02:..." gives
        ' 2, which relies on the "00" format used in DoInitList.
        iChNo = Val(Mid(LstCh.SelectedItem, 1, 2))

        txtChNo.Text = Format(iChNo, "")
        txtChName.Text = G_ChName(iChNo)
        TxtBrName.Text = G_GOUKINumber(iChNo)


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim iChNo As Integer
        Dim sChName As String
        Dim sBrName As String
        Dim svClient As String
        Dim svGroup As String
        Dim svBunrui As String

        iChNo = Val(txtChNo.Text)

        sChName = Trim(txtChName.Text)

        sBrName = Trim(TxtBrName.Text)

        ' Registration always stores 1 for client, group and classification, while Button2 resets
        ' them to 0.
        svClient = 1
        svGroup = 1
        svBunrui = 1

        ' A number outside 1 to GC_Ch_Max stops here before any array slot is written.
        If iChNo > GC_Ch_Max Or iChNo < 1 Then
            MsgBox("Ch番号は１～" & GC_Ch_Max & "までの数値を入力してください", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        ' Both trimmed fields must be non-empty, and either one missing jumps to the shared
        ' message below.
        If sChName = "" Then
            GoTo ChNameNothing
        End If

        If sBrName = "" Then
            GoTo ChNameNothing
        End If

        G_ChName(iChNo) = sChName
        G_GOUKINumber(iChNo) = sBrName
        G_ChClient(iChNo) = svClient
        G_ChGroup(iChNo) = svGroup
        G_ChBunrui(iChNo) = svBunrui

        DoInitList()

        Exit Sub

ChNameNothing:
        MsgBox("Ch名を入力してください", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim iChNo As Integer
        Dim sChName As String
        Dim sBrName As String

        iChNo = Val(txtChNo.Text)
        sChName = ""
        sBrName = ""

        If iChNo > GC_Ch_Max Or iChNo < 1 Then
            MsgBox("Ch番号は１～" & GC_Ch_Max & "までの数値を入力してください", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        ' Clearing blanks both strings and zeroes the three codes for that channel only.
        G_ChName(iChNo) = sChName
        G_GOUKINumber(iChNo) = sBrName
        G_ChGroup(iChNo) = 0
        G_ChClient(iChNo) = 0
        G_ChBunrui(iChNo) = 0

        DoInitList()

    End Sub

    Private Sub BtnInitExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInitExit.Click

        ' Buttons are disabled first so none can be clicked again before Close runs.
        DoBtnEnabled(False)

        ' マスタの状態をチェックし、正しい状態に設定
        Call DoInitMasCh()

        Me.Close()

    End Sub


    Private Sub BtnRegExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegExit.Click

        Dim i As Integer

        DoBtnEnabled(False)

        ' Only channels 1 and 2 are passed to DoSetCh, the same range the list shows.
        For i = 1 To 2
            Call DoSetCh(i)
        Next

        Me.Close()

    End Sub

    Private Sub DoBtnEnabled(ByVal iSts As Boolean)

        Button1.Enabled = iSts
        Button2.Enabled = iSts

        BtnInitExit.Enabled = iSts
        BtnRegExit.Enabled = iSts

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtBrName.TextChanged

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
