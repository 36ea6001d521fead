''' <summary>
''' Start-up jobs of the launcher against the stand-ins: settings service, update check, settings
''' upgrade, analytics consent and report, RDP settings, password migration and the alert mail.
''' </summary>
Public Class StartupJobsTests
    Implements IDisposable

    ''' <summary>
    ''' The shared default settings object: tests change and save it before a start, then Reload it
    ''' to read what the program saved.
    ''' </summary>
    Private ReadOnly settings As WindowsApplication1.My.MySettings = WindowsApplication1.My.MySettings.Default

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>Whether a request-log line after the first <paramref name="skip"/> holds <paramref name="part"/>.</summary>
    Private Shared Function Logged(skip As Integer, part As String) As Boolean
        ' skip is usually the log length taken before StartMain, so lines from earlier tests are
        ' ignored.
        Return Requests().Skip(skip).Any(Function(l) l.Contains(part))
    End Function

    Private Shared Function Field(main As WindowsApplication1.frmMain, name As String) As Object
        ' Reads a private field by reflection. A renamed field makes GetField return Nothing and
        ' GetValue throw.
        Return GetType(WindowsApplication1.frmMain).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main)
    End Function

    ''' <summary>
    ''' A set-up whose settings are saved, as the program finds them at start: the settings upgrade
    ''' reloads them.
    ''' </summary>
    Private Function Saved(change As Action) As Action
        Return Sub()
                   change()
                   ' Saving after the change, not before, is what puts the changed values into the
                   ' file.
                   settings.Save()
               End Sub
    End Function

    <Fact>
    Sub SettingsServiceRowGivesAnalyticsPermission()
        Sql("UPDATE autolaunch SET allow_analytics = 0 WHERE suffix = '_ma'")
        Try
            Dim n = Requests().Length, asked = False
            ' HasSetPrivacy False would normally bring up the consent dialog, so asked staying
            ' False shows that the row's permission decides.
            Dim main = StartMain(Saved(Sub() settings.HasSetPrivacy = False))
            Answer = Function(f)
                         asked = asked OrElse TypeOf f Is WindowsApplication1.PrivacyDialog
                         Return False
                     End Function
            ' The RDP settings request comes after the settings-service step, so it marks that
            ' step as finished.
            Assert.True(PumpUntil(Function() Logged(n, "/rdpsettings/api/rdpsettings")))
            Assert.Equal(42, main.autoLaunchSettings.DistributorId)
            Assert.False(main.autoLaunchSettings.AllowAnalytics)
            ' Not allowed: no consent dialog.
            Assert.False(asked)
        Finally
            Sql("UPDATE autolaunch SET allow_analytics = 1 WHERE suffix = '_ma'")
        End Try
    End Sub

    <Fact>
    Sub UpdateFeedGivesForcedUpdateOrStartupGoesOn()
        ' The feed at the launcher's own version: no dialog, start-up goes on.
        Dim n = Requests().Length, shown As String = Nothing
        Dim capture = Function(f As Form)
                          ' Keeps the first label of an "Update available" form and answers False
                          ' for every form.
                          If f.Text = "Update available" Then shown = f.Controls.OfType(Of Label)().First().Text
                          Return False
                      End Function
        Dim main = StartMain()
        Answer = capture
        Assert.True(PumpUntil(Function() Logged(n, "/rdpsettings/api/rdpsettings")))
        ' The feed was fetched with a 200 status.
        Assert.True(Logged(n, "/xml/updates/auto_galsavel.xml -> 200"))
        Assert.Null(shown)
        Assert.False(main.IsDisposed)

        Sql("UPDATE updates SET version = '2.0.0.0' WHERE distributor = 'auto_galsavel'")
        Try
            main = StartMain()
            Answer = capture
            Assert.True(PumpUntil(Function() main.IsDisposed))
            Assert.Contains("Installed version: 1.0.0.0", shown)
            Assert.Contains("New version: 2.0.0.0", shown)
        Finally
            Sql("UPDATE updates SET version = '1.0.0.0' WHERE distributor = 'auto_galsavel'")
        End Try

        ' An unreadable feed (404): the message, then start-up goes on.
        Sql("UPDATE updates SET distributor = 'gone' WHERE distributor = 'auto_galsavel'")
        Try
            n = Requests().Length
            StartMain()
            Assert.True(PumpUntil(Function() Logged(n, "/rdpsettings/api/rdpsettings")))
            ' The box is shown, yet the RDP settings are still fetched afterwards.
            Assert.Contains(Boxes, Function(b) b.Contains("problem reaching update server"))
        Finally
            Sql("UPDATE updates SET distributor = 'auto_galsavel' WHERE distributor = 'gone'")
        End Try
    End Sub

    <Fact>
    Sub UpdateFeedSilentForTenSecondsTimesOut()
        ' The feed answers after 11000 ms, longer than the ten seconds the launcher waits.
        Sql("UPDATE updates SET delay_ms = 11000 WHERE distributor = 'auto_galsavel'")
        Try
            Dim n = Requests().Length
            Dim main = StartMain()
            Assert.True(PumpUntil(Function() main.lblCountDown.Text = "Timeout checking for updates", 12))
            Assert.True(PumpUntil(Function() Logged(n, "/rdpsettings/api/rdpsettings")))
            ' The late answer does not run the start-up a second time.
            Assert.True(PumpUntil(Function() Logged(n, "/xml/updates/auto_galsavel.xml -> 200"), 5))
            ' An extra second gives a second start-up run time to show up in the log before the
            ' count.
            PumpUntil(Function() False, 1)
            ' Only one RDP settings request, although the feed answered after the timeout.
            Assert.Equal(1, Requests().Skip(n).Count(Function(l) l.Contains("/rdpsettings/api/rdpsettings")))
        Finally
            Sql("UPDATE updates SET delay_ms = 0 WHERE distributor = 'auto_galsavel'")
        End Try
    End Sub

    <Fact>
    Sub NoUpdateArgumentSkipsTheFeed()
        ' The argument is the process's own, so the launcher runs as a child; with analytics not
        ' allowed no consent dialog holds its start-up.
        Dim exe = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin/Debug/net48/WindowsApplication1.exe"))
        Sql("UPDATE autolaunch SET allow_analytics = 0 WHERE suffix = '_ma'")
        Dim n = Requests().Length
        ' The path is quoted, and "-noupdate" follows as the process's own argument.
        Dim child = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", """" & exe & """ -noupdate") With {.UseShellExecute = False})
        Try
            Assert.True(PumpUntil(Function() Logged(n, "/rdpsettings/api/rdpsettings"), 30))
            ' No request under the feed path was made at all.
            Assert.False(Logged(n, "/xml/updates/"))
        Finally
            child.Kill()
            ' Waiting for the exit means the process is gone before the row is restored.
            child.WaitForExit()
            Sql("UPDATE autolaunch SET allow_analytics = 1 WHERE suffix = '_ma'")
        End Try
    End Sub

    <Fact>
    Sub SettingsUpgradeIsMarkedAndSaved()
        ' The saved False makes the program run its settings upgrade; the reload below confirms
        ' that True was written to disk.
        StartMain(Saved(Sub() settings.hasBeenUpgraded = False))
        Assert.True(PumpUntil(Function() settings.hasBeenUpgraded))
        settings.Reload()
        Assert.True(settings.hasBeenUpgraded)
    End Sub

    ''' <summary>Answers the consent dialog with the given choice, then OK.</summary>
    Private Shared Function Choose(choice As Func(Of WindowsApplication1.PrivacyDialog, RadioButton)) As Func(Of Form, Boolean)
        ' Every other form gets False. The consent dialog gets the chosen radio button checked and
        ' OK pressed, and True is returned.
        Return Function(f)
                   Dim dialog = TryCast(f, WindowsApplication1.PrivacyDialog)
                   If dialog Is Nothing Then Return False
                   choice(dialog).Checked = True
                   dialog.OK_Button.PerformClick()
                   Return True
               End Function
    End Function

    <Fact>
    Sub ConsentDialogSavesChoiceAndDeclineDeletesStoredAnalytics()
        ' A fixed uid lets the test find its own analytics rows; the Finally removes them.
        Const uid = "consent-test-uid"
        Try
            ' Accept, from a saved "do not send".
            StartMain(Saved(Sub()
                                settings.HasSetPrivacy = False
                                settings.SendAnalytics = False
                                settings.Uid = uid
                            End Sub))
            Answer = Choose(Function(dialog) dialog.RadioButtonAccept)
            Assert.True(PumpUntil(Function() Sql("SELECT COUNT(*) FROM analytics WHERE uid = @p0", uid) = 1))
            settings.Reload()
            Assert.True(settings.SendAnalytics)
            Assert.True(settings.HasSetPrivacy)

            ' Decline: the stored record goes.
            Dim n = Requests().Length
            StartMain(Saved(Sub()
                                settings.HasSetPrivacy = False
                                settings.Uid = uid
                            End Sub))
            Answer = Choose(Function(dialog) dialog.RadioButtonDecline)
            ' Declining sends a DELETE for this uid to the analytics API; the row count then drops
            ' to 0.
            Assert.True(PumpUntil(Function() Logged(n, "DELETE https://core.contoso-catalog.example/AnalyticsApi/Analytics/" & uid & " -> 200")))
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM analytics WHERE uid = @p0", uid)))
            settings.Reload()
            Assert.False(settings.SendAnalytics)
            Assert.True(settings.HasSetPrivacy)
        Finally
            Sql("DELETE FROM analytics WHERE uid = @p0", uid)
        End Try
    End Sub

    <Fact>
    Sub AnalyticsReportKeepsItsUidAndNeedsConsent()
        Dim uid As String = Nothing
        Try
            StartMain()
            ' The program fills an empty Uid at start; the test picks up that generated value.
            Assert.True(PumpUntil(Function() Not String.IsNullOrEmpty(settings.Uid)))
            uid = settings.Uid
            Assert.True(PumpUntil(Function() Sql("SELECT json FROM analytics WHERE uid = @p0", uid) IsNot Nothing))
            Dim app = GetType(WindowsApplication1.frmMain).Assembly.GetName()
            Dim json = CStr(Sql("SELECT json FROM analytics WHERE uid = @p0", uid))
            ' Os is the platform enum's number, written as a string; OsBuild is the full version
            ' string.
            For Each part In {"""Uid"":""" & uid & """", """Application"":""" & app.Name & """", """Version"":""" & app.Version.ToString() & """",
                              """Distributor"":""auto_galsavel""", """Os"":""" & CInt(Environment.OSVersion.Platform) & """", """OsBuild"":""" & Environment.OSVersion.VersionString & """"}
                Assert.Contains(part, json)
            Next

            ' The next start (the Uid saved on exit) reports under the same Uid.
            Sql("DELETE FROM analytics WHERE uid = @p0", uid)
            ' Restarting with the saved Uid reports under that same value.
            StartMain(Saved(Sub() settings.Uid = uid))
            Assert.True(PumpUntil(Function() Sql("SELECT COUNT(*) FROM analytics WHERE uid = @p0", uid) = 1))
            Assert.Equal(uid, settings.Uid)

            ' Without consent nothing is sent.
            Sql("DELETE FROM analytics WHERE uid = @p0", uid)
            Dim n = Requests().Length
            StartMain(Saved(Sub()
                                settings.Uid = uid
                                ' With SendAnalytics off, the wait covers the settings step plus
                                ' one more second, and still no row may appear.
                                settings.SendAnalytics = False
                            End Sub))
            Assert.True(PumpUntil(Function() Logged(n, "/rdpsettings/api/rdpsettings")))
            PumpUntil(Function() False, 1)
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM analytics WHERE uid = @p0", uid)))
        Finally
            Sql("DELETE FROM analytics WHERE uid = @p0", uid)
        End Try
    End Sub

    <Fact>
    Sub RdpSettingsRowReachesLaunchFieldsAndItsMessageStopsCountdown()
        Const message = "Maintenance from 9 pm"
        ' The message is passed as @p0, and the Finally clears it again.
        Sql("UPDATE md_pw SET message = @p0 WHERE distributor = 'GALSAVEL__auto_galsavel'", message)
        Try
            Dim n = Requests().Length
            Dim main = StartMain()
            Assert.True(PumpUntil(Function() Boxes.Contains(message)))
            ' The launch fields hold the row's values: the server, user, both passwords, the
            ' domain and the farm flag.
            Assert.Equal("rdp.remote-apps.example", Field(main, "serverAddress"))
            Assert.Equal("GALSAVEL__auto_galsavel", Field(main, "serverUser"))
            Assert.Equal("md-secret", Field(main, "serverPassword"))
            Assert.Equal("farm-secret", Field(main, "farmPassword"))
            Assert.Equal("GALSAVEL", Field(main, "serverDomain"))
            Assert.True(Field(main, "blnUseFarm"))
            ' The countdown (1 s) would check the login; it stays stopped.
            PumpUntil(Function() False, 2)
            Assert.False(main.Timer1.Enabled)
            Assert.False(Logged(n, "/api/login"))
        Finally
            Sql("UPDATE md_pw SET message = NULL WHERE distributor = 'GALSAVEL__auto_galsavel'")
        End Try
    End Sub

    <Fact>
    Sub RdpSettingsOfflinePromptAndServiceFailure()
        ' A probe row giving google.com status 503 makes the connectivity check fail.
        Sql("INSERT INTO probes (host, status) VALUES ('google.com', 503)")
        Try
            ' No: on without settings.
            Dim n = Requests().Length
            Dim main = StartMain()
            Assert.True(PumpUntil(Function() Boxes.Any(Function(b) b.Contains("error connecting to the internet"))))
            ' The program goes on to fill the address box without fetching settings, so
            ' serverAddress stays "".
            Assert.True(PumpUntil(Function() main.txtEmail.Text = "user@example.com"))
            Assert.False(Logged(n, "/rdpsettings/api/rdpsettings"))
            Assert.Equal("", Field(main, "serverAddress"))

            ' Yes: the settings are fetched.
            main = StartMain()
            Answer = Function(f)
                         ' Only the offline message box is answered, with Yes; after that the
                         ' settings are fetched.
                         If f.GetType().Name <> "MessageBoxForm" OrElse Not MessageText(f).Contains("error connecting to the internet") Then Return False
                         f.DialogResult = DialogResult.Yes
                         Return True
                     End Function
            Assert.True(PumpUntil(Function() "rdp.remote-apps.example".Equals(Field(main, "serverAddress"))))
        Finally
            Sql("DELETE FROM probes WHERE host = 'google.com'")
        End Try

        ' The service fails (500): message, and the program exits.
        Sql("UPDATE md_pw SET md_server = NULL WHERE distributor = 'GALSAVEL__auto_galsavel'")
        Try
            Dim main = StartMain()
            Assert.True(PumpUntil(Function() main.IsDisposed))
            Assert.Contains(Boxes, Function(b) b.Contains("issue retreiving AutoLauncher settings"))
        Finally
            Sql("UPDATE md_pw SET md_server = 'rdp.remote-apps.example' WHERE distributor = 'GALSAVEL__auto_galsavel'")
        End Try
    End Sub

    <Fact>
    Sub PlaintextPasswordMovesIntoCredentialStore()
        Const email = "migrate@example.com"
        ' The target follows the "auto_galsavel_" plus address scheme used for stored logins.
        Dim credential As New CredentialManagement.Credential With {.Target = "auto_galsavel_" & email}
        Try
            ' An empty Version with a plaintext password starts the move into the credential
            ' store.
            StartMain(Saved(Sub()
                                settings.EmailAddress = email
                                settings.Version = ""
                                settings.Password = "plain-secret"
                            End Sub))
            ' Version is set to the assembly's version only once the move is done.
            Assert.True(PumpUntil(Function() settings.Version <> ""))
            Assert.Equal(GetType(WindowsApplication1.frmMain).Assembly.GetName().Version.ToString(), settings.Version)
            Assert.True(credential.Load())
            Assert.Equal("plain-secret", credential.Password)
            Assert.Equal(email, credential.Username)
            settings.Reload()
            ' The saved file no longer holds the password, and the address has joined UserList.
            Assert.Equal("", settings.Password)
            Assert.Contains(email, settings.UserList.Cast(Of String)())

            ' No saved password: the settings dialog opens instead.
            Dim opened = False
            ' The password is now "", so this start opens the settings dialog and Version stays
            ' "".
            StartMain(Saved(Sub() settings.Version = ""))
            Answer = Function(f)
                         opened = opened OrElse TypeOf f Is WindowsApplication1.frmSettings
                         Return False
                     End Function
            Assert.True(PumpUntil(Function() opened))
            Assert.Equal("", settings.Version)
        Finally
            credential.Delete()
        End Try
    End Sub

    <Fact>
    Sub StartupFailureSendsAlertMailAndCloses()
        ' Renaming the suffix leaves no '_ma' row, so the settings lookup fails with a 500 that
        ' the mail quotes.
        Sql("UPDATE autolaunch SET suffix = '_off' WHERE suffix = '_ma'")
        Try
            Dim mailCount = Mails().Length
            Dim main = StartMain()
            Assert.True(PumpUntil(Function() main.IsDisposed))
            Dim mail = Mails().Skip(mailCount).Single()
            Assert.Contains("(500) Internal Server Error", mail)
            ' The mail still names "_ma" as the distributor and the user from the settings.
            Assert.Contains("Distributor = : _ma", mail)
            Assert.Contains("User = : user@example.com", mail)
            Assert.Contains(Boxes, Function(b) b.Contains("error accessing the AutoLauncher Information"))
        Finally
            Sql("UPDATE autolaunch SET suffix = '_ma' WHERE suffix = '_off'")
        End Try
    End Sub
End Class
