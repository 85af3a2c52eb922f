''' <summary>
''' Fills the splash screen's title and version labels from the application's info when the screen
''' loads.
''' </summary>
Public NotInheritable Class FormSplashScreen

    Private Sub FormSplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ApplicationTitle.Text = My.Application.Info.Title
        Version.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

End Class
