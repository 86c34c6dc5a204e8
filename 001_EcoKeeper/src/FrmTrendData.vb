''' <summary>
''' Displays a form that takes its icon and background color from shared values on load, shows
''' itself, and gives focus to the exit button, which closes it; a helper paints a text box black
''' with yellow text.
''' </summary>
Public Class FrmTrendData

    ' ----------------------------------------------------------------------------------
    ' FrmTrendDataフォームロード
    ' ----------------------------------------------------------------------------------
    Private Sub FrmTrendData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' フォーム定義
        Me.Icon = G_MyIcon
        Me.BackColor = G_bBackColor

        ' ---------------------------------------------------------------
        ' フォームの表示
        ' ---------------------------------------------------------------
        Me.Show()

        ' Focus is set only after Show, because a control on a form that is not yet visible cannot
        ' take focus.
        CmdExit.Focus()

    End Sub


    ' ----------------------------------------------------------------------------------
    ' ＴｅｘｔＢｏｘの表示を初期化（黒地に黄色）
    ' ----------------------------------------------------------------------------------
    Private Sub InitTextBox(ByRef tbx As TextBox)
        ' 背景色、前景色設定
        tbx.BackColor = Color.Black
        ' Only the two colors change; the box's text, font and size stay as they were.
        tbx.ForeColor = Color.Yellow
    End Sub

    ' ----------------------------------------------------------------------------------
    ' ﾌｫｰﾑを閉じる
    ' ----------------------------------------------------------------------------------
    Private Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click

        ' Closing a form shown modelessly also disposes it, so it must be created anew to be shown
        ' again.
        Me.Close()

    End Sub

End Class
