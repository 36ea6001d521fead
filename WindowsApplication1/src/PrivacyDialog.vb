' Lets the user choose whether analytics are sent. The form opens on the stored SendAnalytics
' choice, and each radio toggle writes that choice back and saves it. OK records that a privacy
' choice was made and closes with an OK result.
Imports System.Net.Http

Public Class PrivacyDialog

    Private Sub PrivacyDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The matching radio button is selected so the dialog opens on the current stored choice.
        If My.Settings.SendAnalytics Then
            RadioButtonAccept.CheckState = CheckState.Checked
        Else
            RadioButtonDecline.CheckState = CheckState.Checked
        End If

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        My.Settings.HasSetPrivacy = True
        My.Settings.Save()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub ButtonPrivacy_Click(sender As Object, e As EventArgs) Handles ButtonPrivacy.Click
        Dim sInfo As New ProcessStartInfo("http://support.contoso-software.example/hc/en-us/articles/360055376173")
        Process.Start(sInfo)
    End Sub

    Private Async Sub RadioButtonAccept_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadioButtonAccept.ToggleStateChanged


        If args.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
            My.Settings.SendAnalytics = True
        Else
            My.Settings.SendAnalytics = False
            Using client As New HttpClient
                ' On decline, asks the analytics service to delete data kept under this Uid. Any
                ' failure is swallowed, so the setting is still saved.
                Dim uri As New Uri("https://core.contoso-catalog.example/AnalyticsApi/Analytics/" & My.Settings.Uid)
                Try
                    Await client.DeleteAsync(uri)
                Catch ex As Exception

                End Try
            End Using
        End If
        ' In this Async Sub, the save runs only after the awaited delete has finished.
        My.Settings.Save()
    End Sub
End Class
