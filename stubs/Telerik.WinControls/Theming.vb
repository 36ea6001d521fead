' Stand-in for Telerik UI for WinForms, which is not served here: elements, components and themes.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices

''' <summary>Settings of a control or of one of its parts; the font and shape values are only held.</summary>
Public Class RadElement
    Public Property CanFocus As Boolean = True
    Public Property CustomFont As String
    Public Property CustomFontSize As Single
    Public Property CustomFontStyle As FontStyle
    Public Property ZIndex As Integer
    Public Property ApplyShapeToControl As Boolean
    Public Property MaxSize As Size
End Class

''' <summary>A menu entry; its Click comes from the tool strip item.</summary>
Public Class RadItem
    Inherits ToolStripMenuItem
End Class

Public Class RadThemeManager
    Inherits Component
End Class

''' <summary>Themes are packages of Key=Value lines (ThemeName, BackColor, ForeColor) embedded in the caller.</summary>
Public NotInheritable Class ThemeResolutionService
    Private Shared ReadOnly Packages As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    Private Shared themeName As String

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Sub LoadPackageResource(name As String)
        Dim stream = Assembly.GetCallingAssembly().GetManifestResourceStream(name)
        If stream Is Nothing Then Throw New ArgumentException("No embedded theme package " & name, NameOf(name))
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Using reader As New StreamReader(stream)
            Do While reader.Peek() >= 0
                Dim pair = reader.ReadLine().Split({"="c}, 2)
                If pair.Length = 2 Then values(pair(0).Trim()) = pair(1).Trim()
            Loop
        End Using
        Packages(values("ThemeName")) = values
    End Sub

    ''' <summary>Setting it applies the theme to the open forms; forms opened later apply it when they load.</summary>
    Public Shared Property ApplicationThemeName As String
        Get
            Return themeName
        End Get
        Set(value As String)
            themeName = value
            For Each form As Form In Application.OpenForms
                ApplyTheme(form)
            Next
        End Set
    End Property

    Friend Shared Sub ApplyTheme(control As Control)
        Dim values As Dictionary(Of String, String) = Nothing
        If themeName Is Nothing OrElse Not Packages.TryGetValue(themeName, values) Then Return
        control.BackColor = ColorTranslator.FromHtml(values("BackColor"))
        control.ForeColor = ColorTranslator.FromHtml(values("ForeColor"))
        For Each child As Control In control.Controls
            ApplyTheme(child)
        Next
    End Sub
End Class

Namespace Enumerations
    Public Enum ToggleState
        Off
        [On]
        Indeterminate
    End Enum
End Namespace
