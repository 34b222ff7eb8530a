''' <summary>
''' Fills the splash labels with the application's title and version, read from its assembly
''' information when the form loads.
''' </summary>
Public Class SplashScreen

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblApplicationTitle.Text = My.Application.Info.Title
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub
End Class
