''' <summary>
''' Shown while the main form loads, and again from Help > About.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ApplicationTitle.Text = My.Application.Info.Title
        Me.Text = My.Application.Info.Title
        Version.Text = "Version " & My.Application.Info.Version.ToString(3)
    End Sub

End Class
