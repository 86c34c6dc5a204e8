' A settings dialog for a second serial link and one channel's details. On load it lists the
' serial ports the system reports, six fixed baud rates and three parity choices, preselecting
' each from the shared G_RS_*_2 globals, and shows the name and two number fields for channel
' Loc_Ch. Submit writes the controls back into those globals, calls DoSetCh2 and DoSetComSetting2,
' then closes. Closing, by either button, also calls DoInitComSetting. Focus handlers colour the
' active control orange and restore white when it loses focus.
Option Explicit

Imports System.Windows.Forms

Public Class FrmComSetting2

    ''' <summary>
    ''' Set to 1 and not changed by the shown code, so load and submit always read and write the
    ''' same slot of G_ChName_2, G_GOUKINumberPM1 and G_GOUKINumberPM2.
    ''' </summary>
    Dim Loc_Ch As Integer = 1

    Private Sub DoSubmit()
        G_COM_Valid2 = 0
        ' With no port selected, SelectedItem is Nothing and G_RS_Com_2 keeps its earlier value.
        If ListBox1.SelectedItem IsNot Nothing Then
            G_RS_Com_2 = ListBox1.SelectedItem.ToString
        End If
        ' Indexes follow the order in which DoSetItems adds the rates, so index 2 stores "19200".
        ' With nothing selected the index is -1, no case matches and G_RS_Disc_2 keeps its value.
        Select Case ListBox2.SelectedIndex
            Case 0
                G_RS_Disc_2 = "4800"
            Case 1
                G_RS_Disc_2 = "9600"
            Case 2
                G_RS_Disc_2 = "19200"
            Case 3
                G_RS_Disc_2 = "38400"
            Case 4
                G_RS_Disc_2 = "57600"
            Case 5
                G_RS_Disc_2 = "115200"
        End Select
        G_ChName_2(Loc_Ch) = txtPowerMeterName.Text
        ' The numbers are stored as typed, only trimmed, not in the two-digit form shown on load:
        ' typing "3" stores "3".
        G_GOUKINumberPM1(Loc_Ch) = Trim(txtPMMsNo1.Text)
        G_GOUKINumberPM2(Loc_Ch) = Trim(txtPMMsNo2.Text)
        ' DoSetCh2 runs after the three channel globals are written, so it is given the edited
        ' values.
        DoSetCh2(Loc_Ch)
        ' Data bits, parity and stop bits are copied as raw control text, with no range check
        ' here.
        G_RS_DataBits_2 = txtDataLen.Text
        G_RS_Parity_2 = CmbParity.Text
        G_RS_StopBits_2 = txtStopBit.Text
        ' Runs after every G_RS_*_2 assignment. Me.Close then raises FormClosed, so
        ' DoInitComSetting runs after it.
        DoSetComSetting2()
        Me.Close()
    End Sub

    Private Sub DoInitSreen()
        DoSetItems()
    End Sub

    Private Sub DoSetItems()
        Dim i As Integer
        Dim Str As String
        Dim Str1 = ""
        Dim strArr() As String

        i = 1
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()

        ' Only ports present at this moment are listed. With none, ListBox1 stays empty and has no
        ' selection.
        strArr = IO.Ports.SerialPort.GetPortNames

        'コレクションの配列を反復処理する
        For Each Str In strArr
            ListBox1.Items.Add(Str)
        Next

        ' Exact, case-sensitive match. A saved port that is no longer present leaves ListBox1
        ' without a selection.
        For i = 0 To ListBox1.Items.Count - 1
            If G_RS_Com_2 = ListBox1.Items(i).ToString() Then
                'ListBox1で選択されているアイテムを表示
                ListBox1.SelectedIndex = i
            End If
        Next
        '通信速度設定（4800～115200)
        ListBox2.Items.Add("4800")
        ListBox2.Items.Add("9600")
        ListBox2.Items.Add("19200")
        ListBox2.Items.Add("38400")
        ListBox2.Items.Add("57600")
        ListBox2.Items.Add("115200")
        For i = 0 To 5
            ' The field does not depend on i. A value that is not one of the six rates leaves
            ' ListBox2 unselected.
            Str1 = KspGetField(1, G_RS_Disc_2)
            If Str1 = ListBox2.Items(i).ToString() Then
                'ListBox2で選択されているアイテムを表示
                ListBox2.SelectedIndex = i
            End If
        Next
        txtPowerMeterName.Text = G_ChName_2(Loc_Ch)
        ' Any non-blank text goes through Val and a two-digit format: "5" shows as "05", and
        ' non-numeric "AB" gives Val 0 and shows as "00". Blank text takes the Else branch and is
        ' shown unchanged.
        If Trim(G_GOUKINumberPM1(Loc_Ch)) <> "" Or Val(Trim(G_GOUKINumberPM1(Loc_Ch))) > 0 Then
            txtPMMsNo1.Text = Format(Val(G_GOUKINumberPM1(Loc_Ch)), "00")
        Else
            txtPMMsNo1.Text = G_GOUKINumberPM1(Loc_Ch)
        End If
        If Trim(G_GOUKINumberPM2(Loc_Ch)) <> "" Or Val(Trim(G_GOUKINumberPM2(Loc_Ch))) > 0 Then
            txtPMMsNo2.Text = Format(Val(G_GOUKINumberPM2(Loc_Ch)), "00")
        Else
            txtPMMsNo2.Text = G_GOUKINumberPM2(Loc_Ch)
        End If

        'データ長設定（7～8)
        txtDataLen.Text = G_RS_DataBits_2.ToString()

        'パリティ設定
        Dim Str3 As String

        CmbParity.Items.Clear()
        CmbParity.Items.Add("NONE")
        CmbParity.Items.Add("ODD")
        CmbParity.Items.Add("EVEN")

        Str3 = G_RS_Parity_2
        ' An unrecognised parity falls back to NONE, so a later submit saves "NONE".
        Select Case Str3
            Case "NONE"
                CmbParity.SelectedIndex = 0
            Case "ODD"
                CmbParity.SelectedIndex = 1
            Case "EVEN"
                CmbParity.SelectedIndex = 2
            Case Else
                CmbParity.SelectedIndex = 0
        End Select

        'ｽﾄｯﾌﾟﾋﾞｯﾄ設定
        txtStopBit.Text = G_RS_StopBits_2.ToString()
    End Sub

    ''' <summary>
    ''' The six colour helpers only change BackColor. ByRef has no effect beyond passing the
    ''' control.
    ''' </summary>
    Private Sub DoTextBoxGotFocus(ByRef tbx As TextBox)
        With tbx
            .BackColor = Color.Orange       'バック・カラー
        End With
    End Sub

    Private Sub DoTextBoxLostFocus(ByRef tbx As TextBox)
        With tbx
            .BackColor = Color.White        'バック・カラー
        End With
    End Sub

    Private Sub DoListBoxGotFocus(ByRef tbx As ListBox)
        With tbx
            .BackColor = Color.Orange       'バック・カラー
        End With
    End Sub

    Private Sub DoListBoxLostFocus(ByRef tbx As ListBox)
        With tbx
            .BackColor = Color.White        'バック・カラー
        End With
    End Sub

    Private Sub DoCmbBoxGotFocus(ByRef tbx As ComboBox)
        With tbx
            .BackColor = Color.Orange       'バック・カラー
        End With
    End Sub

    Private Sub DoCmbBoxLostFocus(ByRef tbx As ComboBox)
        With tbx
            .BackColor = Color.White        'バック・カラー
        End With
    End Sub

    ''' <summary>
    ''' Handles every close path. After submit, DoInitComSetting follows DoSetComSetting2. After
    ''' Exit it runs twice, once in CmdExit_Click and once here.
    ''' </summary>
    Private Sub FrmComSetting2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Call DoInitComSetting()
    End Sub

    ''' <summary>
    ''' The icon and background come from shared globals. The controls are filled only after that.
    ''' </summary>
    Private Sub FrmComSetting2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        MyBase.BackColor = G_bBackColor
        Call DoInitSreen()
    End Sub

    Private Sub CmdSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSubmit.Click
        Call DoSubmit()
    End Sub

    Private Sub CmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        ' DoInitComSetting is called without writing any control values, so the G_RS_*_2 globals
        ' keep what they held before the dialog opened.
        Call DoInitComSetting()
        Me.Close()
    End Sub

    Private Sub txtEcoKeeperName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPowerMeterName.GotFocus
        DoTextBoxGotFocus(txtPowerMeterName)
    End Sub

    Private Sub txtEcoKeeperName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPowerMeterName.LostFocus
        DoTextBoxLostFocus(txtPowerMeterName)
    End Sub

    Private Sub txtDataLen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataLen.GotFocus
        DoTextBoxGotFocus(txtDataLen)
    End Sub

    Private Sub txtDataLen_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataLen.LostFocus
        DoTextBoxLostFocus(txtDataLen)
    End Sub

    Private Sub txtMsNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPMMsNo1.GotFocus
        DoTextBoxGotFocus(txtPMMsNo1)
    End Sub

    Private Sub txtMsNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPMMsNo1.LostFocus
        DoTextBoxLostFocus(txtPMMsNo1)
    End Sub

    Private Sub txtStopBit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStopBit.GotFocus
        DoTextBoxGotFocus(txtStopBit)
    End Sub

    Private Sub txtStopBit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStopBit.LostFocus
        DoTextBoxLostFocus(txtStopBit)
    End Sub

    Private Sub ListBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.GotFocus
        DoListBoxGotFocus(ListBox1)
    End Sub

    Private Sub ListBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.LostFocus
        DoListBoxLostFocus(ListBox1)
    End Sub

    Private Sub ListBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.GotFocus
        DoListBoxGotFocus(ListBox2)
    End Sub

    Private Sub ListBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.LostFocus
        DoListBoxLostFocus(ListBox2)
    End Sub

    Private Sub CmbParity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbParity.GotFocus
        DoCmbBoxGotFocus(CmbParity)
    End Sub

    Private Sub CmbParity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbParity.LostFocus
        DoCmbBoxLostFocus(CmbParity)
    End Sub
End Class
