' Stand-in for AutoUpdater.NET, which is not served here. It reads the update feed and reports
' what it found; downloading and installing the update are the real library's and are not rebuilt.

Public Enum Mode
    Normal
    Forced
End Enum

Public Class UpdateInfoEventArgs
    Inherits EventArgs
    Public Property IsUpdateAvailable As Boolean
    ''' <summary>The feed's version.</summary>
    Public Property CurrentVersion As Version
    ''' <summary>The running program's version.</summary>
    Public Property InstalledVersion As Version
    Public Property DownloadURL As String
End Class

Public Class AutoUpdater
    Public Shared Mandatory As Boolean
    Public Shared UpdateMode As Mode

    Public Delegate Sub CheckForUpdateEventHandler(args As UpdateInfoEventArgs)
    ''' <summary>Raised on Start's thread with the result, or Nothing when the feed can't be read.</summary>
    Public Shared Event CheckForUpdateEvent As CheckForUpdateEventHandler

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Sub Start(url As String)
        Dim installed = Assembly.GetCallingAssembly().GetName().Version
        Dim context = If(SynchronizationContext.Current, New SynchronizationContext())
        Task.Run(Sub()
                     Dim args As UpdateInfoEventArgs = Nothing
                     Try
                         Using client As New WebClient()
                             Dim item = XDocument.Parse(client.DownloadString(url)).Descendants("item").First()
                             Dim current = New Version(item.Element("version").Value.Trim())
                             args = New UpdateInfoEventArgs With {.CurrentVersion = current, .InstalledVersion = installed,
                                 .DownloadURL = item.Element("url")?.Value.Trim(), .IsUpdateAvailable = current > installed}
                         End Using
                     Catch
                     End Try
                     context.Post(Sub(state) RaiseEvent CheckForUpdateEvent(args), Nothing)
                 End Sub)
    End Sub

    Public Shared Sub ShowUpdateForm(args As UpdateInfoEventArgs)
        Using form As New Form With {.Text = "Update available", .Width = 480, .Height = 170}
            form.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text =
                $"Installed version: {args.InstalledVersion}{vbCrLf}New version: {args.CurrentVersion}{vbCrLf}Download: {args.DownloadURL}"})
            form.Controls.Add(New Button With {.Dock = DockStyle.Bottom, .Text = "Close", .DialogResult = DialogResult.OK})
            form.ShowDialog()
        End Using
        If Mandatory OrElse UpdateMode = Mode.Forced Then Application.Exit()
    End Sub
End Class
