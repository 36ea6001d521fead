''' <summary>
''' What the launcher tests share: the stand-ins' database, mail and request log (stubs/run starts
''' them and sets AUTOLAUNCH_STATE), and a UI pump that answers the dialogs the code opens, so that
''' no modal box blocks a test.
''' </summary>
Friend Module TestSupport

    Friend ReadOnly State As String = Environment.GetEnvironmentVariable("AUTOLAUNCH_STATE")

    ''' <summary>Texts of the message boxes seen since the last StartMain, in order.</summary>
    Friend ReadOnly Boxes As New List(Of String)

    ''' <summary>Every message box seen, so that one still closing is not counted again later.</summary>
    Private ReadOnly SeenBoxes As New HashSet(Of Form)

    ''' <summary>
    ''' Set by a test to answer a dialog itself; it returns True when it did. Message boxes that it
    ''' leaves are closed with OK (No for Yes/No), other dialogs are closed.
    ''' </summary>
    Friend Answer As Func(Of Form, Boolean)

    Private WithEvents DialogTimer As New Timer With {.Interval = 100}

    Private LastMain As WindowsApplication1.frmMain

    ''' <summary>Runs a statement with parameters @p0, @p1… through the SQL Server stand-in.</summary>
    Friend Function Sql(statement As String, ParamArray values() As Object) As Object
        Using conn As New SqlConnection("server=127.0.0.1;user id=tests;password=tests;database=mdServices")
            conn.Open()
            Using cmd As New SqlCommand(statement, conn)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Friend Function Mails() As String()
        Return IO.Directory.GetFiles(IO.Path.Combine(State, "mail")).OrderBy(Function(f) f).Select(AddressOf IO.File.ReadAllText).ToArray()
    End Function

    Friend Function Requests() As String()
        Return IO.File.ReadAllLines(IO.Path.Combine(State, "requests.log"))
    End Function

    Friend Function MessageText(box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    Private Sub DialogTimer_Tick(sender As Object, e As EventArgs) Handles DialogTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' A closed form can stay listed for a while; only those on screen are answered.
            If Not f.Modal OrElse f.IsDisposed OrElse Not f.Visible Then Continue For
            Dim isBox = f.GetType().Name = "MessageBoxForm"
            If isBox AndAlso SeenBoxes.Add(f) Then Boxes.Add(MessageText(f))
            If Answer IsNot Nothing AndAlso Answer(f) Then Continue For
            f.DialogResult = If(isBox AndAlso f.Controls.OfType(Of Button)().Any(Function(b) b.Text.Contains("No")), DialogResult.No, DialogResult.OK)
        Next
    End Sub

    ''' <summary>Pumps the UI thread until done() holds or the time runs out; gives done().</summary>
    Friend Function PumpUntil(done As Func(Of Boolean), Optional seconds As Double = 15) As Boolean
        Dim stopAt = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return done()
    End Function

    ''' <summary>
    ''' Resets the saved settings to a returning user whose settings are upgraded, then shows the main form as the program
    ''' creates it (the default instance), with the dialogs answered.
    ''' </summary>
    Friend Function StartMain(Optional setUp As Action = Nothing) As WindowsApplication1.frmMain
        CloseAll()
        Boxes.Clear()
        Dim settings = WindowsApplication1.My.MySettings.Default
        settings.Reset()
        settings.EmailAddress = "user@example.com"
        settings.Version = "1.0.0.0"
        settings.HasSetPrivacy = True
        ' Mono's Upgrade empties the settings when it finds no earlier version; only the upgrade
        ' test lets it run.
        settings.hasBeenUpgraded = True
        settings.Save()
        setUp?.Invoke()
        DialogTimer.Start()
        Dim main = WindowsApplication1.My.MyProject.Forms.frmMain
        LastMain = main
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' Closes every form and forgets the update handlers of earlier main forms (the event is
    ''' shared, and a process normally has one main form).
    ''' </summary>
    Friend Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        ' The update timeout timer is not among the form's components, so it outlives the form and
        ' would run the start-up again on a form closed before its update answer came.
        If LastMain IsNot Nothing Then CType(GetType(WindowsApplication1.frmMain).GetProperty("timeoutTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(LastMain), Timer).Stop()
        ' A hidden default form is not always listed; each start gets new default instances.
        WindowsApplication1.My.MyProject.Forms.frmMain = Nothing
        WindowsApplication1.My.MyProject.Forms.frmSettings = Nothing
        GetType(AutoUpdaterDotNET.AutoUpdater).GetField("CheckForUpdateEventEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        Answer = Nothing
        DialogTimer.Stop()
    End Sub
End Module
