''' <summary>
''' A settings form for eight temperature-module slots, each shown as a combo box. On load it copies
''' the shared G_TemperatureAttachment values into a local array, turns every nonzero value into 1,
''' and uses each value as its combo's SelectedIndex. Edits and defaults touch only the local array
''' until Submit. Submit copies it back to the globals, saves through DoSaveINIAtachment and sets
''' G_IF_SUBFORMRESULT to 1. Any other close leaves the flag at the 0 set on load.
''' </summary>
Public Class FrmAttachment

#Region "メンバー定義"
    Const C_ATTACHCNT = 8           '設定可能な温度モジュール数
    ''' <summary>
    ''' C_ATTACHCNT is the upper bound here, so the array has nine elements (0–8); the code uses
    ''' only indexes 0–7.
    ''' </summary>
    Private Loc_TemperatureAttachment(C_ATTACHCNT) As Integer
#End Region

#Region "初期表示"
    'フォーム初期化
    Private Sub DoInitScreen()
        DoGlobal2Local()            '■ローカル変数へコピー
        ' Runs before display so each combo gets index 0 or 1; a stored 5 or -2 both show as index
        ' 1.
        DoNormalizeLocalVal()       '■ローカル変数の正規化
        DoDispScreen()              '■画面反映
    End Sub

    'ローカル変数→表示(スクリーン反映)
    Private Sub DoDispScreen()
        cmb01.SelectedIndex = Loc_TemperatureAttachment(0)
        cmb02.SelectedIndex = Loc_TemperatureAttachment(1)
        cmb03.SelectedIndex = Loc_TemperatureAttachment(2)
        cmb04.SelectedIndex = Loc_TemperatureAttachment(3)
        cmb05.SelectedIndex = Loc_TemperatureAttachment(4)
        cmb06.SelectedIndex = Loc_TemperatureAttachment(5)
        cmb07.SelectedIndex = Loc_TemperatureAttachment(6)
        cmb08.SelectedIndex = Loc_TemperatureAttachment(7)
    End Sub

    'グローバル変数→ローカル変数
    Private Sub DoGlobal2Local()
        ' i runs 1 to 8 and i - 1 addresses slots 0–7.
        For i As Integer = 1 To C_ATTACHCNT
            Loc_TemperatureAttachment(i - 1) = G_TemperatureAttachment(i - 1)
        Next
    End Sub

    'ローカル変数→グローバル変数
    Private Sub DoLocal2Global()
        For i As Integer = 1 To C_ATTACHCNT
            G_TemperatureAttachment(i - 1) = Loc_TemperatureAttachment(i - 1)
        Next
    End Sub

    'ローカル変数の正規化
    Private Sub DoNormalizeLocalVal()
        For i As Integer = 1 To C_ATTACHCNT
            If Loc_TemperatureAttachment(i - 1) <> 0 Then
                Loc_TemperatureAttachment(i - 1) = 1
            End If
        Next
    End Sub

    '画面上の値をローカル変数へ(入力チェック)
    Private Function DoGetScreenData() As Integer
        ' A combo with no selection yields -1, which is stored as is.
        Loc_TemperatureAttachment(0) = cmb01.SelectedIndex
        Loc_TemperatureAttachment(1) = cmb02.SelectedIndex
        Loc_TemperatureAttachment(2) = cmb03.SelectedIndex
        Loc_TemperatureAttachment(3) = cmb04.SelectedIndex
        Loc_TemperatureAttachment(4) = cmb05.SelectedIndex
        Loc_TemperatureAttachment(5) = cmb06.SelectedIndex
        Loc_TemperatureAttachment(6) = cmb07.SelectedIndex
        Loc_TemperatureAttachment(7) = cmb08.SelectedIndex

        ' Always returns 0, so the check in btnOK_Click never stops the save.
        Return (0)
    End Function

#End Region

#Region "フォーム操作"

    '■フォームクローズ
    Private Sub FrmAttachment_FormClosed(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    '■フォームロード
    Private Sub FrmAttachment_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles MyBase.Load

        Me.Icon = G_MyIcon
        ' Reset first so that closing without Submit reports 0.
        G_IF_SUBFORMRESULT = 0

        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        DoInitScreen()              '■初期処理

    End Sub

    '■標準設定ボタン
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' The defaults go to the screen's copy only; the globals change on 登録.
        Array.Copy(G_TemperatureAttachmentDEFAULT, Loc_TemperatureAttachment, C_ATTACHCNT)    '■標準値設定
        ' Defaults pass through the same 0/1 mapping as loaded values.
        DoNormalizeLocalVal()                       '■ローカル変数の正規化
        DoDispScreen()                              '■画面反映
    End Sub

    '■適応ボタン
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        '入力チェック
        If DoGetScreenData() <> 0 Then Exit Sub

        '変数反映
        Call DoLocal2Global()
        ' Runs after DoLocal2Global so the saved data holds the new values.
        Call DoSaveINIAtachment()

        G_IF_SUBFORMRESULT = 1
        Close()

    End Sub

    '■完了ボタン
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

#End Region

    '言語セレクト
    Private Sub DoSwitchingLanguage()
        ' At 0 the designer captions stay; any other value switches to English captions.
        If G_Language = 0 Then
            Exit Sub
        End If
        '-- タイトル
        Me.Text = "Attachment Set"

        '-- 各ボタン
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"

    End Sub

End Class
