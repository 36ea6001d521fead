' Stand-in for the Remote Desktop ActiveX control, a Windows component that is not served here.
' It connects to no server: it keeps the settings it is given and shows, in a "Remote session"
' window, what a real session would get. That window's Disconnect button ends the session.

Namespace MSTSCLib
    Public Interface IMsRdpClientNonScriptable5
        Property UseMultimon As Boolean
    End Interface
End Namespace

Namespace AxMSTSCLib
    Public Class IMsTscAxEvents_OnDisconnectedEvent
        Public discReason As Integer
        Public Sub New(discReason As Integer)
            Me.discReason = discReason
        End Sub
    End Class

    Public Class IMsTscAxEvents_OnRemoteProgramResultEvent
        Public lError As Integer
        Public Sub New(lError As Integer)
            Me.lError = lError
        End Sub
    End Class

    Public Class RdpAdvancedSettings
        Public allowBackgroundInput, ContainerHandledFullScreen As Integer
        Public AuthenticationLevel As UInteger
        Public ClearTextPassword, IconFile As String
        Public EnableCredSspSupport, PublicMode, RedirectClipboard, RedirectDrives, RedirectPOSDevices,
            RedirectSmartCards, RedirectPorts, RedirectPrinters, EnableAutoReconnect, SmartSizing As Boolean
    End Class

    Public Class RdpTransportSettings
        Public GatewayProfileUsageMethod, GatewayUsageMethod, GatewayCredsSource As UInteger
        Public GatewayHostname, GatewayUsername, GatewayPassword, GatewayDomain As String
    End Class

    Public Class RdpRemoteProgram
        Private ReadOnly client As AxMsRdpClient9NotSafeForScripting
        Public RemoteProgramMode As Boolean
        Public Property RemoteApplicationName As String

        Friend Sub New(client As AxMsRdpClient9NotSafeForScripting)
            Me.client = client
        End Sub

        ''' <summary>
        ''' Only the executable path and arguments reach the session window; the file path, working
        ''' directory and both expansion flags are ignored, whereas the real control sends them to
        ''' the server.
        ''' </summary>
        Public Sub ServerStartProgram(executablePath As String, filePath As String, workingDirectory As String,
                                      expandEnvInPath As Boolean, arguments As String, expandEnvInArgs As Boolean)
            client.StartProgram(executablePath, arguments)
        End Sub
    End Class

    Public Class AxMsRdpClient9NotSafeForScripting
        Inherits Control
        Implements ISupportInitialize, MSTSCLib.IMsRdpClientNonScriptable5

        Public ReadOnly AdvancedSettings8 As New RdpAdvancedSettings()
        Public ReadOnly TransportSettings2 As New RdpTransportSettings()
        Public ReadOnly RemoteProgram As New RdpRemoteProgram(Me)
        Public FullScreen As Boolean
        Public Domain, UserName As String
        Private serverName As String

        Public Event OnConnected As EventHandler
        Public Event OnDisconnected(sender As Object, e As IMsTscAxEvents_OnDisconnectedEvent)
        Public Event OnRemoteProgramResult(sender As Object, e As IMsTscAxEvents_OnRemoteProgramResultEvent)

        Public Property UseMultimon As Boolean Implements MSTSCLib.IMsRdpClientNonScriptable5.UseMultimon

        ''' <summary>An empty server is refused, as the real control does.</summary>
        Public Property Server As String
            Get
                Return serverName
            End Get
            Set(value As String)
                If String.IsNullOrWhiteSpace(value) Then Throw New ArgumentException("Empty server.", NameOf(Server))
                serverName = value
            End Set
        End Property

        ''' <summary>
        ''' Gives the control itself, which also implements the non-scriptable interface, whereas
        ''' the real wrapper returns the underlying ActiveX object.
        ''' </summary>
        Public Function GetOcx() As Object
            Return Me
        End Function

        ''' <summary>Runs the action later, from the message loop.</summary>
        Private Sub Post(action As MethodInvoker)
            If Not IsHandleCreated Then CreateHandle()
            BeginInvoke(action)
        End Sub

        Public Sub Connect()
            Post(Sub() RaiseEvent OnConnected(Me, EventArgs.Empty))
        End Sub

        Friend Sub StartProgram(program As String, arguments As String)
            Dim window As New Form With {.Text = "Remote session", .Width = 480, .Height = 240}
            Dim reason As New TextBox With {.Name = "txtReason", .Text = "1", .Dock = DockStyle.Bottom}
            Dim disconnect As New Button With {.Name = "btnDisconnect", .Text = "Disconnect", .Dock = DockStyle.Bottom}
            window.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = String.Join(vbCrLf,
                $"Server: {Server}", $"Gateway: {TransportSettings2.GatewayHostname} as {TransportSettings2.GatewayUsername}",
                $"User: {UserName}  Domain: {Domain}", $"Program: {program} ({RemoteProgram.RemoteApplicationName})",
                $"Arguments: {arguments}", "Disconnect reason:")})
            window.Controls.Add(reason)
            window.Controls.Add(disconnect)
            AddHandler disconnect.Click, Sub()
                                             window.Close()
                                             RaiseEvent OnDisconnected(Me, New IMsTscAxEvents_OnDisconnectedEvent(CInt(reason.Text)))
                                         End Sub
            window.Show()
            ' The result is fixed here: 0 when a program is named and 1 when it is empty, while
            ' the real control reports what the server answered.
            Dim result = If(String.IsNullOrEmpty(program), 1, 0)
            Post(Sub() RaiseEvent OnRemoteProgramResult(Me, New IMsTscAxEvents_OnRemoteProgramResultEvent(result)))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
