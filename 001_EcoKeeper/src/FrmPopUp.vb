''' <summary>
''' Short-lived "reading data" notice; the callers create it, show it and close it around a read.
''' </summary>
Public Class FrmPopUp

    Private Sub FrmPopUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' 表示メッセージ（言語切り替え済みの読込中メッセージ）
        lblMsg.Text = G_MSG_READING_WAIT

        '画面センタリング
        Call DoCenterForm(Me)

    End Sub

End Class
