' Stand-in for Telerik UI for WinForms, which is not served here: the Rad controls on their WinForms counterparts.
Imports System.Collections.ObjectModel
Imports Telerik.WinControls.Enumerations

Namespace UI
    Public Class RadForm
        Inherits Form
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RadElement
        ''' <summary>
        ''' ThemeName is only stored, here and on the other controls; a theme reaches a form only
        ''' through ApplicationThemeName when the form loads, whereas in Telerik setting a control's
        ''' ThemeName themes that control.
        ''' </summary>
        Public Property ThemeName As String

        Protected Overrides Sub OnLoad(e As EventArgs)
            ThemeResolutionService.ApplyTheme(Me)
            MyBase.OnLoad(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class RadFormConverter
        Inherits Component
    End Class

    Public Class RadButtonElement
        Inherits RadElement
        Private ReadOnly owner As Control
        Private isEnabled As Boolean = True

        Public Sub New(owner As Control)
            Me.owner = owner
        End Sub

        Public Property Text As String
            Get
                Return owner.Text
            End Get
            Set(value As String)
                owner.Text = value
            End Set
        End Property

        ''' <summary>False greys the button and drops its clicks; the control itself stays enabled.</summary>
        Public Property Enabled As Boolean
            Get
                Return isEnabled
            End Get
            Set(value As Boolean)
                isEnabled = value
                owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class RadButton
        Inherits Button
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RadElement
        Public ReadOnly Property ButtonElement As RadButtonElement
        Public Property ThemeName As String

        Public Sub New()
            ButtonElement = New RadButtonElement(Me)
        End Sub

        ''' <summary>
        ''' Any index gives the button element, unlike Telerik, where GetChildAt returns the root
        ''' element's child at that position.
        ''' </summary>
        Public Function GetChildAt(index As Integer) As RadElement
            Return ButtonElement
        End Function

        Protected Overrides Sub OnClick(e As EventArgs)
            If ButtonElement.Enabled Then MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not ButtonElement.Enabled Then
                Using veil As New SolidBrush(Color.FromArgb(160, Color.Gray))
                    e.Graphics.FillRectangle(veil, ClientRectangle)
                End Using
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class RadLabelElement
        Inherits RadElement
        Private ReadOnly owner As Label

        Public Sub New(owner As Label)
            Me.owner = owner
        End Sub

        Public Property Text As String
            Get
                Return owner.Text
            End Get
            Set(value As String)
                owner.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return owner.Image
            End Get
            Set(value As Image)
                owner.Image = value
            End Set
        End Property

        Public Property ImageAlignment As ContentAlignment
            Get
                Return owner.ImageAlign
            End Get
            Set(value As ContentAlignment)
                owner.ImageAlign = value
            End Set
        End Property

        Public Property TextAlignment As ContentAlignment
            Get
                Return owner.TextAlign
            End Get
            Set(value As ContentAlignment)
                owner.TextAlign = value
            End Set
        End Property
    End Class

    Public Class RadLabel
        Inherits Label
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RadElement
        Private ReadOnly element As RadLabelElement
        Public Property ThemeName As String

        Public Sub New()
            element = New RadLabelElement(Me)
        End Sub

        ''' <summary>
        ''' Every index gives the label element, as on RadButton, not the child at that position.
        ''' </summary>
        Public Function GetChildAt(index As Integer) As RadElement
            Return element
        End Function

        Public Property ImageAlignment As ContentAlignment
            Get
                Return ImageAlign
            End Get
            Set(value As ContentAlignment)
                ImageAlign = value
            End Set
        End Property

        Public Property TextAlignment As ContentAlignment
            Get
                Return TextAlign
            End Get
            Set(value As ContentAlignment)
                TextAlign = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

    ''' <summary>A text box that shows its NullText in grey while it is empty.</summary>
    Public Class RadTextBox
        Inherits TextBox
        Implements ISupportInitialize
        Private ReadOnly cue As New NullTextLabel With {.Dock = DockStyle.Fill, .Visible = False}
        Private showCue As Boolean
        Public ReadOnly Property RootElement As New RadElement
        Public Property ThemeName As String

        Public Sub New()
            Controls.Add(cue)
            AddHandler cue.Click, Sub() Focus()
        End Sub

        Public Property NullText As String
            Get
                Return cue.Text
            End Get
            Set(value As String)
                cue.Text = value
            End Set
        End Property

        Public Property ShowNullText As Boolean
            Get
                Return showCue
            End Get
            Set(value As Boolean)
                showCue = value
                UpdateCue()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            UpdateCue()
        End Sub

        Private Sub UpdateCue()
            cue.Visible = showCue AndAlso TextLength = 0
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub

        Private Class NullTextLabel
            Inherits Label

            Public Overrides Property ForeColor As Color
                Get
                    Return SystemColors.GrayText
                End Get
                Set(value As Color)
                End Set
            End Property
        End Class
    End Class

    ''' <summary>NumericUpDown already implements ISupportInitialize.</summary>
    Public Class RadSpinEditor
        Inherits NumericUpDown
        Public Property ThemeName As String

        Public Property NullableValue As Decimal?
            Get
                Return Value
            End Get
            Set(value As Decimal?)
                ' Nothing is ignored and the previous value stays, so the getter never gives
                ' Nothing, whereas in Telerik a null NullableValue leaves the editor empty.
                If value.HasValue Then Me.Value = value.Value
            End Set
        End Property
    End Class

    Public Class RadListDataItem
        Public Property Text As String
        ''' <summary>A disabled item cannot be selected.</summary>
        Public Property Enabled As Boolean = True

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>Keeps the combo box's own list in step with the items.</summary>
    Public Class RadListDataItemCollection
        Inherits Collection(Of RadListDataItem)
        Private ReadOnly owner As ComboBox

        Friend Sub New(owner As ComboBox)
            Me.owner = owner
        End Sub

        ''' <summary>
        ''' Only insertions reach the combo box: removing, replacing or clearing items here leaves
        ''' its own list unchanged, unlike Telerik's item collection.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As RadListDataItem)
            MyBase.InsertItem(index, item)
            owner.Items.Insert(index, item)
        End Sub
    End Class

    Public Class RadDropDownList
        Inherits ComboBox
        Implements ISupportInitialize
        Private lastIndex As Integer = -1
        Public Shadows ReadOnly Property Items As RadListDataItemCollection
        Public Property ThemeName As String
        ''' <summary>
        ''' Held only; the list drops down as a plain ComboBox does, and this setting has no effect
        ''' as Telerik's animation option would.
        ''' </summary>
        Public Property DropDownAnimationEnabled As Boolean = True
        Public Shadows Event SelectedIndexChanged As EventHandler(Of Data.PositionChangedEventArgs)

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items = New RadListDataItemCollection(Me)
        End Sub

        ''' <summary>Raised for selections made in code too; a disabled item's selection is undone.</summary>
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If SelectedIndex >= 0 AndAlso Not Items(SelectedIndex).Enabled Then
                SelectedIndex = lastIndex
                Return
            End If
            lastIndex = SelectedIndex
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedIndexChanged(Me, New Data.PositionChangedEventArgs(SelectedIndex))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class StateChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property ToggleState As ToggleState

        Public Sub New(toggleState As ToggleState)
            Me.ToggleState = toggleState
        End Sub
    End Class

    ''' <summary>Checking one unchecks its siblings, which then report Off.</summary>
    Public Class RadRadioButton
        Inherits RadioButton
        Implements ISupportInitialize
        Public Event ToggleStateChanged As EventHandler(Of StateChangedEventArgs)

        Public Property CheckState As CheckState
            Get
                Return If(Checked, CheckState.Checked, CheckState.Unchecked)
            End Get
            Set(value As CheckState)
                Checked = value = CheckState.Checked
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs(If(Checked, ToggleState.On, ToggleState.Off)))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

    Public Class RadMenuItem
        Inherits RadItem
    End Class

    Public Class RadMenu
        Inherits MenuStrip
        Implements ISupportInitialize
        Public Property ThemeName As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class
End Namespace

Namespace UI.Data
    Public Class PositionChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Position As Integer

        Public Sub New(position As Integer)
            Me.Position = position
        End Sub
    End Class
End Namespace
