''' <summary>Login, launch and session jobs: the settings dialog, the countdown launch, the remote session and its end.</summary>
Public Class SessionJobsTests
    Implements IDisposable

    ''' <summary>
    ''' Names of the form types handed to the Answer hook, in the order they appear. xUnit builds a
    ''' new instance for each test, so every test starts with an empty list. InSettings puts the
    ''' list in its failure message, and the analytics test clears it between its two starts.
    ''' </summary>
    Private ReadOnly Seen As New List(Of String)

    Public Sub New()
        StoreLogin("auto_galsavel_user@example.com", "secret")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after every test, passed or failed, so CloseAll runs even when an
        ' assertion throws.
        CloseAll()
    End Sub

    Private Shared Sub StoreLogin(target As String, password As String)
        Call New CredentialManagement.Credential With {.Target = target, .Username = "user@example.com", .Password = password, .PersistanceType = CredentialManagement.PersistanceType.LocalComputer}.Save()
    End Sub

    Private Shared Function StoredPassword(target As String) As String
        Dim c As New CredentialManagement.Credential With {.Target = target}
        ' Load is False when no credential exists under the target, so the function returns
        ' Nothing for a removed entry.
        Return If(c.Load(), c.Password, Nothing)
    End Function

    Private Shared Function RemoteWindow() As Form
        ' The window must match the title exactly and be visible, so a hidden remote window counts
        ' as none. When several match, the first open form wins.
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "Remote session" AndAlso f.Visible)
    End Function

    ''' <summary>What the RDP stand-in's "Remote session" window shows once it is open, else Nothing.</summary>
    Private Shared Function RemoteSession() As String
        ' With no window, the null-conditional turns the whole expression into Nothing. Otherwise
        ' First() needs at least one Label on the window.
        Return RemoteWindow()?.Controls.OfType(Of Label)().First().Text
    End Function

    Private Shared Function Launched(main As frmMain) As Boolean
        ' Both conditions must hold: the session text exists and the main form has hidden itself.
        ' A remote window beside a still-visible main form does not count as launched.
        Return PumpUntil(Function() RemoteSession() IsNot Nothing AndAlso Not main.Visible)
    End Function

    ''' <summary>Starts as on a first run: the settings dialog opens by itself.</summary>
    Private Shared Function StartFirstRun(Optional version As String = "1.0.0.0") As frmMain
        Return StartMain(Sub()
                             ' The placeholder address and the given version are saved before the
                             ' form starts, so the program reads them as on a first run.
                             ' FirstRunChecksTheLoginThenStoresItAndLaunches passes an empty
                             ' version and later expects the assembly's version in its place.
                             WindowsApplication1.My.MySettings.Default.EmailAddress = "your email address"
                             WindowsApplication1.My.MySettings.Default.Version = version
                             WindowsApplication1.My.MySettings.Default.Save()
                         End Sub)
    End Function

    ''' <summary>
    ''' Runs the steps on the settings dialog in turn, each once the boxes of the one before have
    ''' closed, then lets the dialog close. Other dialogs are noted in Seen and closed.
    ''' </summary>
    Private Sub InSettings(ParamArray steps() As Action(Of frmSettings))
        ' done counts finished steps. busy keeps a repeated hook call from queueing the same step
        ' again before the queued one has run.
        Dim done = 0, busy = False
        ' Every form handed to the hook is recorded before anything else, so the failure message
        ' lists even forms the steps never touched.
        Answer = Function(f)
                     Seen.Add(f.GetType().Name)
                     Dim dialog = TryCast(f, frmSettings)
                     ' Once all steps are done the dialog is no longer held. With three steps, any
                     ' call after the third step has finished returns False.
                     If dialog Is Nothing OrElse done = steps.Length Then Return False
                     If Not busy Then
                         busy = True
                         ' BeginInvoke posts the step to the dialog's message loop, so it runs
                         ' after the hook returns. done is raised only after the step finishes, so
                         ' a step that throws leaves done short and the assertion below reports
                         ' it.
                         dialog.BeginInvoke(Sub()
                                                steps(done)(dialog)
                                                done += 1
                                                busy = False
                                            End Sub)
                     End If
                     ' True keeps the dialog open while a step is queued or still to come.
                     Return True
                 End Function
        ' A failure reads, for example, "1 steps; seen frmSettings, …; boxes …", which shows how
        ' far the dialog got.
        Assert.True(PumpUntil(Function() done = steps.Length), $"{done} steps; seen {String.Join(", ", Seen)}; boxes {String.Join(" / ", Boxes)}")
    End Sub

    ''' <summary>Starts with a countdown long enough to act on the main window before the launch.</summary>
    Private Shared Function StartCountingDown() As frmMain
        Dim main = StartMain()
        ' countDown is private, so it is set by reflection. If the field is renamed, GetField
        ' returns Nothing and SetValue throws. The wait on Timer1 makes sure the countdown runs
        ' before the form is returned.
        GetType(frmMain).GetField("countDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, 30)
        Assert.True(PumpUntil(Function() main.Timer1.Enabled))
        Return main
    End Function

    Private Shared Sub Click(control As Control, Optional handler As String = "OnClick")
        ' Invokes a protected On* method of the base Control class. MethodInfo.Invoke on a virtual
        ' method dispatches to the control's override, so this raises the event as a user would,
        ' for example OnMouseEnter for a hover.
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    <Fact>
    Sub FirstRunChecksTheLoginThenStoresItAndLaunches()
        ' A credential under the placeholder address, holding "old"; it must be gone after the
        ' real login is saved.
        StoreLogin("auto_galsavel_your email address", "old")
        Dim main = StartFirstRun(version:="")
        Dim spinnerHidden = False
        Dim login = Sub(d As frmSettings, email As String, password As String)
                        ' The value is overwritten on every attempt, so the final assertion checks
                        ' the spinner on the third, successful attempt.
                        spinnerHidden = Not d.udStartupDelay.Visible
                        d.txtEmail.Text = email
                        d.txtPassword.Text = password
                        d.udStartupDelay.Value = 4
                        d.btnSave.PerformClick()
                    End Sub
        ' Three attempts in turn: empty fields, a wrong password, then the right one. Each attempt
        ' runs only after the previous attempt's box has closed.
        InSettings(Sub(d) login(d, "", ""), Sub(d) login(d, "user@example.com", "wrong"), Sub(d) login(d, "user@example.com", "secret"))
        Assert.True(Launched(main))
        ' Box 0 comes from the empty attempt and box 1 from the wrong password. The successful
        ' third attempt adds no box before the launch.
        Assert.StartsWith("Please enter an Email Address and Password", Boxes(0))
        Assert.StartsWith("The user name or password you entered was not correct", Boxes(1))
        Assert.True(spinnerHidden)
        Assert.Null(StoredPassword("auto_galsavel_your email address"))
        Assert.Equal("secret", StoredPassword("auto_galsavel_user@example.com"))
        Dim settings = WindowsApplication1.My.MySettings.Default
        ' Reload reads the saved file, so these checks cover what was written to disk and not only
        ' the values in memory.
        settings.Reload()
        Assert.Equal("user@example.com", settings.EmailAddress)
        Assert.Equal(GetType(frmMain).Assembly.GetName().Version.ToString(), settings.Version)
        Assert.Equal(4, settings.StartupDelay)
        ' With no session guid given, the arguments end at "Auto" followed directly by a line
        ' break.
        Assert.Contains("Arguments: user@example.com secret Auto" & vbCrLf, RemoteSession())
    End Sub

    <Fact>
    Sub CountdownLaunchChecksTheStoredLogin()
        ' n marks the end of the request log before this start, so only this launch's lines are
        ' searched.
        Dim n = Requests().Length
        Dim main = StartMain()
        Assert.True(Launched(main))
        Assert.Contains("Arguments: user@example.com secret Auto" & vbCrLf, RemoteSession())
        ' The login check carries the password in its body, not in the logged URL.
        Assert.DoesNotContain(Requests().Skip(n), Function(l) l.Contains("secret"))
        Assert.Empty(Boxes)

        ' The user store no longer takes the stored password.
        Sql("UPDATE users SET password = 'changed' WHERE email = 'user@example.com'")
        ' The Finally puts "secret" back even when an assertion fails; otherwise every later
        ' test's login would be rejected.
        Try
            main = StartMain()
            ' The hook is replaced only after StartMain and answers False to every form. The wait
            ' ends when the settings dialog appears, which is how a rejected stored login falls
            ' back.
            Answer = Function(f)
                         Seen.Add(f.GetType().Name)
                         Return False
                     End Function
            Assert.True(PumpUntil(Function() Seen.Contains("frmSettings")))
        Finally
            Sql("UPDATE users SET password = 'secret' WHERE email = 'user@example.com'")
        End Try
        ' Single also asserts that exactly one box was shown.
        Assert.StartsWith("Your username or password is not correct", Boxes.Single())
        Assert.Null(RemoteSession())
    End Sub

    <Fact>
    Sub RemoteSessionGetsTheRowsServerAndUser()
        Dim main = StartMain()
        Assert.True(Launched(main))
        Dim session = RemoteSession()
        ' With use_farm on, the server is the farm host, and the gateway line names the
        ' distributor row's user.
        Assert.Contains("Server: cbl.remote-apps.example" & vbCrLf & "Gateway: rgw.remote-apps.example as GALSAVEL__auto_galsavel", session)
        Assert.Contains("User: GALSAVEL\auto_galsavel  Domain: GALSAVEL", session)
        Assert.Contains("Program: C:\mdApps\galsavel\container.exe (Mid-Am E-Catalog)", session)

        ' With use_farm off, the session goes straight to the row's md_server, and the RDP control
        ' gets the row's password "md-secret".
        Sql("UPDATE md_pw SET use_farm = 0 WHERE distributor = 'GALSAVEL__auto_galsavel'")
        Try
            main = StartMain()
            Assert.True(Launched(main))
            Assert.StartsWith("Server: rdp.remote-apps.example" & vbCrLf, RemoteSession())
            Assert.Equal("md-secret", main.Controls.OfType(Of AxMSTSCLib.AxMsRdpClient9NotSafeForScripting)().Last().AdvancedSettings8.ClearTextPassword)

            ' A row with no server can't be launched.
            Sql("UPDATE md_pw SET md_server = '' WHERE distributor = 'GALSAVEL__auto_galsavel'")
            main = StartMain()
            ' An empty md_server never launches: the main form disposes itself after one box.
            Assert.True(PumpUntil(Function() main.IsDisposed))
            Assert.StartsWith("The AutoLauncher settings are invalid", Boxes.Single())
        Finally
            ' Both columns are restored, because the inner edits changed use_farm and md_server.
            Sql("UPDATE md_pw SET use_farm = 1, md_server = 'rdp.remote-apps.example' WHERE distributor = 'GALSAVEL__auto_galsavel'")
        End Try

        ' The stand-in answers a program it was not given with a non-zero result.
        main = StartMain()
        ' appPath is cleared right after StartMain, while the default countdown has not yet
        ' launched, so the session starts with an empty program path.
        GetType(frmMain).GetField("appPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, "")
        Assert.True(PumpUntil(Function() main.IsDisposed))
        Assert.StartsWith("Error starting the remote application", Boxes.Single())
    End Sub

    <Fact>
    Sub SessionGuidFromTheCommandLineFollowsTheArguments()
        ' The built program keeps its settings in a folder named by a hash of its location.
        Dim exe = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin/Debug/net48/WindowsApplication1.exe"))
        Dim hash = String.Concat(Security.Cryptography.SHA1.Create().ComputeHash(Text.Encoding.UTF8.GetBytes("file://" & exe)).Select(Function(b) b.ToString("x2")))
        Dim folder = IO.Path.Combine(State, ".local/share/WindowsApplication1/WindowsApplication1.exe_Url_" & hash)
        IO.Directory.CreateDirectory(folder)
        ' An XML literal that builds one setting element; the embedded expressions fill in the
        ' name and value attributes.
        Dim setting = Function(name As String, value As String) <setting name=<%= name %> serializeAs="String"><value><%= value %></value></setting>
        ' The written user.config marks the settings as upgraded and privacy as chosen, with the
        ' address and version set. This lets the child process start straight into a launch, as a
        ' returning user would.
        Call <configuration>
                 <configSections>
                     <sectionGroup name="userSettings" type="System.Configuration.UserSettingsGroup, System">
                         <section name="WindowsApplication1.My.MySettings" type="System.Configuration.ClientSettingsSection, System"/>
                     </sectionGroup>
                 </configSections>
                 <userSettings><WindowsApplication1.My.MySettings>
                         <%= setting("EmailAddress", "user@example.com") %><%= setting("Version", "1.0.0.0") %>
                         <%= setting("HasSetPrivacy", "True") %><%= setting("hasBeenUpgraded", "True") %>
                     </WindowsApplication1.My.MySettings></userSettings>
             </configuration>.Save(IO.Path.Combine(folder, "user.config"))

        Dim guid = "6f1c2a9e-0d4b-4c7e-9a51-3b2f8e7d1c05"
        ' The guid is the only command-line argument given to the program, which runs under mono.
        Using child = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" {guid}") With {.UseShellExecute = False})
            Try
                ' Each control of the child is an X window named by its text.
                Dim search = Function() Process.Start(New ProcessStartInfo("xdotool", $"search --name ""Arguments: user@example.com secret Auto {guid}""") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd() <> ""
                ' The longer wait covers starting a separate process.
                Assert.True(PumpUntil(search, 40))
            Finally
                ' Killing the child in the Finally keeps it from outliving a failed test.
                child.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Sub DisconnectIsReportedByReasonAndConnectedTime()
        ' Each case is (reason code, connected minutes, expected box prefix or "" for none,
        ' whether an alert mail goes out). Reason 3 after 30 minutes reports a lost connection and
        ' mails. After 120 minutes it reports the idle limit and sends no mail.
        For Each c In {(1, 30, "", False), (2, 30, "", False), (3, 30, "The connection to the server was lost", True),
                       (3, 120, "The E-Catalog idle time limit was reached", False), (4, 30, "", True),
                       (516, 30, "Please make sure port 3389 is not blocked", True), (2308, 30, "", True), (2825, 30, "", True),
                       (50331656, 30, "Error code: 50331656", True), (7, 30, "Error with the Auto Launch Application", True)}
            Dim before = Mails().Length
            Dim main = StartMain()
            Assert.True(Launched(main))
            Dim withHelp = False
            ' withHelp becomes true if any form shown during the disconnect carries a Help button.
            ' Only code 50331656 expects one.
            Answer = Function(f)
                         withHelp = withHelp OrElse f.Controls.OfType(Of Button)().Any(Function(b) b.Text = "Help")
                         Return False
                     End Function
            ' startTime is moved back by the case's minutes, so the mail reports that many
            ' connected minutes.
            GetType(frmMain).GetField("startTime", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, Now.AddMinutes(-c.Item2))
            RemoteWindow().Controls("txtReason").Text = c.Item1.ToString()
            CType(RemoteWindow().Controls("btnDisconnect"), Button).PerformClick()
            Assert.True(PumpUntil(Function() main.IsDisposed), c.ToString())
            ' Cases with "" must show no box at all; the others show exactly one, starting with
            ' the prefix.
            Assert.True(If(c.Item3 = "", Boxes.Count = 0, Boxes.Single().StartsWith(c.Item3)), c.ToString())
            Assert.Equal(c.Item1 = 50331656, withHelp)
            Dim alerts = Mails().Skip(before).ToArray()
            Assert.Equal(If(c.Item4, 1, 0), alerts.Length)
            ' The alert body lists the code, the "_ma" distributor, the user and the minutes,
            ' separated by <br/>.
            If c.Item4 Then Assert.Contains($"AutoLaunch Error: {c.Item1}<br/>Distributor = : _ma<br/>User = : user@example.com<br/>Connected Time (minutes): {c.Item2}.", alerts(0))
        Next
    End Sub

    <Fact>
    Sub ForgotPasswordMailsARegisteredUser()
        Dim before = Mails().Length
        StartFirstRun()
        Dim forgot = Sub(d As frmSettings, email As String)
                         d.txtEmail.Text = email
                         d.ForgotPasswordButton.PerformClick()
                     End Sub
        ' Three requests in turn: an empty address, a registered one and an unknown one.
        InSettings(Sub(d) forgot(d, ""), Sub(d) forgot(d, "user@example.com"), Sub(d) forgot(d, "nobody@example.com"))
        Assert.StartsWith("Please make sure you have entered an email address", Boxes(0))
        Assert.StartsWith("The password has been sent", Boxes(1))
        Assert.Contains("has not been registered", Boxes(2))
        ' Exactly one mail is sent across the three requests, and it carries the stored password.
        Assert.Contains("Your password is: secret", Mails().Skip(before).Single())
    End Sub

    <Fact>
    Sub ThemeChoiceIsAppliedAndSaved()
        Dim main = StartMain(Sub()
                                 WindowsApplication1.My.MySettings.Default.EmailAddress = "your email address"
                                 WindowsApplication1.My.MySettings.Default.Theme = 0
                                 WindowsApplication1.My.MySettings.Default.Save()
                             End Sub)
        Dim settings = WindowsApplication1.My.MySettings.Default
        Dim shown As New List(Of String)
        Dim choose = Sub(d As frmSettings, index As Integer)
                         ' An index of -1 changes nothing, so the first entry records the dialog
                         ' as it opened.
                         If index >= 0 Then d.ThemeDropDownList.SelectedIndex = index
                         shown.Add($"{d.ThemeDropDownList.SelectedIndex} {settings.Theme} {ColorTranslator.ToHtml(main.BackColor)} {ColorTranslator.ToHtml(d.BackColor)}")
                     End Sub
        ' Mono reports Windows 6.x, before Windows 10: System is disabled and falls back to Light.
        InSettings(Sub(d) choose(d, -1), Sub(d) choose(d, 0), Sub(d) choose(d, 2), Sub(d) choose(d, 1))
        ' Each entry reads "selected index, saved theme, main colour, dialog colour". The saved 0
        ' already shows as "1 1 White White", choosing 2 turns both forms #2B2B2B, and choosing 1
        ' turns them back.
        Assert.Equal({"1 1 White White", "1 1 White White", "2 2 #2B2B2B #2B2B2B", "1 1 White White"}, shown)
        settings.Reload()
        ' The reload confirms that the last choice, 1, was written to disk.
        Assert.Equal(1, settings.Theme)
    End Sub

    <Fact>
    Sub ShowPasswordUnmasksAndMasksAgain()
        StartFirstRun()
        Dim seenStates As New List(Of Object)
        Dim press = Sub(d As frmSettings)
                        ' The first press only records the opening state; the second and third
                        ' presses each click once.
                        If seenStates.Count > 0 Then Click(d.btnShowPassword)
                        seenStates.Add(d.txtPassword.PasswordChar)
                        seenStates.Add(d.btnShowPassword.Image)
                    End Sub
        InSettings(press, press, press)
        ' Only PasswordChar values are Chars: masked "*", then ChrW(0) for unmasked, then "*"
        ' again.
        Assert.Equal({"*"c, ChrW(0), "*"c}, seenStates.OfType(Of Char)())
        Dim icons = seenStates.OfType(Of Image)().ToArray()
        ' NotSame compares references, so the button's image object must change on each click.
        Assert.NotSame(icons(0), icons(1))
        Assert.NotSame(icons(1), icons(2))
    End Sub

    <Fact>
    Sub UpdateCredentialsStopsTheCountdownAndOpensSettings()
        Dim main = StartCountingDown()
        Dim during = ""
        Answer = Function(f)
                     ' The state is captured at the moment the settings dialog is shown: panel
                     ' hidden and both timers stopped.
                     during = $"{f.GetType().Name} {main.Panel1.Visible} {main.Timer1.Enabled} {main.Timer2.Enabled}"
                     Return False
                 End Function
        main.btnUpdate.PerformClick()
        Assert.Equal("frmSettings False False False", during)
    End Sub

    <Fact>
    Sub AnalyticsButtonOpensConsentUnlessTheDistributorForbids()
        StartFirstRun()
        ' With analytics allowed, the privacy button opens the consent dialog.
        InSettings(Sub(d) d.ButtonPrivacySettings.PerformClick())
        Assert.Contains("PrivacyDialog", Seen)

        Sql("UPDATE autolaunch SET allow_analytics = 0 WHERE suffix = '_ma'")
        Try
            Seen.Clear()
            StartFirstRun()
            Dim enabled = True, tip = ""
            InSettings(Sub(d)
                           ' The handler is attached before the hover, so the tooltip's target
                           ' control name is captured.
                           AddHandler d.AnalyticsToolTip.Popup, Sub(s, e) tip = e.AssociatedControl.Name
                           enabled = d.ButtonPrivacySettings.ButtonElement.Enabled
                           d.ButtonPrivacySettings.PerformClick()
                           Click(d.ButtonPrivacySettings, "OnMouseEnter")
                       End Sub)
            Assert.False(enabled)
            ' Clicking the disabled button opens no consent dialog.
            Assert.DoesNotContain("PrivacyDialog", Seen)
            Assert.Equal("ButtonPrivacySettings", tip)
        Finally
            Sql("UPDATE autolaunch SET allow_analytics = 1 WHERE suffix = '_ma'")
        End Try
    End Sub

    <Fact>
    Sub CancelClosesTheMainWindowOrEndsTheProgram()
        Dim main = StartCountingDown()
        ' Cancel during the countdown disposes the main form.
        main.btnCancel.PerformClick()
        Assert.True(main.IsDisposed)

        main = StartFirstRun()
        ' Cancel on the first-run settings dialog also disposes the main form and leaves no
        ' visible form behind.
        InSettings(Sub(d) d.btnCancel.PerformClick())
        Assert.True(main.IsDisposed)
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) f.Visible)
    End Sub
End Class
