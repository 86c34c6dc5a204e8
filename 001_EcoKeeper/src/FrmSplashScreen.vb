Public NotInheritable Class FrmSplashScreen
    Private Sub FrmSplashScreen_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ApplicationTitle.Text = G_ApplicationTitleTextDmd
        ' The label's designer text serves as the format string, filled with the major and minor
        ' version numbers.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Copyright.Text = G_CopyrightText2

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        ' Ticks do nothing until the flag reaches 1; disabling the timer then makes this branch
        ' run once.
        If (G_SYS_SYS_READ = 1) Then
            Timer1.Enabled = False
            If (G_SYS_SPLASH = 1) Then
                Copyright.Text = G_CopyrightText2
                If (System.IO.File.Exists(G_CopyrightImagePath)) Then
                    Try
                        ' A failed image load is ignored, leaving the background unset.
                        MainLayoutPanel.BackgroundImage = System.Drawing.Image.FromFile(G_CopyrightImagePath)
                    Catch ex As Exception
                    End Try
                End If
            Else
                Copyright.Text = G_CopyrightText1
            End If
        End If

    End Sub
End Class
