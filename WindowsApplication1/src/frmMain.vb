' Drives a launcher form that signs a saved user into a remote program over a remote desktop
' connection once a countdown ends. Load picks branding, paths and a table suffix for the fixed
' distributor and fetches launcher settings. It then waits for an update check or skips it. The
' update answer, or a 10-second timeout treated as "no update", continues startup: it upgrades
' stored settings, may send analytics, starts the countdown timers and fetches connection
' settings. When Timer1 fires, the stored credential is checked, launchRdp configures and connects
' rc, and its connected event starts appPath on the server. Shared fields set early (distributor,
' DatabaseTableSuffix, countDown, the server fields) must be filled before the later steps read
' them.
Imports System.Collections.Specialized
Imports System.Web.Script.Serialization
Imports AutoUpdaterDotNET
Imports System.Xml
Imports System.Reflection
Imports ECatUserUtilities
Imports CredentialManagement
Imports System.Net
Imports System.Net.Http
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports System.Windows
Imports System.ComponentModel
Imports Newtonsoft.Json


Partial Public Class frmMain

    ''' <summary>
    ''' Declared WithEvents so the rc_On handlers below attach whenever launchRdp assigns a new
    ''' instance. It stays Nothing until Timer1 fires and the login check passes.
    ''' </summary>
    Private WithEvents rc As AxMSTSCLib.AxMsRdpClient9NotSafeForScripting
    ''' <summary>
    ''' Base address for getRdpSettings, which appends the rdpsettings path and the distributor.
    ''' RetrieveSettings builds its own full address and does not read this field.
    ''' </summary>
    Private apiAddress As String = "https://settings-service.example/rdpsettings"
    Private blnIsLoading As Boolean = True
    ''' <summary>
    ''' This one value selects everything per distributor: the branch in
    ''' updateDistributorInformation, the update feed name, the getRdpSettings query, the credential
    ''' target (distributor, underscore, email) and the label wording in Timer2_Tick. This form only
    ''' reads it after this point.
    ''' </summary>
    Private distributor As String = "auto_galsavel"

    ''' <summary>
    ''' When True, Load shows the three timeout boxes and their labels and shortens the countdown.
    ''' launchRdp validates those boxes whatever this value is.
    ''' </summary>
    Private blnTestVersion As Boolean = False
    ''' <summary>
    ''' Starts True but getRdpSettings overwrites it with the server's useFarm value. launchRdp uses
    ''' it to choose between the gateway setup and a direct connection to serverAddress.
    ''' </summary>
    Private blnUseFarm As Boolean = True
    ''' <summary>
    ''' Base address that most updateDistributorInformation branches extend, for example the
    ''' "mid-am" group appends "galsavel". Branches without an append, such as "demo", leave it at
    ''' this value.
    ''' </summary>
    Private filePath As String = "https://www.vendor-site.example/"
    ''' <summary>
    ''' This field and the next four start empty and only getRdpSettings fills them. If that method
    ''' returns early because the user declined to continue offline, they are still empty when
    ''' launchRdp reads them.
    ''' </summary>
    Private serverAddress As String = String.Empty
    Private serverUser As String = String.Empty
    Private farmPassword As String = String.Empty
    Private serverPassword As String = String.Empty
    Private serverDomain As String = String.Empty
    ''' <summary>
    ''' Set by most updateDistributorInformation branches. When a branch leaves it empty, launchRdp
    ''' does not set RemoteApplicationName.
    ''' </summary>
    Private remoteProgramName As String = String.Empty
    ''' <summary>
    ''' RetrieveSettings fills this during Load. AutoUpdaterOnCheckForUpdateEvent and
    ''' InitalizeAnalytics read its AllowAnalytics flag, so RetrieveSettings must finish first; Load
    ''' closes the form if it throws.
    ''' </summary>
    Public autoLaunchSettings As AutoLauncherSettings
    ''' <summary>
    ''' Path of the program started on the remote server in rc_OnConnected. Each branch sets it;
    ''' Case Else falls back to a test client path.
    ''' </summary>
    Private appPath As String = String.Empty
    ''' <summary>
    ''' Seconds before launch. Read from StartupDelay when the form is created, it may be replaced
    ''' by Load or updateDistributorInformation. initTimers multiplies it into Timer1's interval,
    ''' and afterwards Timer2 only decrements it for display.
    ''' </summary>
    Private countDown As Integer = My.Settings.StartupDelay
    ''' <summary>
    ''' True when the saved email still holds its placeholder text. launchRdp then starts the
    ''' first-launch help timer.
    ''' </summary>
    Private firstLaunch As Boolean = False
    ''' <summary>
    ''' Taken right after getRdpSettings succeeds, so the minutes measured in rc_OnDisconnected
    ''' include the countdown and connection setup as well as the session.
    ''' </summary>
    Private startTime As Date
    ''' <summary>
    ''' Filled only when the program gets exactly one command-line argument. rc_OnConnected then
    ''' appends it to the remote program's arguments.
    ''' </summary>
    Private sessionGuid As String = String.Empty

    ''' <summary>
    ''' Limits the wait for the update check. checkForUpdates starts it and
    ''' AutoUpdaterOnCheckForUpdateEvent stops it, so startup continues from whichever comes first,
    ''' the answer or the tick.
    ''' </summary>
    Private WithEvents timeoutTimer As New Timer()
    ''' <summary>
    ''' Suffix sent with the settings query and the login check, and included in error alerts.
    ''' updateDistributorInformation sets it; Case Else leaves it empty, which sends an empty
    ''' autoLaunchSuffix value.
    ''' </summary>
    Dim DatabaseTableSuffix As String = String.Empty

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Returns the suffix currently held: the value from updateDistributorInformation, unless
    ''' SetDatabaseTableSuffix has replaced it since.
    ''' </summary>
    Public Function GetDatabaseTableSuffix()
#Enable Warning IDE1006 ' Naming Styles
        Return DatabaseTableSuffix
    End Function

    ''' <summary>
    ''' Replacing the suffix after Load does not fetch the launcher settings again. It only changes
    ''' what later login checks and error alerts use.
    ''' </summary>
    Public Sub SetDatabaseTableSuffix(suffix As String)
        DatabaseTableSuffix = suffix
    End Sub

    ''' <summary>
    ''' Runs the first half of startup. The rest continues in AutoUpdaterOnCheckForUpdateEvent,
    ''' reached through the updater's answer, its timeout, or a direct call when updates are
    ''' skipped.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' Cleared before updateDistributorInformation, which sets a launching message here for
        ' some distributors.
        lblCountDown.Text = String.Empty
        ' Everything up to the update decision sits in one Try, so a failure in
        ' updateDistributorInformation or RetrieveSettings ends startup here, before any timer
        ' exists.
        Try
            ' These six controls stay hidden in normal builds, yet launchRdp still requires the
            ' three text boxes to hold numbers.
            lblKeepAlive.Visible = blnTestVersion
            lblOAConnTO.Visible = blnTestVersion
            txtKeepAlive.Visible = blnTestVersion
            txtOAConnectionTO.Visible = blnTestVersion
            lblSConnTO.Visible = blnTestVersion
            txtSConnectionTO.Visible = blnTestVersion
            ' Test builds shorten the countdown to 5 seconds. updateDistributorInformation runs
            ' afterwards and can override it, as the "auto_galsavel" entry does with 1.
            If blnTestVersion = True Then countDown = 5

            blnIsLoading = False

            ' My.Application.CommandLineArgs leaves out the program path, so a count of 1 means
            ' exactly one user argument, which is kept as sessionGuid. Two or more arguments leave
            ' it empty.
            If My.Application.CommandLineArgs.Count = 1 Then
                sessionGuid = My.Application.CommandLineArgs(0)
            End If

            lblVersion.Text = My.Application.Info.Description.ToString() & " " & My.Application.Info.Version.ToString()
            ' This must run before RetrieveSettings, because it sets DatabaseTableSuffix, which
            ' RetrieveSettings puts into its query. With distributor "auto_galsavel" the suffix is
            ' "_ma".
            updateDistributorInformation()
            ' A failure here, such as an HTTP error from the settings service, jumps to the Catch
            ' below, so neither the update check nor the countdown starts.
            RetrieveSettings()

            Dim blnAUCheck = True
            ' Environment.GetCommandLineArgs puts the program path first, so every item is
            ' scanned. The switch is compared after lowering its case, so "-NoUpdate" matches too.
            Dim args As String() = Environment.GetCommandLineArgs()
            For Each s As String In args
                Select Case s.ToLower()
                    Case "-noupdate"
                        blnAUCheck = False
                End Select
            Next

            ' Both ways reach the same continuation. Skipping passes an answer with
            ' IsUpdateAvailable False, so no update form appears and the timeout timer is never
            ' started.
            If blnAUCheck Then
                checkForUpdates()
            Else
                AutoUpdaterOnCheckForUpdateEvent(New AutoUpdaterDotNET.UpdateInfoEventArgs With {.IsUpdateAvailable = False})
            End If
        Catch ex As Exception
            ' Both branches send the same alert and close the form; only the text shown differs. A
            ' message containing "internal server error", such as a WebException for an HTTP 500
            ' answer, gets the settings-information wording.
            If ex.ToString().ToLower().Contains("internal server error") Then
                rdpObjects.rdpHelper.SendErrorAlert(ex.Message & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress)
                MessageBox.Show("There was an error accessing the AutoLauncher Information.  Please contact Northwind Software at " & UserUtilities.SupportPhoneNumber & ".")
            Else
                rdpObjects.rdpHelper.SendErrorAlert(ex.Message & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress)
                MessageBox.Show("There was an error accessing the AutoLauncher.  Please contact Northwind Software at " & UserUtilities.SupportPhoneNumber & ".")
            End If
            ' Closing here happens before any countdown has begun, because initTimers only runs in
            ' the update continuation.
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the launcher settings for the current suffix as JSON and stores them in
    ''' autoLaunchSettings. Network or parse errors are not caught here and reach frmMain_Load's
    ''' Catch.
    ''' </summary>
    Private Sub RetrieveSettings()
        Using client = New WebClient()

            'retrieve json response
            With client
                ' The suffix is inserted as it stands. For example "_ma" gives
                ' autoLaunchSuffix=_ma, and an empty suffix gives autoLaunchSuffix= with no value.
                Dim jsonData = .DownloadString($"https://settings-service.example/ecatuserapi/api/settings?autoLaunchSuffix={DatabaseTableSuffix}")
                autoLaunchSettings = JsonConvert.DeserializeObject(jsonData, GetType(AutoLauncherSettings))
            End With
        End Using
    End Sub


    ''' <summary>
    ''' Starts the forced update check and a 10-second guard timer. The check's answer arrives in
    ''' AutoUpdaterOnCheckForUpdateEvent.
    ''' </summary>
    Private Sub checkForUpdates()
        'Adds a timer that is refreshed with updates. If it stops being updated after timeout seconds then call it a failure
        With timeoutTimer
            ' 10000 ms is 10 seconds. If no answer has stopped the timer by then,
            ' TimeoutTimer_Tick continues startup as if no update were available.
            .Interval = 10000
            .Start()
        End With
        ' Timer2 overwrites this text on its first tick once the continuation starts the
        ' countdown.
        lblCountDown.Text = "Checking for Updates..."
        ' Both options are set before Start, so they apply to this check.
        AutoUpdater.Mandatory = True
        AutoUpdater.UpdateMode = Mode.Forced

        ' The update feed is chosen by distributor, for example "auto_galsavel.xml" for the
        ' current value.
        AutoUpdater.Start("https://vendor-site.example/xml/updates/" & distributor & ".xml")
        ' The handler is added on each call, so calling checkForUpdates twice would run the
        ' continuation twice. Load calls it at most once.
        AddHandler AutoUpdater.CheckForUpdateEvent, AddressOf AutoUpdaterOnCheckForUpdateEvent
    End Sub

    ''' <summary>
    ''' Runs only when the update check has not answered within the interval. The continuation stops
    ''' this timer as its first step, so the tick happens once.
    ''' </summary>
    Private Sub TimeoutTimer_Tick(sender As Object, e As EventArgs) Handles timeoutTimer.Tick
        ' This text shows only until Timer2's first tick replaces it.
        lblCountDown.Text = "Timeout checking for updates"
        ' A late answer from the update check must not run the startup a second time.
        RemoveHandler AutoUpdater.CheckForUpdateEvent, AddressOf AutoUpdaterOnCheckForUpdateEvent
        AutoUpdaterOnCheckForUpdateEvent(New AutoUpdaterDotNET.UpdateInfoEventArgs With {.IsUpdateAvailable = False})
    End Sub


    ''' <summary>
    ''' Continues startup after the update check, in a required order. Settings are upgraded before
    ''' they are read, and the privacy choice comes before analytics. The timers start before
    ''' getRdpSettings, which may stop them. The email checks come last because they may stop the
    ''' timers and open the settings dialog.
    ''' </summary>
    Private Sub AutoUpdaterOnCheckForUpdateEvent(args As UpdateInfoEventArgs)
        ' Stopping the guard first keeps TimeoutTimer_Tick from running this method again after a
        ' real answer has arrived.
        timeoutTimer.Stop()
        ' A Nothing argument means the check itself failed. The user is told, but startup still
        ' goes on without an update.
        If Not args Is Nothing Then
            If args.IsUpdateAvailable Then
                ' Startup carries on below whether or not an update form was shown.
                AutoUpdater.ShowUpdateForm(args)
            End If
        Else
            MessageBox.Show("There is a problem reaching update server please check your internet connection and try again later.", "Update check failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Runs My.Settings.Upgrade once, guarded by hasBeenUpgraded, which is saved right after.
        ' If Upgrade or Save throws, Reset returns every setting to its default.
        If Not My.Settings.hasBeenUpgraded Then
            Try
                My.Settings.Upgrade()
                My.Settings.hasBeenUpgraded = True
                My.Settings.Save()
            Catch ex As Exception
                MessageBox.Show("These was a problem updating your settings. They will be automatically regenerated.")
                My.Settings.Reset()
            End Try
        End If

        ' Asked only when the server allows analytics and the user has not chosen yet. ShowDialog
        ' is modal, so InitalizeAnalytics runs only after the dialog closes.
        If autoLaunchSettings.AllowAnalytics And Not My.Settings.HasSetPrivacy Then
            Dim privacyDialog As New PrivacyDialog()
            privacyDialog.ShowDialog()
        End If

        ' Called on every start; InitalizeAnalytics checks its own three flags and sends nothing
        ' unless all allow it.
        InitalizeAnalytics()

        ' The timers start before getRdpSettings so that method can stop them when it shows a
        ' message, and restart them when the user chooses to go on offline.
        initTimers()
        Try
            ' An exception here has already been rewrapped by getRdpSettings with a support
            ' message. The launcher stops and exits rather than connect with empty server fields.
            getRdpSettings()
        Catch ex As Exception
            Timer1.Stop()
            Timer2.Stop()
            MessageBox.Show("There was an issue retreiving AutoLauncher settings from the server. Please check your internet connection and try again.", "AutoLauncher settings retrieval failed.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Application.Exit returns to this method, so the Exit Sub below is what keeps
            ' startTime and the email checks from running.
            Application.Exit()
            Exit Sub
        End Try
        ' Set only after the connection settings arrive; rc_OnDisconnected compares against it.
        startTime = Now()

        ' The placeholder text marks a user who never saved an email. That user gets the settings
        ' dialog with both timers stopped, and nothing in this method restarts them.
        If My.Settings.EmailAddress = "your email address" Then
            firstLaunch = True
            Panel1.Hide()
            Timer1.Stop()
            Timer2.Stop()
            ' A first launch starts from an empty saved user list before the dialog opens.
            My.Settings.UserList = New StringCollection
            ' The distributor is handed to the dialog before it opens.
            frmSettings.SetDistributor(distributor)
            frmSettings.ShowDialog()
        Else
            txtEmail.Text = My.Settings.EmailAddress
        End If

        ' An empty Version setting triggers a one-time move of a password kept in settings into
        ' the credential store. It is saved under the same target that Timer1_Tick and
        ' rc_OnConnected load.
        If String.IsNullOrWhiteSpace(My.Settings.Version) Then
            ' The list is emptied first, so after a successful move it holds only the saved email.
            My.Settings.UserList = New StringCollection
            Dim c As Credential = New Credential
            ' The target is built before the password check, but it is saved only in the branch
            ' that has a password.
            c.Target = (distributor & "_" & My.Settings.EmailAddress)
            If Not String.IsNullOrWhiteSpace(My.Settings.Password) Then
                c.Password = My.Settings.Password
                c.Username = My.Settings.EmailAddress
                ' LocalComputer persistence keeps the stored credential for this Windows user
                ' across logons on this machine.
                c.PersistanceType = PersistanceType.LocalComputer
                c.Save()
                ' After c.Save the settings password is blanked, and Version is set to the running
                ' version so this block does not run again.
                My.Settings.Password = ""
                My.Settings.UserList.Add(My.Settings.EmailAddress)
                My.Settings.Version = My.Application.Info.Version.ToString
                My.Settings.Save()
            Else
                ' With no stored password there is nothing to move, so the user is sent to the
                ' settings dialog. Version stays empty here, so this check runs again on the next
                ' start.
                btnUpdate_Click(Nothing, Nothing)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Sends one startup record only when three flags allow it: the server setting, the user's
    ''' SendAnalytics choice and HasSetPrivacy. Errors raised while starting the upload are
    ''' swallowed so they do not stop startup.
    ''' </summary>
    Private Sub InitalizeAnalytics()
        If autoLaunchSettings.AllowAnalytics And My.Settings.SendAnalytics And My.Settings.HasSetPrivacy Then
            ' A Uid is created only when none exists, so an existing identifier is reused.
            If String.IsNullOrEmpty(My.Settings.Uid) Then
                My.Settings.Uid = Guid.NewGuid().ToString
            End If

            Dim analyticObject As New AnalyticsEntity

            With analyticObject
                .Version = My.Application.Info.Version.ToString()
                .Application = My.Application.Info.AssemblyName
                .Distributor = distributor
                ' OSVersion.Platform is an enum sent as its number; on Windows NT-based systems it
                ' is Win32NT, which is 2.
                .Os = CInt(Environment.OSVersion.Platform)
                .OsBuild = Environment.OSVersion.VersionString
                .Uid = My.Settings.Uid
            End With

            Dim serialized = New JavaScriptSerializer().Serialize(analyticObject)
            ' Encoding.Default uses the machine's default code page on .NET Framework, so the
            ' bytes sent follow that code page.
            Dim myBuff() As Byte = System.Text.Encoding.Default.GetBytes(serialized)
            Using Client As WebClient = New WebClient()
                'Adding the content type of header
                Try
                    Client.Headers("content-type") = "application/json"
                    ' UploadDataAsync returns without waiting for the server, so startup is not
                    ' held up. The Catch only sees errors raised while the request is being
                    ' started.
                    Client.UploadDataAsync(New Uri("https://core.remote-apps.example/AnalyticsApi/Analytics"), "post", myBuff)
                Catch ex As Exception

                End Try

            End Using
        End If
    End Sub

    ''' <summary>
    ''' Timer1 fires once at the end of the countdown; Timer1_Tick stops both timers in its Finally.
    ''' Timer2 ticks every second and only refreshes the label.
    ''' </summary>
    Private Sub initTimers()
        Timer1.Enabled = True
        ' The interval is the full countdown in milliseconds. For example, StartupDelay 5 gives
        ' 5000 ms, and the "auto_galsavel" entry's countDown of 1 gives 1000 ms. Timer.Interval
        ' rejects zero or less, so countDown must be at least 1 here.
        Timer1.Interval = countDown * 1000
        ' Setting Enabled to True already starts a Windows Forms timer; Start has the same effect
        ' and changes nothing further.
        Timer1.Start()
        Timer2.Enabled = True
        ' Timer2 never launches anything. Its ticks can drift from Timer1 without changing when
        ' the launch happens.
        Timer2.Interval = 1000
        Timer2.Start()
    End Sub

    ''' <summary>
    ''' Applies branding and per-distributor values from one Select Case on distributor. Branches
    ''' set the window text and the icons and logos on this form and frmSettings, the server program
    ''' path, usually the remote program name, the filePath ending and the DatabaseTableSuffix. Only
    ''' the "mid-am" group changes countDown. A field a branch skips keeps its value from the field
    ''' initializer.
    ''' </summary>
    Private Sub updateDistributorInformation()
        Select Case distributor

            ' Branches differ only in the values they assign; assigning the same icon twice, as
            ' some branches do, changes nothing.
            Case "evteno"
                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.evteno_icon
                ' frmSettings is used through the form's default instance, so these values are
                ' already set whenever Load or btnUpdate_Click opens it.
                frmSettings.Icon = My.Resources.evteno_icon

                frmSettings.pbLogo.Image = My.Resources.evteno_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.evteno_logo
                Me.Icon = My.Resources.evteno_icon


                ' appPath names a program on the remote server, not on this machine. It is only
                ' passed to ServerStartProgram in rc_OnConnected.
                appPath = "C:\mdApps\evteno\container.exe"
                remoteProgramName = "EVTENO E-Catalog"
                ' filePath is extended with +=, so each branch relies on it still holding the base
                ' address. This method runs once per Load, which keeps that true.
                filePath += "evteno"
                DatabaseTableSuffix = "_evteno"
            Case "badger"
                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.badger_icon
                frmSettings.Icon = My.Resources.badger_icon

                frmSettings.pbLogo.Image = My.Resources.badger_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.badger_logo
                Me.Icon = My.Resources.badger_icon

                appPath = "C:\mdApps\badger\container.exe"
                remoteProgramName = "Granite E-Catalog"
                filePath += "badger"
                DatabaseTableSuffix = "_badger"
            Case "bayerbuilt"
                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.ralsarex_icon
                frmSettings.Icon = My.Resources.ralsarex_icon

                frmSettings.pbLogo.Image = My.Resources.ralsarex_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.ralsarex_logo
                Me.Icon = My.Resources.ralsarex_icon

                appPath = "C:\mdApps\ralsarex\container.exe"
                remoteProgramName = "Ralsarex Built E-Catalog"
                filePath += "bayerbuilt"
                DatabaseTableSuffix = "_ralsarex"
            ' Two distributor values share this branch and so share its suffix, branding and path.
            ' No remoteProgramName is set here.
            Case "briretra", "bb_auto"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.woodgrain_Icon
                frmSettings.Icon = My.Resources.woodgrain_Icon
                frmSettings.pbLogo.Image = My.Resources.Woodgrain_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.Woodgrain_logo

                appPath = "C:\mdApps\briretra\container.exe"
                filePath += "briretra"
                DatabaseTableSuffix = "_bb"
            ' This path contains spaces; it is passed to ServerStartProgram as one value.
            Case "briretra-rem"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.briretrarem_icon
                frmSettings.Icon = My.Resources.briretrarem_icon
                frmSettings.pbLogo.Image = My.Resources.briretrarem_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.briretrarem_logo
                remoteProgramName = "Briretra Remodeler E-Catalog"

                appPath = "C:\mdApps\Briretra - Remodeler\container.exe"
                filePath += "Briretra/Remodeler"
                DatabaseTableSuffix = "_brem"
            Case "bc_atl"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_atl_icon
                frmSettings.Icon = My.Resources.bc_atl_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_atl\container.exe"
                remoteProgramName = "Dordatix Atlanta E-Catalog"
                filePath += "dordatix-atlanta"
                DatabaseTableSuffix = "_bc_atl"
            ' Several bc_ branches reuse the bc_atl icon and logo; only the path, program name,
            ' filePath ending and suffix differ.
            Case "bc_dallas"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_atl_icon
                frmSettings.Icon = My.Resources.bc_atl_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_dallas\container.exe"
                remoteProgramName = "Dordatix Dallas E-Catalog"
                filePath += "dordatix-dallas"
                DatabaseTableSuffix = "_bc_dallas"

            Case "bc_dallashc"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.bc_atl_icon
                frmSettings.Icon = My.Resources.bc_atl_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo

                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_dallashc\container.exe"
                remoteProgramName = "Dordatix Dallas - HC E-Catalog"
                filePath += "dordatix-dallashc"
                DatabaseTableSuffix = "_bc_dallashc"

            Case "bc_denver"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_icon
                frmSettings.Icon = My.Resources.bc_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_denver\container.exe"
                remoteProgramName = "Dordatix Denver E-Catalog"
                filePath += "bc_denver"
                DatabaseTableSuffix = "_bc_denver"
            Case "bc_kc"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_kc_icon
                frmSettings.Icon = My.Resources.bc_kc_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_kc\container.exe"
                remoteProgramName = "Dordatix Kansas City - E-Catalog"
                filePath += "dordatix-kansascity"
                DatabaseTableSuffix = "_bc_kc"

            Case "bc_houston"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_houston_icon
                frmSettings.Icon = My.Resources.bc_houston_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_houston\container.exe"
                remoteProgramName = "Dordatix Houston - E-Catalog"
                filePath += "dordatix-houston"
                DatabaseTableSuffix = "_bc_houston"
            Case "bc_houstonhc"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_houstonhc_icon
                frmSettings.Icon = My.Resources.bc_houstonhc_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_houstonhc\container.exe"
                remoteProgramName = "Dordatix Houston HC - E-Catalog"
                filePath += "dordatix-houstonhc"
                DatabaseTableSuffix = "_bc_houstonhc"
            Case "bc_memphis"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_atl_icon
                frmSettings.Icon = My.Resources.bc_atl_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_memphis\container.exe"
                remoteProgramName = "Dordatix Memphis E-Catalog"
                filePath += "dordatix-memphis"
                DatabaseTableSuffix = "_bc_memphis"
            Case "bc_milton"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_atl_icon
                frmSettings.Icon = My.Resources.bc_atl_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_milton\container.exe"
                remoteProgramName = "Dordatix Milton E-Catalog"
                filePath += "dordatix-milton"
                DatabaseTableSuffix = "_bc_milton"
            Case "bc_saltlake"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_atl_icon
                frmSettings.Icon = My.Resources.bc_atl_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\bc_saltlake\container.exe"
                remoteProgramName = "Dordatix Salt Lake E-Catalog"
                filePath += "dordatix-saltlake"
                DatabaseTableSuffix = "_bc_saltlake"

            ' Suffixes do not always follow the distributor value; "dordatix_tulsa" maps to
            ' "_bc_tulsa". Each must be looked up here rather than derived from the name.
            Case "dordatix_tulsa"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_atl_icon
                frmSettings.Icon = My.Resources.bc_atl_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\dordatix_tulsa\container.exe"
                remoteProgramName = "Dordatix Tulsa E-Catalog"
                filePath += "dordatix-tulsa"
                DatabaseTableSuffix = "_bc_tulsa"

            Case "dordatix_tx"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bc_atl_icon
                frmSettings.Icon = My.Resources.bc_atl_icon
                frmSettings.pbLogo.Image = My.Resources.bc_atl_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.bc_atl_logo

                appPath = "C:\mdApps\dordatix_tx\container.exe"
                remoteProgramName = "Dordatix Texas E-Catalog"
                filePath += "dordatix-tulsaAROK"
                DatabaseTableSuffix = "_bc_tx"
            ' No remoteProgramName is set here, so RemoteApplicationName is left unset and only
            ' appPath picks the program on the server.
            Case "garlator"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.garlator_icon
                frmSettings.Icon = My.Resources.garlator_icon
                frmSettings.pbLogo.Image = My.Resources.garlator_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.garlator_logo
                Me.Icon = My.Resources.garlator_icon

                appPath = "C:\mdApps\garlator\container.exe"
                filePath += "bpiofsd"
                DatabaseTableSuffix = "_garlator"
            ' Reuses the garlator logo alongside its own icon, and also sets no remoteProgramName.
            Case "bpii"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.bpii_icon
                frmSettings.Icon = My.Resources.bpii_icon
                frmSettings.pbLogo.Image = My.Resources.garlator_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.garlator_logo
                Me.Icon = My.Resources.bpii_icon

                appPath = "C:\mdApps\bpii\container.exe"
                filePath += "bpiofia"
                DatabaseTableSuffix = "_bpii"
            ' "Container" is set as the program name here, as in "ixnenex" and the beta branches.
            Case "broad"

                Me.Text = "Launch the E-Catalog"
                remoteProgramName = "Container"
                Me.Icon = My.Resources.broad_icon
                frmSettings.Icon = My.Resources.broad_icon
                frmSettings.pbLogo.Image = My.Resources.broad_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.broad_logo

                appPath = "C:\mdApps\broad\container.exe"
                filePath += "broad"
                DatabaseTableSuffix = "_bbs"
            Case "taldera"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.taldera_icon
                frmSettings.Icon = My.Resources.taldera_icon
                frmSettings.pbLogo.Image = My.Resources.taldera_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.taldera_logo

                appPath = "C:\mdApps\taldera\container.exe"

                remoteProgramName = "Lakeview Supply E-Catalog"
                filePath += "taldera"
                DatabaseTableSuffix = "_taldera"
            Case "cls"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.cls_icon
                frmSettings.Icon = My.Resources.cls_icon
                frmSettings.pbLogo.Image = My.Resources.cls_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.cls_logo
                appPath = "C:\mdApps\cls\container.exe"
                remoteProgramName = "Summit Trade E-Catalog"
                filePath += "cls"

                DatabaseTableSuffix = "_cls"
            ' Both values share one branch and the "_quatelix" suffix.
            Case "quatelix", "beldetra__quatelix"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.quatelix_icon
                frmSettings.Icon = My.Resources.quatelix_icon
                frmSettings.pbLogo.Image = My.Resources.quatelix_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.quatelix_logo

                appPath = "C:\mdApps\quatelix\container.exe"
                remoteProgramName = "Quatelix E-Catalog"
                filePath += "quatelix"
                DatabaseTableSuffix = "_quatelix"
            Case "melvinex"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.melvinex_icon
                frmSettings.Icon = My.Resources.melvinex_icon
                frmSettings.pbLogo.Image = My.Resources.melvinex_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.melvinex_logo

                appPath = "C:\mdApps\melvinex\container.exe"
                remoteProgramName = "Melvinex E-Catalog"
                filePath += "melvinex"
                DatabaseTableSuffix = "_ds"
            ' The demo-style branches append nothing to filePath. "demo", "ecat_beta1",
            ' "ecat_beta2", "rdp_test" and "test-account" all use the "_demo" suffix, so they
            ' share the same launcher settings and login check.
            Case "demo"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.md_icon
                frmSettings.Icon = My.Resources.md_icon
                frmSettings.pbLogo.Image = My.Resources.md_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.md_logo

                appPath = "C:\mdApps\demo\container.exe"
                remoteProgramName = "Demo"
                DatabaseTableSuffix = "_demo"

            Case "ecat_beta1"
                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.md_icon

                frmSettings.Icon = My.Resources.md_icon

                frmSettings.pbLogo.Image = My.Resources.md_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.md_logo
                appPath = "C:\mdApps\demo\container.exe"

                remoteProgramName = "Container"

                DatabaseTableSuffix = "_demo"

            Case "ecat_beta2"
                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.md_icon

                frmSettings.Icon = My.Resources.md_icon

                frmSettings.pbLogo.Image = My.Resources.md_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.md_logo
                appPath = "C:\mdApps\Demo\container.exe"
                remoteProgramName = "Container"

                DatabaseTableSuffix = "_demo"

            Case "zenviza"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.zenviza_icon
                frmSettings.Icon = My.Resources.zenviza_icon
                frmSettings.pbLogo.Image = My.Resources.zenviza_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.zenviza_logo

                appPath = "C:\mdApps\zenviza\container.exe"
                remoteProgramName = "Zenviza E-Catalog"
                filePath += "zenviza"
                DatabaseTableSuffix = "_zenviza"
            Case "ixnenex"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.ixnenex_icon
                frmSettings.Icon = My.Resources.ixnenex_icon
                frmSettings.pbLogo.Image = My.Resources.ixnenex_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.ixnenex_logo

                appPath = "C:\mdApps\ixnenex-zalvaza\container.exe"
                remoteProgramName = "Container"
                filePath += "fsc"
                DatabaseTableSuffix = "_ixnenex"
            Case "jalvelin"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.jalvelin_icon
                frmSettings.Icon = My.Resources.jalvelin_icon
                frmSettings.pbLogo.Image = My.Resources.jalvelin_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.jalvelin_logo

                appPath = "C:\mdApps\jalvelin\container.exe"
                filePath += "jalvelin"
                DatabaseTableSuffix = "_jalvelin"
            Case "heritage"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.heritage_icon
                frmSettings.Icon = My.Resources.heritage_icon
                frmSettings.pbLogo.Image = My.Resources.heritage_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.heritage_logo

                appPath = "C:\mdApps\heritage\container.exe"
                filePath += "heritage"
                remoteProgramName = "Oakhaven Doors E-Catalog"
                DatabaseTableSuffix = "_heritage"
            Case "lensing"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.lensing_icon
                frmSettings.Icon = My.Resources.lensing_icon
                frmSettings.pbLogo.Image = My.Resources.lensing_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.lensing_logo

                appPath = "C:\mdApps\lensing\container.exe"
                filePath += "lensing"
                remoteProgramName = "Brookfield Doors E-Catalog"
                DatabaseTableSuffix = "_lensing"

            Case "selberia"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.selberia_icon
                frmSettings.Icon = My.Resources.selberia_icon
                frmSettings.pbLogo.Image = My.Resources.selberia_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.selberia_logo

                appPath = "C:\mdApps\selberia\container.exe"
                filePath += "selberia"
                remoteProgramName = "Selberia Millwork E-Catalog"
                DatabaseTableSuffix = "_selberia"

            ' "lumbermi" and "lumber-in" share the "_lumber" suffix but start different remote
            ' paths; only "lumbermi" sets a program name.
            Case "lumbermi"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.lumber_icon
                frmSettings.Icon = My.Resources.lumber_icon
                frmSettings.pbLogo.Image = My.Resources.lumber_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.lumber_logo

                appPath = "C:\mdApps\lumbermi\container.exe"
                filePath += "velmetix-mi"
                remoteProgramName = "Velmetix E-Catalog"
                DatabaseTableSuffix = "_lumber"
            Case "lumber-in"
                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.lumber_icon
                frmSettings.Icon = My.Resources.lumber_icon
                frmSettings.pbLogo.Image = My.Resources.lumber_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.lumber_logo

                appPath = "C:\mdApps\lumberin\container.exe"
                filePath += "velmetix-in"
                DatabaseTableSuffix = "_lumber"
            ' The launching text set here lasts only until Timer2's first tick, about one second
            ' after the timers start.
            Case "dallatro"

                Me.Text = "Launch the E-Catalog"
                remoteProgramName = "Dallatro E-Catalog"
                Me.Icon = My.Resources.dallatro_icon
                frmSettings.Icon = My.Resources.dallatro_icon
                frmSettings.pbLogo.Image = My.Resources.dallatro_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.dallatro_logo

                appPath = "C:\mdApps\dallatro\container.exe"
                filePath += "dallatro"
                lblCountDown.Text = "Launching the E-Catalog..."
                DatabaseTableSuffix = "_dallatro"
            ' Three distributor values share this branch and the "_ma" suffix.
            Case "mid-am", "auto_galsavel", "auto_galsavel2"
                Me.Text = "Launch the E-Catalog"
                remoteProgramName = "Mid-Am E-Catalog"
                Me.Icon = My.Resources.ma_icon
                frmSettings.Icon = My.Resources.ma_icon
                frmSettings.pbLogo.Image = My.Resources.ma_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.ma_logo
                appPath = "C:\mdApps\galsavel\container.exe"

                filePath += "galsavel"
                ' The only branch that changes countDown. It runs after the StartupDelay read and
                ' the test-build value in Load, so 1 wins over both and Timer1 fires after 1000
                ' ms.
                countDown = 1
                lblCountDown.Text = "Launching the E-Catalog..."
                DatabaseTableSuffix = "_ma"
            Case "mdi"
                Me.Text = "Launch the E-Catalog"
                remoteProgramName = "Riverside Trim E-Catalog"
                Me.Icon = My.Resources.mdi_icon
                frmSettings.Icon = My.Resources.mdi_icon
                frmSettings.pbLogo.Image = My.Resources.mdi_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.mdi_logo
                appPath = "C:\mdApps\mdi\container.exe"
                filePath += "mdi"
                lblCountDown.Text = "Launching the E-Catalog..."
                DatabaseTableSuffix = "_mdi"
            Case "elvatra"
                Me.Text = "Launch the E-Catalog"
                remoteProgramName = "Elvatra E-Catalog"
                Me.Icon = My.Resources.elvatra_icon
                frmSettings.Icon = My.Resources.elvatra_icon
                frmSettings.pbLogo.Image = My.Resources.elvatra_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.elvatra_logo
                appPath = "C:\mdApps\elvatra\container.exe"
                filePath += "elvatra"
                lblCountDown.Text = "Launching the E-Catalog..."
                DatabaseTableSuffix = "_elvatra"
            Case "zalnetor"
                Me.Text = "Launch the E-Catalog"
                remoteProgramName = "Zalnetor E-Catalog"
                Me.Icon = My.Resources.zalnetor_icon
                frmSettings.Icon = My.Resources.zalnetor_icon
                frmSettings.pbLogo.Image = My.Resources.zalnetor_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.zalnetor_logo
                appPath = "C:\mdApps\zalnetor\container.exe"
                filePath += "zalnetor"
                lblCountDown.Text = "Launching the E-Catalog..."
                DatabaseTableSuffix = "_zalnetor"
            Case "taltario"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.taltario_icon
                frmSettings.Icon = My.Resources.taltario_icon
                frmSettings.pbLogo.Image = My.Resources.taltario_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.taltario_logo
                appPath = "C:\mdApps\taltario\container.exe"
                filePath += "taltario"
                remoteProgramName = "TALTARIO"
                DatabaseTableSuffix = "_taltario"
            Case "lantero"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.lantero_icon
                frmSettings.Icon = My.Resources.lantero_icon
                frmSettings.pbLogo.Image = My.Resources.lantero_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.lantero_logo
                appPath = "C:\mdApps\lantero\container.exe"
                filePath += "palmerfenvolor"
                remoteProgramName = "Lantero-Fenvolor E-Catalog"
                DatabaseTableSuffix = "_lantero"
            ' "jaldelio" and "auto_jaldelio" assign the same values, including the "_brivevik1"
            ' suffix, in two separate branches.
            Case "jaldelio"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.jaldelio_icon
                frmSettings.Icon = My.Resources.jaldelio_icon
                frmSettings.pbLogo.Image = My.Resources.jaldelio_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.jaldelio_logo
                Me.Icon = My.Resources.jaldelio_icon

                remoteProgramName = "Jaldelio Fargo E-Catalog"
                appPath = "C:\mdApps\jaldelio_fargo\container.exe"
                filePath += "jaldelio-fargoND"
                DatabaseTableSuffix = "_brivevik1"
            Case "auto_jaldelio"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.jaldelio_icon
                frmSettings.Icon = My.Resources.jaldelio_icon
                frmSettings.pbLogo.Image = My.Resources.jaldelio_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.jaldelio_logo
                Me.Icon = My.Resources.jaldelio_icon

                remoteProgramName = "Jaldelio Fargo E-Catalog"
                appPath = "C:\mdApps\jaldelio_fargo\container.exe"
                filePath += "jaldelio-fargoND"
                DatabaseTableSuffix = "_brivevik1"
            Case "jaldelio_bolingbrook"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.jaldelio2_icon
                frmSettings.Icon = My.Resources.jaldelio2_icon
                frmSettings.pbLogo.Image = My.Resources.jaldelio2_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.jaldelio2_logo

                Me.Icon = My.Resources.jaldelio2_icon
                remoteProgramName = "Jaldelio Bolingbrook E-Catalog"
                appPath = "C:\mdApps\jaldelio-bolingbrook\container.exe"
                filePath += "jaldelio-bolingbrookIL"
                DatabaseTableSuffix = "_jaldelio_boolingbrook"
            Case "jaldelio_lakeland"
                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.jaldelio2_icon
                frmSettings.Icon = My.Resources.jaldelio2_icon
                frmSettings.pbLogo.Image = My.Resources.jaldelio2_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.jaldelio2_logo

                Me.Icon = My.Resources.jaldelio2_icon
                remoteProgramName = "Jaldelio Lakeland FL E-Catalog"
                appPath = "C:\mdApps\jaldelio_lakeland\container.exe"
                filePath += "jaldelio-LakelandFL"
                DatabaseTableSuffix = "_jaldelio_lakeland"

            ' The main window takes the quatelix icon while the settings dialog takes the md
            ' branding; the suffix is "_demo".
            Case "rdp_test"
                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.quatelix_icon
                frmSettings.Icon = My.Resources.md_icon
                frmSettings.pbLogo.Image = My.Resources.md_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.md_logo
                appPath = "C:\mdApps\RdpTest\container.exe"
                remoteProgramName = "Container"
                DatabaseTableSuffix = "_demo"


            Case "quatero"

                Me.Text = "Launch the E-Catalog"


                Me.Icon = My.Resources.rc_icon
                frmSettings.Icon = My.Resources.rc_icon
                frmSettings.pbLogo.Image = My.Resources.rc_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.rc_logo

                appPath = "C:\mdApps\quatero\container.exe"
                remoteProgramName = "Quatero E-Catalog"
                filePath += "quatero"
                DatabaseTableSuffix = "_rc"
            Case "normevo"

                Me.Text = "Launch the E-Catalog"


                Me.Icon = My.Resources.normevo_icon
                frmSettings.Icon = My.Resources.normevo_icon
                frmSettings.pbLogo.Image = My.Resources.normevo_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.normevo_logo

                appPath = "C:\mdApps\normevo\container.exe"
                filePath += "normevo"
                DatabaseTableSuffix = "_normevo"
            Case "evnorel"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.evnorel_icon
                frmSettings.Icon = My.Resources.evnorel_icon
                frmSettings.pbLogo.Image = My.Resources.evnorel_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.evnorel_logo

                appPath = "C:\mdApps\seal-rite\container.exe"
                filePath += "evnorel"
                DatabaseTableSuffix = "_seal"
                remoteProgramName = "Seal-Rite E-Catalog"
            Case "evnorelmn"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.evnorel_icon
                frmSettings.Icon = My.Resources.evnorel_icon
                frmSettings.pbLogo.Image = My.Resources.evnorel_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.evnorel_logo

                ' A path with spaces such as this one is still passed to ServerStartProgram as one
                ' value.
                appPath = "C:\mdApps\seal-rite mn\container.exe"
                filePath += "evnorelmn"
                DatabaseTableSuffix = "_sealmn"
                remoteProgramName = "Seal-Rite MN E-Catalog"

            Case "calnerex"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.calnerex_icon
                frmSettings.Icon = My.Resources.calnerex_icon
                frmSettings.pbLogo.Image = My.Resources.calnerex_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.calnerex_logo
                appPath = "C:\mdApps\Calnerex\container.exe"
                filePath = filePath & "calnerex"
                DatabaseTableSuffix = "_sb"
            ' Uses Quick Sale wording in the window title and dialog note, and Timer2_Tick uses
            ' Quick Sale wording for "tmcobb" as well.
            Case "tmcobb"

                Me.Text = "Launch Quick Sale"
                Me.Icon = My.Resources.lorrevel_icon
                frmSettings.Icon = My.Resources.lorrevel_icon
                frmSettings.pbLogo.Image = My.Resources.lorrevel_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into Quick Sale."
                pbLogo.Image = My.Resources.lorrevel_logo

                appPath = "C:\mdApps\lorrevel\container.exe"

                filePath += "tmcobb"
                DatabaseTableSuffix = "_lorrevel1"
            ' The three trimco branches share the woodgrain branding with "briretra". Each keeps
            ' its own path and suffix and shows Quick Sale wording only in the dialog note.
            Case "trimcoboise"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.woodgrain_Icon
                frmSettings.Icon = My.Resources.woodgrain_Icon
                frmSettings.pbLogo.Image = My.Resources.Woodgrain_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into Quick Sale."
                pbLogo.Image = My.Resources.Woodgrain_logo

                appPath = "C:\mdApps\trimcoboise\container.exe"
                filePath += "trimcoboise"
                DatabaseTableSuffix = "_trimcoboise"
            Case "trimcodenver"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.woodgrain_Icon
                frmSettings.Icon = My.Resources.woodgrain_Icon
                frmSettings.pbLogo.Image = My.Resources.Woodgrain_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into Quick Sale."
                pbLogo.Image = My.Resources.Woodgrain_logo

                appPath = "C:\mdApps\trimcodenver\container.exe"
                filePath += "trimcodenver"
                DatabaseTableSuffix = "_trimcodenver"

            Case "trimcosaltlake"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.woodgrain_Icon
                frmSettings.Icon = My.Resources.woodgrain_Icon
                frmSettings.pbLogo.Image = My.Resources.Woodgrain_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into Quick Sale."
                pbLogo.Image = My.Resources.Woodgrain_logo

                appPath = "C:\mdApps\trimcosaltlake\container.exe"
                filePath += "trimcosaltlake"
                DatabaseTableSuffix = "_trimcosaltlake"
            Case "victor"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.victor_icon
                frmSettings.Icon = My.Resources.victor_icon
                frmSettings.pbLogo.Image = My.Resources.victor_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.victor_logo

                appPath = "C:\mdApps\victor\container.exe"
                filePath += "victor"
                DatabaseTableSuffix = "_victor"
            ' Both values share this branch; the program name is set last, which has the same
            ' effect as setting it earlier.
            Case "western", "wbp"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.western_icon
                frmSettings.Icon = My.Resources.western_icon
                frmSettings.pbLogo.Image = My.Resources.western_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.western_logo

                appPath = "C:\mdApps\western\container.exe"
                filePath += "wbp"
                DatabaseTableSuffix = "_wbp1"

                remoteProgramName = "Pinecrest E-Catalog"
            Case "dorlato"

                Me.Text = "Launch the E-Catalog"

                Me.Icon = My.Resources.dorlato_icon
                frmSettings.Icon = My.Resources.dorlato_icon
                frmSettings.pbLogo.Image = My.Resources.dorlato_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.dorlato_logo

                appPath = "C:\mdApps\dorlato\container.exe"
                filePath += "wbm"
                remoteProgramName = "Stonebridge E-Catalog"
                DatabaseTableSuffix = "_dorlato"

            Case "quavito"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.quavito_icon
                frmSettings.Icon = My.Resources.quavito_icon
                frmSettings.pbLogo.Image = My.Resources.quavito_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.quavito_logo
                appPath = "C:\mdApps\quavito\container.exe"
                filePath += "quavito"
                DatabaseTableSuffix = "_quavito1"
            ' Unlike "quavito", this branch sets a program name; both use the "_quavito1" suffix
            ' and the same path.
            Case "quavito1"

                Me.Text = "Launch the E-Catalog"
                Me.Icon = My.Resources.quavito_icon
                frmSettings.Icon = My.Resources.quavito_icon
                frmSettings.pbLogo.Image = My.Resources.quavito_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.quavito_logo
                remoteProgramName = "Quavito E-Catalog"
                appPath = "C:\mdApps\quavito\container.exe"
                filePath += "quavito"
                DatabaseTableSuffix = "_quavito1"
            ' rc_OnConnected clears the argument string for "test-account", so this program starts
            ' with no email or password.
            Case "test-account"

                Me.Text = "Launch the Word Pad"

                Me.Icon = My.Resources.md_icon
                frmSettings.Icon = My.Resources.md_icon
                frmSettings.pbLogo.Image = My.Resources.md_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
                pbLogo.Image = My.Resources.md_logo

                appPath = "C:\Program Files\windows nt\accessories\wordpad.exe"
                remoteProgramName = "WordPad"
                DatabaseTableSuffix = "_demo"

            ' Any distributor not listed keeps the window text from the designer and sends an
            ' empty suffix to the settings query and the login check.
            Case Else
                Me.Icon = My.Resources.md_icon

                frmSettings.Icon = My.Resources.md_icon
                frmSettings.pbLogo.Image = My.Resources.md_logo
                frmSettings.lblNote.Text = "Enter the Email address and Password used to log into E-Catalog."
                pbLogo.Image = My.Resources.md_logo

                appPath = "C:\mdApps\rdpTest\WinRdpClient.exe"
                ' Appending an empty string leaves filePath at its base address.
                filePath += ""
                DatabaseTableSuffix = String.Empty
        End Select
    End Sub

    ''' <summary>
    ''' Builds a new rc, applies the connection settings and calls Connect; rc_OnConnected later
    ''' starts the remote program. Only Timer1_Tick calls it, after the login check passes. An
    ''' ArgumentException gets a settings message, any other exception also sends an alert, and both
    ''' exit the application.
    ''' </summary>
    Public Sub launchRdp()

        Try


            ' On a first launch a 30-second timer opens the help page. tmFirstLaunch_Tick does not
            ' stop itself, so the page reopens every 30 seconds until rc_OnConnected stops it.
            If firstLaunch Then
                tmFirstLaunch.Enabled = True
                tmFirstLaunch.Interval = 30000
                tmFirstLaunch.Start()
            End If


            ' Each call creates and adds a new control, and the WithEvents field then refers to
            ' the newest one.
            rc = New AxMSTSCLib.AxMsRdpClient9NotSafeForScripting()
            ' The control is added to the form between BeginInit and EndInit so its ActiveX object
            ' exists before the properties below are set. AxHost throws when such properties are
            ' touched before that.
            CType(rc, System.ComponentModel.ISupportInitialize).BeginInit()

            Controls.Add(rc)
            ' Sized 20 pixels narrower and 14 pixels shorter than the form; FullScreen is also
            ' turned on below.
            rc.Width = Width - 20
            rc.Height = Height - 14
            rc.Visible = True
            CType(rc, System.ComponentModel.ISupportInitialize).EndInit()

            Try
                ' All three boxes must hold numbers, and an empty box does not count. Otherwise
                ' the method stops here, after the control was added but before Connect. The boxes
                ' are hidden unless blnTestVersion is True, and this method does not apply their
                ' values to rc.
                If IsNumeric(Me.txtOAConnectionTO.Text) = True And IsNumeric(Me.txtKeepAlive.Text) = True And IsNumeric(Me.txtSConnectionTO.Text) = True Then
                Else
                    MessageBox.Show("Please set the keep alive and overall connection timeout to interger values and try again.")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            Dim scriptingEngine As MSTSCLib.IMsRdpClientNonScriptable5

            rc.AdvancedSettings8.allowBackgroundInput = 1
            rc.FullScreen = True
            ' Remote program mode shows a single remote program window instead of a full desktop.
            ' The name is set only when a branch supplied one.
            rc.RemoteProgram.RemoteProgramMode = True
            If remoteProgramName <> String.Empty Then
                ' CObj makes this a late-bound call on the RemoteProgram object.
                CObj(rc.RemoteProgram).RemoteApplicationName() = remoteProgramName
            End If
            ' The gateway branch sends serverUser, farmPassword and serverDomain to the gateway
            ' and connects to a fixed host. The direct branch connects to serverAddress with
            ' serverPassword and sets no gateway values.
            If blnUseFarm = True Then
                rc.TransportSettings2.GatewayProfileUsageMethod = 1UI
                rc.TransportSettings2.GatewayHostname = "rgw.remote-apps.example"
                rc.TransportSettings2.GatewayUsageMethod = 1UI
                rc.TransportSettings2.GatewayCredsSource = 4UI
                rc.TransportSettings2.GatewayUsername = serverUser
                rc.TransportSettings2.GatewayPassword = farmPassword

                rc.TransportSettings2.GatewayDomain = serverDomain
                rc.Server = "cbl.remote-apps.example"
                rc.Domain = serverDomain
                rc.AdvancedSettings8.ClearTextPassword = farmPassword
                rc.AdvancedSettings8.AuthenticationLevel = 2UI


            Else
                rc.AdvancedSettings8.AuthenticationLevel = 2UI
                rc.AdvancedSettings8.ClearTextPassword = serverPassword
                rc.Server = serverAddress
            End If

            ' The icon file is optional; the control gets it only when icon.ico sits in the
            ' application folder.
            If System.IO.File.Exists(Application.StartupPath & "\icon.ico") Then
                rc.AdvancedSettings8.IconFile = Application.StartupPath & "\icon.ico"
            End If
            rc.AdvancedSettings8.EnableCredSspSupport = True
            ' A double underscore in the server-supplied user name becomes a backslash, so
            ' "DOMAIN__name" becomes "DOMAIN\name".
            rc.UserName = serverUser.Replace("__", "\")
            rc.AdvancedSettings8.PublicMode = False
            ' Clipboard, drives, ports and printers from this machine are made available in the
            ' remote session; point-of-service devices and smart cards are not.
            rc.AdvancedSettings8.RedirectClipboard = True
            rc.AdvancedSettings8.RedirectDrives = True
            rc.AdvancedSettings8.RedirectPOSDevices = False
            rc.AdvancedSettings8.RedirectSmartCards = False
            rc.AdvancedSettings8.RedirectPorts = True
            rc.AdvancedSettings8.RedirectPrinters = True
            rc.AdvancedSettings8.ContainerHandledFullScreen = 1
            ' With automatic reconnection off, a dropped connection ends in rc_OnDisconnected,
            ' which closes this form.
            rc.AdvancedSettings8.EnableAutoReconnect = False
            rc.AdvancedSettings8.SmartSizing = True
            ' GetOcx returns the underlying ActiveX object; assigning it to the non-scriptable
            ' interface is what gives access to UseMultimon.
            scriptingEngine = rc.GetOcx
            scriptingEngine.UseMultimon = True

            ' Connect returns before the session is ready; the outcome arrives later through
            ' rc_OnConnected or rc_OnDisconnected.
            rc.Connect()

        Catch ex As System.ArgumentException
            ' This path shows the settings message without an alert; the general Catch below also
            ' sends an alert. Both stop the countdown timers and exit.
            Timer1.Stop()
            Timer2.Stop()
            MessageBox.Show("The AutoLauncher settings are invalid and we cannot launch the program. If this is a new distributor, we may still be setting up your AutoLauncher. If the problem persists, please contact Northwind Software support at: " & UserUtilities.SupportPhoneNumber, "Unable to launch program", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()

        Catch ex As Exception
            Timer1.Stop()
            Timer2.Stop()

            rdpObjects.rdpHelper.SendErrorAlert(ex.Message & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress & "<br/>")
            MessageBox.Show("There was an issue launching the program. If you have an IT department, check to make sure they're not blocking the program from running. Otherwise, you can contact Northwind Software support at: " & UserUtilities.SupportPhoneNumber, "Unable to launch program", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Starts the remote program once the connection is up. Its arguments are the saved email, the
    ''' password loaded from the credential store, "Auto" and sessionGuid when present, separated by
    ''' spaces, for example EMAIL PASSWORD Auto GUID.
    ''' </summary>
    Private Sub rc_OnConnected(sender As Object, e As EventArgs) Handles rc.OnConnected
        Try
            ' The first-launch help timer has no purpose once connected; errors while stopping it
            ' are ignored.
            If tmFirstLaunch.Enabled = True Then
                Try
                    tmFirstLaunch.Stop()
                    tmFirstLaunch.Enabled = False
                Catch ex As Exception

                End Try

            End If
            ' The credential target must be built exactly as in the migration block and in
            ' Timer1_Tick: the distributor, an underscore, then the saved email. With distributor
            ' "auto_galsavel" the target is "auto_galsavel_" followed by the email.
            Dim c As Credential = New Credential
            c.Target = (distributor & "_" & My.Settings.EmailAddress)
            c.Load()
            ' Disabling btnUpdate keeps the settings dialog from being opened from this form while
            ' the remote program starts.
            btnUpdate.Enabled = False
            Dim sargs As String = My.Settings.EmailAddress & " " & c.Password & " Auto"
            If sessionGuid <> String.Empty Then sargs &= " " & sessionGuid
            ' For "test-account" the whole argument string is cleared, so no credentials are
            ' passed.
            If distributor = "test-account" Then sargs = String.Empty

            ' rc_OnRemoteProgramResult handles the result reported for this start.
            rc.RemoteProgram.ServerStartProgram(appPath, "", "", False, sargs, False)
            Me.Hide()

        Catch ex As Exception
            ' Any failure while loading the credential or starting the program stops the countdown
            ' and sends the user to the settings dialog.
            Timer1.Stop()
            Timer2.Stop()
            MessageBox.Show("Error starting the remote application.  Please check your email and password and try again.  If the problem persists please contact customer support.")
            frmSettings.SetDistributor(distributor)
            frmSettings.ShowDialog()
        End Try


    End Sub

    ''' <summary>
    ''' Reports how the session ended and then always closes this form. The minutes since startTime
    ''' decide reasons 3, 4 and Case Else. For example, reason 3 after 45 minutes sends an alert and
    ''' shows the lost-connection message, while after 120 minutes only the idle message appears.
    ''' </summary>
    Private Sub rc_OnDisconnected(sender As Object, e As AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent) Handles rc.OnDisconnected
        Dim timeBetween As TimeSpan = Now().Subtract(startTime)
        Select Case e.discReason

            ' Reasons 1 and 2 close the form without an alert or a message.
            Case 1
            Case 2

            Case 3
                If timeBetween.TotalMinutes < 90 Then
                    rdpObjects.rdpHelper.SendErrorAlert(e.discReason & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress & "<br/>Connected Time (minutes): " & timeBetween.TotalMinutes)
                    MessageBox.Show("The connection to the server was lost.  Please check your connection and try again.  If the issue persists please contact support at: " & UserUtilities.SupportPhoneNumber)
                Else
                    MessageBox.Show("The E-Catalog idle time limit was reached and your connection was reset.")
                End If
            Case 4
                ' Under 90 minutes reason 4 sends an alert but shows the user nothing.
                If timeBetween.TotalMinutes < 90 Then
                    rdpObjects.rdpHelper.SendErrorAlert(e.discReason & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress & "<br/>Connected Time (minutes): " & timeBetween.TotalMinutes)

                Else
                    MessageBox.Show("The E-Catalog time limit was reached and your connection was reset.")
                End If
            ' Reasons 2308 and 2825 send an alert only, whatever the session length.
            Case 2308
                rdpObjects.rdpHelper.SendErrorAlert(e.discReason & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress & "<br/>Connected Time (minutes): " & timeBetween.TotalMinutes)

            Case 2825
                rdpObjects.rdpHelper.SendErrorAlert(e.discReason & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress & "<br/>Connected Time (minutes): " & timeBetween.TotalMinutes)
            Case 516
                rdpObjects.rdpHelper.SendErrorAlert(e.discReason & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress & "<br/>Connected Time (minutes): " & timeBetween.TotalMinutes)
                MessageBox.Show("Please make sure port 3389 is not blocked by your firewall.  Contact support at: " & UserUtilities.SupportPhoneNumber)

            Case 50331656
                rdpObjects.rdpHelper.SendErrorAlert(e.discReason & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress & "<br/>Connected Time (minutes): " & timeBetween.TotalMinutes)
                ' This MessageBox overload adds a Help button and uses the article address as its
                ' help file path.
                MessageBox.Show("Error code: " & e.discReason & vbCr & "Please contact support at: " & UserUtilities.SupportPhoneNumber & " or click help button below", "Error Connecting to E-Catalog", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), "https://vendor-site.zendesk.example/hc/en-us/articles/360039160153-Auto-Launch-Error-50331656-", "help")

            Case Else
                ' Past 90 minutes an unlisted reason closes the form silently.
                If timeBetween.TotalMinutes < 90 Then
                    rdpObjects.rdpHelper.SendErrorAlert(e.discReason & "<br/>Distributor = : " & DatabaseTableSuffix & "<br/>User = : " & My.Settings.EmailAddress & "<br/>Connected Time (minutes): " & timeBetween.TotalMinutes)
                    MessageBox.Show("Error with the Auto Launch Application.  If the problem persists contact support at: " & UserUtilities.SupportPhoneNumber & ". Disconnect Reason: " & e.discReason)
                End If

        End Select
        ' Close runs on every reason, so one session ends this launcher form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' A zero lError means the program started, so the launcher only hides. Any other value is
    ''' reported as a credential problem and the application exits.
    ''' </summary>
    Private Sub rc_OnRemoteProgramResult(sender As Object, e As AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent) Handles rc.OnRemoteProgramResult
        If e.lError <> 0 Then
            MessageBox.Show("Error starting the remote application.  Please check your email and password and try again.  If the problem persists please contact customer support.")
            Application.Exit()
        Else
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Fires once at the end of the countdown. It loads the credential stored for the distributor
    ''' and email, checks it with Utilities.CheckLogin against DatabaseTableSuffix, then launches or
    ''' sends the user to the settings dialog. The Finally stops both timers on every path, so this
    ''' tick does not repeat unless something starts Timer1 again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            Try


                Dim c As Credential = New Credential
                c.Target = (distributor & "_" & My.Settings.EmailAddress)
                c.Load()
                btnUpdate.Enabled = False
                ' CheckLogin receives the suffix, the saved email and the loaded password; only a
                ' True result leads to launchRdp.
                If Utilities.CheckLogin(DatabaseTableSuffix, My.Settings.EmailAddress, c.Password) = True Then
                    lblCountDown.Text = "Launching now..."
                    launchRdp()
                Else
                    ' On a failed login the countdown panel is hidden and the user must enter new
                    ' credentials.
                    Panel1.Hide()
                    Timer1.Stop()
                    Timer2.Stop()
                    MessageBox.Show("Your username or password is not correct.  Please reenter your credentials.")
                    ' btnUpdate_Click is called directly with Nothing arguments; it does not read
                    ' them.
                    btnUpdate_Click(Nothing, Nothing)
                End If


            Catch ex As Exception

                ' An exception while loading the credential or checking the login stops the
                ' countdown and is shown; the form then waits for the user.
                Timer1.Stop()
                Timer2.Stop()
                MessageBox.Show("Error launching.  Please check your connection and try again.")
            End Try
        Finally
            Timer1.Stop()
            Timer2.Stop()
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the countdown label each second and lowers countDown. With countDown 5 the label
    ''' reads 5, 4, 3, 2, 1 over the first five ticks. "tmcobb" gets Quick Sale wording and
    ''' "auto_galsavel" a fixed message. "mid-am" and "auto_galsavel2" fall to Case Else and show
    ''' "in 1 seconds".
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        Select Case distributor
            Case "tmcobb"
                lblCountDown.Text = "Launching Quick Sale in " & countDown & " seconds..."

            Case "auto_galsavel"
                lblCountDown.Text = "Launching the E-Catalog..."

            Case Else
                lblCountDown.Text = "Launching the E-Catalog in " & countDown & " seconds..."

        End Select


        ' Timer1's interval was fixed in initTimers, so this decrement changes only what the label
        ' shows next.
        countDown -= 1

    End Sub

    ''' <summary>
    ''' Pauses the countdown and opens the settings dialog centered on this form; code also calls it
    ''' with Nothing arguments. If the dialog throws, the saved user list is replaced with an empty
    ''' one. The timers are not restarted here.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Panel1.Hide()
        Timer1.Stop()
        Timer2.Stop()


        Try

            frmSettings.StartPosition = FormStartPosition.CenterParent
            frmSettings.ShowDialog()

        Catch ex As Exception
            My.Settings.UserList = New StringCollection

        End Try
    End Sub

    ''' <summary>
    ''' Opens the help page in the default browser on every tick until rc_OnConnected stops this
    ''' timer.
    ''' </summary>
    Private Sub tmFirstLaunch_Tick(sender As Object, e As EventArgs) Handles tmFirstLaunch.Tick
        Process.Start("https://vendor-site.example/auto_launcher/auto_launcher.htm")
    End Sub

    ''' <summary>
    ''' Fetches the connection settings for distributor and copies them into the server fields and
    ''' blnUseFarm. Any failure in the request or parsing is replaced by one generic exception
    ''' carrying the support number. AutoUpdaterOnCheckForUpdateEvent turns that exception into an
    ''' exit.
    ''' </summary>
    Private Sub getRdpSettings()
        If Not IsConnectedToInternet() Then
            Timer1.Stop()
            Timer2.Stop()
            ' MessageBox.Show returns a DialogResult, stored here as MsgBoxResult; both enums give
            ' No the value 7, so the comparison matches. No returns without an exception, leaving
            ' the server fields empty and both timers stopped. Yes restarts the timers and still
            ' tries the request.
            Dim res As MsgBoxResult = (MessageBox.Show("There was an error connecting to the internet.  Please check your connection and try again. Would you like to try launching the E-Catalog anyways?", "Error checking the connection", MessageBoxButtons.YesNo))
            If res = MsgBoxResult.No Then
                Exit Sub
            Else
                Timer1.Start()
                Timer2.Start()
            End If

        End If

        ' Declared before the Try so the Finally can reach and close whatever was opened.
        Dim request As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing
        Dim responseStream As Stream = Nothing
        Dim responseStreamReader As StreamReader = Nothing
        Try
            ' With distributor "auto_galsavel" the path is apiAddress &
            ' "/api/rdpsettings?dist=auto_galsavel". The distributor is not URL-encoded.
            request = WebRequest.Create(apiAddress & "/api/rdpsettings?dist=" & distributor)
            request.Method = "GET"
            ' GetResponse throws a WebException for an unsuccessful HTTP status, which lands in
            ' the Catch below.
            response = CType(request.GetResponse(), HttpWebResponse)
            responseStream = response.GetResponseStream()
            responseStreamReader = New StreamReader(responseStream)

            'retrieve json response
            With responseStreamReader
                Dim jsonData = .ReadToEnd()
                Dim ser As JavaScriptSerializer = New JavaScriptSerializer
                Dim rdpObj As rdpObjects.rdpObject
                ' Only server, distributor, gwpassword, password, useFarm, domain and message are
                ' read. The distributor value from the server becomes the RDP user name.
                rdpObj = ser.Deserialize(Of rdpObjects.rdpObject)(jsonData)
                serverAddress = rdpObj.server
                serverUser = rdpObj.distributor
                farmPassword = rdpObj.gwpassword
                serverPassword = rdpObj.password
                blnUseFarm = rdpObj.useFarm
                serverDomain = rdpObj.domain

                ' VB string comparison treats Nothing as equal to String.Empty, so a missing
                ' message shows nothing. A non-empty message stops both timers, and this method
                ' does not restart them, so the countdown stays halted after the user closes the
                ' message.
                If rdpObj.message <> String.Empty Then
                    Timer1.Stop()
                    Timer2.Stop()
                    MessageBox.Show(Me, rdpObj.message, "Auto-Launch Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End With


        Catch ex As Exception
            ' The original exception is not attached, so the caller sees only this message.
            Throw New Exception("There was an error retrieving the RDP Settings.  If the problem persists contact support at:" & UserUtilities.SupportPhoneNumber)

        Finally
            ' Each object is closed only if it was created, because the failure may come before
            ' the response, stream or reader exists.
            If Not response Is Nothing Then response.Close()
            If Not responseStream Is Nothing Then
                responseStream.Close()
                responseStream.Dispose()
            End If
            If Not responseStreamReader Is Nothing Then
                responseStreamReader.Close()
                responseStreamReader.Dispose()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Tries six hosts one after another, each with a 10-second Timeout, and returns True at the
    ''' first response whose status description is "OK". An exception from any request, such as a
    ''' name lookup failure wrapped by .Result, goes straight to the Catch and returns False without
    ''' trying the remaining hosts.
    ''' </summary>
    Public Shared Function IsConnectedToInternet() As Boolean


        ' Creating the requests sends nothing; each one goes out only when its GetResponseAsync is
        ' called below.
        Dim reqGoogle = WebRequest.Create("https://google.com")
        Dim reqMs = WebRequest.Create("https://microsoft.com")
        Dim reqWiki = WebRequest.Create("https://wikipedia.org")
        Dim reqYahoo = WebRequest.Create("https://yahoo.com")
        Dim req1_1_1_1 = WebRequest.Create("https://1.1.1.1")
        Dim reqHostIp = WebRequest.Create("https://203.0.113.10")

        Try

            reqGoogle.Timeout = 10000
            Using resp = reqGoogle.GetResponseAsync.Result
                ' A response whose description is anything other than "OK" falls through to the
                ' next host.
                If CType(resp, HttpWebResponse).StatusDescription = "OK" Then
                    Return True
                End If
            End Using

            reqMs.Timeout = 10000
            Using resp2 = reqMs.GetResponseAsync.Result
                If CType(resp2, HttpWebResponse).StatusDescription = "OK" Then
                    Return True
                End If
            End Using

            reqWiki.Timeout = 10000
            Using resp3 = reqWiki.GetResponseAsync.Result
                If CType(resp3, HttpWebResponse).StatusDescription = "OK" Then
                    Return True
                End If
            End Using

            reqYahoo.Timeout = 10000
            Using resp4 = reqYahoo.GetResponseAsync.Result
                If CType(resp4, HttpWebResponse).StatusDescription = "OK" Then
                    Return True
                End If
            End Using

            req1_1_1_1.Timeout = 10000
            Using resp5 = req1_1_1_1.GetResponseAsync.Result
                If CType(resp5, HttpWebResponse).StatusDescription = "OK" Then
                    Return True
                End If
            End Using

            reqHostIp.Timeout = 10000
            Using resp6 = reqHostIp.GetResponseAsync.Result
                If CType(resp6, HttpWebResponse).StatusDescription = "OK" Then
                    Return True
                End If
            End Using

            ' Reaching this line means every host answered without an exception but none with
            ' "OK".
            Return False
        Catch
            Return False
        End Try

    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the help section in the default browser; the handler is wired to RadMenuItem1 whatever
    ''' its own name says.
    ''' </summary>
    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RadMenuItem1.Click
        Dim sInfo As ProcessStartInfo = New ProcessStartInfo("http://support.vendor-site.example/hc/en-us/sections/360005193313-Auto-Launcher")
        Process.Start(sInfo)
    End Sub

    ''' <summary>
    ''' Returns the fixed distributor value.
    ''' </summary>
    Public Function GetDistributor() As String
        Return distributor
    End Function

    ''' <summary>
    ''' When this form is activated while the settings dialog is open, the dialog is brought back in
    ''' front of it.
    ''' </summary>
    Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If frmSettings.Visible = True Then
            frmSettings.BringToFront()
        End If
    End Sub

End Class
