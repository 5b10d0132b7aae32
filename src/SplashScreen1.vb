''' <summary>
''' Shows the assembly's title and three-part version on the splash screen when it loads.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ApplicationTitle.Text = My.Application.Info.Title 'program title from the assembly
        Version.Text = "Version " + My.Application.Info.Version.ToString(3)
    End Sub

End Class
