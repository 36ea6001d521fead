' Sets up process-wide display behaviour. SetDpiByScreens picks a DPI awareness mode through Win32
' calls, based on the monitor count and the OS version. SetTheme loads and applies one of two
' embedded Telerik theme packages. Both methods read the OS version captured once in osVersion.
Imports System.Runtime.InteropServices
Imports Telerik.WinControls

Module ScreensConfigurationDetector

    <DllImport("user32.dll", SetLastError:=True)>
    Private Function GetSystemMetrics(ByVal nIndex As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' These negative values are passed as IntPtr pseudo-handles, the form
    ''' SetProcessDpiAwarenessContext expects.
    ''' </summary>
    Enum ContextDPIAwareness
        Context_Unaware = -1
        Context_SystemAware = -2
        Context_PerMonitorAware = -3
        Context_PerMonitorAwareV2 = -4
        Context_UnawareGdiScaled = -5
    End Enum
    <DllImport("user32.dll", SetLastError:=True)>
    Private Function SetProcessDpiAwarenessContext(ByVal value As IntPtr) As Integer
    End Function

    Enum PROCESS_DPI_AWARENESS
        PROCESS_DPI_UNAWARE = 0
        PROCESS_SYSTEM_DPI_AWARE = 1
        PROCESS_PER_MONITOR_DPI_AWARE = 2
    End Enum

    <DllImport("shcore.dll", SetLastError:=True)>
    Private Function SetProcessDpiAwareness(ByVal value As PROCESS_DPI_AWARENESS) As Integer

    End Function

    <DllImport("user32.dll", SetLastError:=True)>
    Private Function SetProcessDpiAware() As Boolean

    End Function

    Private osVersion = Environment.OSVersion.Version
    Public Sub SetDpiByScreens()
        ' The result is treated as the number of monitors. A single monitor gets an unaware or
        ' GDI-scaled mode, and several monitors get per-monitor awareness.
        Dim monitorCount As IntPtr = GetSystemMetrics(80)
        If monitorCount = 1 Then
            If osVersion.Major > 6 Then
                SetProcessDpiAwarenessContext(New IntPtr(ContextDPIAwareness.Context_UnawareGdiScaled))
            ElseIf osVersion.Major = 6 And osVersion.Minor = 3 Then
                SetProcessDpiAwareness(PROCESS_DPI_AWARENESS.PROCESS_DPI_UNAWARE)
            End If
        Else
            If osVersion.Major > 6 Then

                SetProcessDpiAwarenessContext(New IntPtr(ContextDPIAwareness.Context_PerMonitorAwareV2))
            ElseIf osVersion.Major = 6 And osVersion.Minor = 3 Then

                SetProcessDpiAwareness(PROCESS_DPI_AWARENESS.PROCESS_PER_MONITOR_DPI_AWARE)
            ElseIf osVersion.Major = 6 And osVersion.Minor >= 0 Then

                SetProcessDpiAware()
            End If
        End If
    End Sub

    Public Sub SetTheme(themeIndex As Integer)

        ' Index 0 follows the Windows light or dark setting for apps. Below major version 10 it
        ' falls back to index 1, the light theme.
        If osVersion.Major < 10 And themeIndex = 0 Then
            themeIndex = 1
        End If

        ' Any index other than 0 to 2 leaves the current theme unchanged.
        Select Case themeIndex
            Case 0
                Dim value As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Themes\Personalize", "AppsUseLightTheme", Nothing)
                ' CBool(Nothing) is False, so a missing registry value selects the dark theme.
                If CBool(value) Then
                    ThemeResolutionService.LoadPackageResource("WindowsApplication1.FluentBlue.tssp")
                    ThemeResolutionService.ApplicationThemeName = "FluentBlue"
                Else
                    ThemeResolutionService.LoadPackageResource("WindowsApplication1.FluentDarkGrey.tssp")
                    ThemeResolutionService.ApplicationThemeName = "FluentDarkGrey"
                End If

            Case 1
                ThemeResolutionService.LoadPackageResource("WindowsApplication1.FluentBlue.tssp")
                ThemeResolutionService.ApplicationThemeName = "FluentBlue"
            Case 2
                ThemeResolutionService.LoadPackageResource("WindowsApplication1.FluentDarkGrey.tssp")
                ThemeResolutionService.ApplicationThemeName = "FluentDarkGrey"


        End Select


    End Sub
End Module
