' Collects an email and password, verifies them with Utilities.CheckLogin against frmMain's table
' suffix, and on success stores them as a Windows credential, saves settings and hands off to
' frmMain.launchRdp. The form also hides the startup delay control for some distributors, persists
' and applies the theme choice, and requests a password email from a web API. SetDistributor has
' to run before the form loads, because the Load handler reads Distributor to decide what to show.
' frmMain.autoLaunchSettings.AllowAnalytics decides whether the privacy button is usable and
' whether its tooltip appears.
Imports System.IO
Imports System.Net
Imports System.IO.File
Imports Telerik.WinControls.Layouts
Imports CredentialManagement
Imports Telerik.WinControls.UI
Imports System.Net.Http
Imports Newtonsoft.Json

Public Class frmSettings
    Private Distributor As String
    ''' <summary>
    ''' Base address for the password retrieval request; NewPasswordRetrieval appends
    ''' "/api/password" and a query string.
    ''' </summary>
    Dim apiAddress As String = "http://ecatalog-api.example/ecatuserapi"
    Public Function GetDistributor()
        Return Distributor
    End Function

    Public Sub SetDistributor(ByVal distributor As String)
        Me.Distributor = distributor
    End Sub

    Private showPassword As Boolean = False

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only these two exact values hide the delay spinner; any other value, including an unset
        ' distributor, shows it.
        Select Case Distributor
            Case "galsavel", "auto_galsavel"
                lblStartupDelay.Visible = False
                udStartupDelay.Visible = False
            Case Else
                lblStartupDelay.Visible = True
                udStartupDelay.Visible = True
        End Select
        udStartupDelay.Value = My.Settings.StartupDelay
        If frmMain.autoLaunchSettings.AllowAnalytics = False Then ButtonPrivacySettings.ButtonElement.Enabled = False
        ThemeDropDownList.SelectedIndex = My.Settings.Theme
        ' Below Windows 10 the first theme is disabled, and a stored index under 1 is forced to 1
        ' and saved. For example, Theme 0 with OS major version 6 becomes 1.
        If Environment.OSVersion.Version.Major < 10 Then
            ThemeDropDownList.Items.First.Enabled = False
            If ThemeDropDownList.SelectedIndex < 1 Then
                My.Settings.Theme = 1
                My.Settings.Save()
                ThemeDropDownList.SelectedIndex = 1
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel ends the whole application, not only this form.
        Application.Exit()
    End Sub

    Private Sub btnShowPassword_Click(sender As Object, e As EventArgs) Handles btnShowPassword.Click
        ' showPassword tracks the current mask state, so each click flips between plain text with
        ' one icon and "*" with the other.
        If showPassword = False Then
            txtPassword.PasswordChar = String.Empty
            showPassword = True
            btnShowPassword.Image = My.Resources.baseline_visibility_off_black_24dp
        Else
            txtPassword.PasswordChar = "*"
            showPassword = False
            btnShowPassword.Image = My.Resources.baseline_visibility_black_24dp
        End If
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If txtEmail.Text = String.Empty Or txtPassword.Text = String.Empty Then
            MessageBox.Show("Please enter an Email Address and Password and try again.")
            Exit Sub
        End If
        If Utilities.CheckLogin(frmMain.GetDatabaseTableSuffix(), txtEmail.Text, txtPassword.Text) = True Then
            ' The credential keyed by distributor and the previously saved email is deleted first.
            ' The same object is then retargeted to the new email, so changing the email leaves no
            ' old entry behind.
            Dim credentials As New Credential
            credentials.Target = frmMain.GetDistributor & "_" & My.Settings.EmailAddress
            credentials.Delete()
            My.Settings.EmailAddress = txtEmail.Text
            ' The startup delay is saved even when the spinner is hidden for the galsavel
            ' distributors.
            My.Settings.StartupDelay = Convert.ToInt32(udStartupDelay.Value)
            My.Settings.Version = My.Application.Info.Version.ToString
            My.Settings.Save()
            credentials.Username = txtEmail.Text
            credentials.Password = txtPassword.Text
            credentials.PersistanceType = PersistanceType.LocalComputer
            ' Target has the form distributor_email, the same pattern used for the delete above.
            credentials.Target = frmMain.GetDistributor & "_" & txtEmail.Text
            credentials.Save()
            ' The RDP launch starts before this form closes.
            frmMain.launchRdp()
            Me.Close()
        Else
            MessageBox.Show("The user name or password you entered was not correct.  Please re-enter your credentials and try again.")
        End If
    End Sub
    Private Sub NewPasswordRetrieval()
        Try
            ' The email is URI-escaped so characters such as "+" or "&" survive in the query
            ' string.
            Dim param As String = "?tableSuffix=" & frmMain.GetDatabaseTableSuffix() & "&userName=" & System.Uri.EscapeDataString(txtEmail.Text)
            Dim uri As New Uri(apiAddress & "/api/password" & param)
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)
            request.Method = "GET"
            Dim resStream As Stream = Nothing
            Dim reader As StreamReader = Nothing
            Try
                Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                resStream = response.GetResponseStream()
                reader = New StreamReader(resStream)
                Dim output As String = reader.ReadToEnd()
                Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
                ' The response body is read as a LogInResponses value. Only Success and
                ' InvalidAddress show a message, and any other value shows nothing.
                Dim returnStatus As ECatUserUtilities.LogInResponses = js.Deserialize(Of ECatUserUtilities.LogInResponses)(output)
                Select Case returnStatus
                    Case ECatUserUtilities.LogInResponses.Success
                        MessageBox.Show("The password has been sent to the email address entered.  Please check your email.  If the email is not in you inbox in 10 minutes please check your spam folder.")
                    Case ECatUserUtilities.LogInResponses.InvalidAddress
                        MessageBox.Show("The email address entered has not been registered.  Please try a new email address or register for a new account.")
                End Select
            Catch ex As Exception
                ' Any failure in the request, the read or the deserialization ends up at this
                ' single generic message.
                MessageBox.Show("There was a problem retrieving your password.  Please check your connection and try again.")
            Finally
                ' The stream and reader are closed whether or not the request succeeded.
                If resStream IsNot Nothing Then
                    resStream.Close()
                    resStream.Dispose()
                End If
                If reader IsNot Nothing Then
                    reader.Close()
                    reader.Dispose()
                End If

            End Try
        Catch ex As Exception
        Finally
            ' The outer Finally restores the default cursor on every path.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RadMenuItem1.Click
        Dim sInfo As ProcessStartInfo = New ProcessStartInfo("http://support.example/hc/en-us/sections/360005193313-Auto-Launcher")
        Process.Start(sInfo)
    End Sub

    Private Sub ThemeDropDownList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ThemeDropDownList.SelectedIndexChanged
        ' e.Position is the newly selected index. It is stored in settings and applied at once,
        ' but it is only saved to disk when Save is called elsewhere.
        My.Settings.Theme = e.Position
        ScreensConfigurationDetector.SetTheme(My.Settings.Theme)

    End Sub

    Private Sub ForgotPasswordButton_Click(sender As Object, e As EventArgs) Handles ForgotPasswordButton.Click
        ' Only an empty field is rejected here; the address format is left for the server to
        ' judge.
        If txtEmail.Text = "" Then
            MessageBox.Show("Please make sure you have entered an email address", "Email Required", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            NewPasswordRetrieval()
        End If
    End Sub

    Private Sub ButtonPrivacySettings_Click(sender As Object, e As EventArgs) Handles ButtonPrivacySettings.Click
        Dim newPd = New PrivacyDialog
        newPd.ShowDialog()
    End Sub

    Private Sub ButtonPrivacySettings_MouseEnter(sender As Object, e As EventArgs) Handles ButtonPrivacySettings.MouseEnter
        ' The tooltip explains why the button was disabled in the Load handler, and MouseLeave
        ' hides it again.
        If frmMain.autoLaunchSettings.AllowAnalytics = False Then
            AnalyticsToolTip.Show("Analytics collection has been disabled by your distributor", ButtonPrivacySettings)
        End If
    End Sub

    Private Sub ButtonPrivacySettings_MouseLeave(sender As Object, e As EventArgs) Handles ButtonPrivacySettings.MouseLeave
        AnalyticsToolTip.Hide(ButtonPrivacySettings)
    End Sub
End Class
