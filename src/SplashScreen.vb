''' <summary>
''' The application framework's splash screen (My.MyApplication.OnCreateSplashScreen). The
''' framework shows it on its own thread while Main loads, so it reads only My.Application.Info.
''' </summary>
Public Class SplashScreen

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' No log exists yet (Main creates it in MainInit), so a failure just leaves the designer
        ' texts.
        Try
            TitleLabel.Text = My.Application.Info.AssemblyName
            VersionLabel.Text = "Version " & My.Application.Info.Version.ToString
        Catch ex As Exception
        End Try
    End Sub

End Class
