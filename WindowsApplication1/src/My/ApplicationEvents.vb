Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Runs before the main form is created: DPI awareness first, then the saved theme.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ScreensConfigurationDetector.SetDpiByScreens()
            ScreensConfigurationDetector.SetTheme(My.Settings.Theme)
        End Sub
    End Class

End Namespace
