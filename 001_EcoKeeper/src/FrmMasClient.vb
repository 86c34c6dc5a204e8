''' <summary>
''' Lets the user edit one client name held in the shared global G_ClientName and save it. On load
''' the form takes its icon and background colour from globals, fills the text box from
''' G_ClientName, then swaps captions if a non-Japanese language is selected. Submit writes the
''' trimmed text back to G_ClientName before calling DoSaveMasClient, so the save works from the
''' global rather than the text box.
''' </summary>
Public Class FrmMasClient

#Region " フォーム初期表示処理 "

    ' --------------------------------------------------------------------------------
    '   画面初期処理
    ' --------------------------------------------------------------------------------
    Private Sub DoInitScreen()

        ' ロケーション名設定
        txtClientName.Text = G_ClientName

    End Sub

#End Region

#Region " 画面情報変換処理 "

    ' --------------------------------------------------------------------------------
    '   DB保管用ワーク格納処理
    '
    '   リターンＣｏｄｅ： 0 --- 正常
    '                     -1 --- 異常
    ' --------------------------------------------------------------------------------
    Private Function DoGetScreen() As Integer

        ' Only leading and trailing white space is removed; inner spaces stay, so "  Tokyo Lab "
        ' becomes "Tokyo Lab".
        G_ClientName = txtClientName.Text.Trim() '半角スペースは除去（削除）

        ' Nothing is validated here, so a blank name still returns 0 and goes on to be saved.
        Return 0

    End Function

#End Region

#Region " フォームロード完了処理 "

    ' --------------------------------------------------------------------------------
    '   フォームロード完了時
    ' --------------------------------------------------------------------------------
    Private Sub FrmMasClient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' アイコン設定
        Me.Icon = G_MyIcon

        ' 背景色設定
        Me.BackColor = G_bBackColor

        ' 画面初期表示
        Call DoInitScreen()

        ' 言語切り替え
        Call DoSwitchingLanguage()

    End Sub

#End Region

#Region " ボタン押下処理 "
    ' ------------------------------------------------------------
    '   変更 / 登録ボタン押下イベントトリガ
    ' ------------------------------------------------------------
    Private Sub CmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSubmit.Click

        ' Starts at 0, the success code, and is then replaced by DoGetScreen's result.
        Dim iCtrl As Integer = 0

        ' 画面情報をグローバル変数へ格納
        iCtrl = DoGetScreen()
        ' A nonzero code stops before DoSaveMasClient, so no save happens.
        If (iCtrl <> 0) Then
            Return
        End If

        ' マスタ情報の保存（変更&登録)
        Call DoSaveMasClient()

    End Sub

    ' ------------------------------------------------------------
    '   戻るボタン押下イベントトリガ
    ' ------------------------------------------------------------
    Private Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click

        '   フォームを閉じる
        Me.Close()

    End Sub
#End Region

#Region " 言語切り替え処理 "
    ' --------------------------------------------------------------------------------
    '   画面言語切り替え
    ' --------------------------------------------------------------------------------
    Private Sub DoSwitchingLanguage()

        ' 日本語を選択している場合、以下の処理を行わない
        If G_Language = 0 Then
            ' With G_Language 0 the designer's captions stay; any other value takes the title,
            ' label and button texts from the G_MSG_ globals.
            Exit Sub
        End If

        ' フォームタイトル
        Me.Text = G_MSG_MASCLIENT_TITLE

        '各項目表示の変更
        lblItem.Text = G_MSG_MASCLIENT_01

        '[登録]、[戻る]ボタン変更
        CmdExit.Text = G_MSG_FORM_BTN02
        ' Only captions change, so the name already placed in the text box stays as it is.
        CmdSubmit.Text = G_MSG_FORM_BTN01

    End Sub
#End Region

End Class
