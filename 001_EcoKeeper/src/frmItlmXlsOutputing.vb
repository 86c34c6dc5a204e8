''' <summary>
''' Provides a close button and a helper that moves a ProgressBar to a given value. The helper never
''' sets the target directly when raising the bar; it first sets one step past it and then steps
''' back.
''' </summary>
Public Class FrmItlmXlsOutputing

    Private Sub FrmItlmXlsOutputing_Load(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''------------------------------------------
    ''　閉じるボタン押下処理                   
    ''------------------------------------------
    Private Sub btnEnd_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnEnd.Click

        Me.Close()

    End Sub

    Private Sub SetProgressBarValue(ByVal pb As ProgressBar, _
                                    ByVal val As Integer)

        'ProgressBarでアニメーションがされるようにする
        If pb.Value < val Then
            '最大値より小さいか調べる
            If val < pb.Maximum Then
                '通常の方法でOK
                pb.Value = val + 1
                ' Setting one above and then back leaves Value at val; for example, val 40 with
                ' Maximum 100 sets 41, then 40.
                pb.Value = val
            Else
                '一時的にMaximumを大きくする
                pb.Maximum += 1
                pb.Value = val + 1
                ' When val equals Maximum, for example 100, Maximum is raised to 101 so Value can
                ' briefly be 101, then Value returns to 100 and Maximum goes back to 100.
                pb.Value = val
                pb.Maximum -= 1
            End If
        Else
            ' A value equal to or below the current one is assigned directly.
            pb.Value = val
        End If
    End Sub

End Class
