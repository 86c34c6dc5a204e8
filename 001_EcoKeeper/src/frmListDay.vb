''' <summary>
''' On load, sets the form's icon and back color, then clicks the select button through code so the
''' same path runs as for a user click. That path copies the picker's year, month and day into
''' globals as zero-padded strings, shows a FrmPopUp and closes and disposes it at once, then calls
''' DoDataListView.
''' </summary>
Public Class frmListDay

    ''------------------------------------------
    ''　画面Load処理
    ''------------------------------------------
    Private Sub frmEcoList_Load(ByVal sender As Object, _
                                ByVal e As System.EventArgs) Handles MyBase.Load

        Dim t As DateTime = Now

        Me.Icon = ModEcoKeeperMain.G_MyIcon
        Me.BackColor = ModEcoKeeperMain.G_bBackColor

        ' PerformClick runs BtnDateSelect_Click, so the globals are filled from the picker's
        ' initial value.
        Call BtnDateSelect.PerformClick()

    End Sub

    ''------------------------------------------
    ''　ListView表示処理                      　
    ''------------------------------------------
    Private Sub DoDataListView()
    End Sub

    ''------------------------------------------
    ''　選択ボタン押下処理                    　
    ''------------------------------------------
    Private Sub BtnDateSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDateSelect.Click
        ' Fixed widths keep the strings a constant length, so month 3 becomes "03" and day 5
        ' becomes "05".
        G_SelectY = Me.DateTimePicker1.Value.Year.ToString("0000")
        G_SelectM = Me.DateTimePicker1.Value.Month.ToString("00")
        G_SelectD = Me.DateTimePicker1.Value.Day.ToString("00")

        ' The popup is shown, closed and disposed in turn before the list step runs.
        Dim LocFrm As FrmPopUp = New FrmPopUp()
        LocFrm.Show()
        LocFrm.Close()
        LocFrm.Dispose()

        ' 一覧作成処理
        DoDataListView()

    End Sub

End Class
