<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.RadFormConverter1 = New Telerik.WinControls.UI.RadFormConverter()
        Me.RadThemeManager1 = New Telerik.WinControls.RadThemeManager()
        Me.btnCancel = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.txtPassword = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEmail = New Telerik.WinControls.UI.RadTextBox()
        Me.lblStartupDelay = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.btnShowPassword = New Telerik.WinControls.UI.RadLabel()
        Me.RadMenu1 = New Telerik.WinControls.UI.RadMenu()
        Me.RadMenuItem1 = New Telerik.WinControls.UI.RadMenuItem()
        Me.udStartupDelay = New Telerik.WinControls.UI.RadSpinEditor()
        Me.ThemeDropDownList = New Telerik.WinControls.UI.RadDropDownList()
        Me.ThemeLabel = New Telerik.WinControls.UI.RadLabel()
        Me.ForgotPasswordButton = New Telerik.WinControls.UI.RadButton()
        Me.ButtonPrivacySettings = New Telerik.WinControls.UI.RadButton()
        Me.AnalyticsToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnShowPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udStartupDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ThemeDropDownList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ThemeLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ForgotPasswordButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonPrivacySettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbLogo
        '
        Me.pbLogo.Location = New System.Drawing.Point(90, 40)
        Me.pbLogo.Margin = New System.Windows.Forms.Padding(2)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(304, 90)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 12
        Me.pbLogo.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(89, 304)
        Me.btnCancel.Name = "btnCancel"
        '
        '
        '
        Me.btnCancel.RootElement.CanFocus = False
        Me.btnCancel.RootElement.CustomFontSize = 17.5!
        Me.btnCancel.RootElement.CustomFontStyle = System.Drawing.FontStyle.Bold
        Me.btnCancel.Size = New System.Drawing.Size(97, 36)
        Me.btnCancel.TabIndex = 64
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.ThemeName = "ControlDefault"
        CType(Me.btnCancel.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Text = "Cancel"
        CType(Me.btnCancel.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).CustomFont = "Roboto"
        CType(Me.btnCancel.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).CustomFontSize = 10.5!
        CType(Me.btnCancel.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).CustomFontStyle = System.Drawing.FontStyle.Bold
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(192, 304)
        Me.btnSave.Name = "btnSave"
        '
        '
        '
        Me.btnSave.RootElement.CanFocus = False
        Me.btnSave.RootElement.CustomFontSize = 17.5!
        Me.btnSave.RootElement.CustomFontStyle = System.Drawing.FontStyle.Bold
        Me.btnSave.Size = New System.Drawing.Size(202, 36)
        Me.btnSave.TabIndex = 63
        Me.btnSave.Text = "Save Changes"
        Me.btnSave.ThemeName = "ControlDefault"
        CType(Me.btnSave.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).Text = "Save Changes"
        CType(Me.btnSave.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).CustomFont = "Roboto"
        CType(Me.btnSave.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).CustomFontSize = 10.5!
        CType(Me.btnSave.GetChildAt(0), Telerik.WinControls.UI.RadButtonElement).CustomFontStyle = System.Drawing.FontStyle.Bold
        '
        'RadLabel2
        '
        Me.RadLabel2.Image = CType(resources.GetObject("RadLabel2.Image"), System.Drawing.Image)
        Me.RadLabel2.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadLabel2.Location = New System.Drawing.Point(91, 225)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(26, 26)
        Me.RadLabel2.TabIndex = 62
        Me.RadLabel2.ThemeName = "ControlDefault"
        CType(Me.RadLabel2.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        CType(Me.RadLabel2.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        CType(Me.RadLabel2.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).Text = ""
        CType(Me.RadLabel2.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).CustomFont = "TelerikWebUI"
        CType(Me.RadLabel2.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).CustomFontSize = 18.0!
        '
        'RadLabel1
        '
        Me.RadLabel1.Image = CType(resources.GetObject("RadLabel1.Image"), System.Drawing.Image)
        Me.RadLabel1.Location = New System.Drawing.Point(90, 181)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(26, 26)
        Me.RadLabel1.TabIndex = 61
        Me.RadLabel1.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.RadLabel1.ThemeName = "ControlDefault"
        CType(Me.RadLabel1.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).TextAlignment = System.Drawing.ContentAlignment.TopLeft
        CType(Me.RadLabel1.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        CType(Me.RadLabel1.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).Text = ""
        CType(Me.RadLabel1.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).CustomFont = "TelerikWebUI"
        CType(Me.RadLabel1.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).CustomFontSize = 18.0!
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(123, 226)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.NullText = "Password"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RootElement.ZIndex = -1
        Me.txtPassword.ShowNullText = True
        Me.txtPassword.Size = New System.Drawing.Size(239, 20)
        Me.txtPassword.TabIndex = 60
        Me.txtPassword.ThemeName = "ControlDefault"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(123, 182)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.NullText = "Email"
        Me.txtEmail.ShowNullText = True
        Me.txtEmail.Size = New System.Drawing.Size(271, 20)
        Me.txtEmail.TabIndex = 59
        Me.txtEmail.ThemeName = "ControlDefault"
        '
        'lblStartupDelay
        '
        Me.lblStartupDelay.AutoSize = True
        Me.lblStartupDelay.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.lblStartupDelay.Location = New System.Drawing.Point(88, 270)
        Me.lblStartupDelay.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStartupDelay.Name = "lblStartupDelay"
        Me.lblStartupDelay.Size = New System.Drawing.Size(96, 17)
        Me.lblStartupDelay.TabIndex = 56
        Me.lblStartupDelay.Text = "Startup Delay:"
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.Location = New System.Drawing.Point(20, 132)
        Me.lblNote.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(448, 20)
        Me.lblNote.TabIndex = 55
        Me.lblNote.Text = "Enter the Email address and Password used to log into the E-Catalog."
        '
        'btnShowPassword
        '
        Me.btnShowPassword.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShowPassword.Image = CType(resources.GetObject("btnShowPassword.Image"), System.Drawing.Image)
        Me.btnShowPassword.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnShowPassword.Location = New System.Drawing.Point(368, 225)
        Me.btnShowPassword.Name = "btnShowPassword"
        Me.btnShowPassword.Size = New System.Drawing.Size(26, 26)
        Me.btnShowPassword.TabIndex = 0
        Me.btnShowPassword.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.btnShowPassword.ThemeName = "ControlDefault"
        CType(Me.btnShowPassword.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).TextAlignment = System.Drawing.ContentAlignment.TopLeft
        CType(Me.btnShowPassword.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        CType(Me.btnShowPassword.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        CType(Me.btnShowPassword.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).Text = ""
        '
        'RadMenu1
        '
        Me.RadMenu1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.RadMenuItem1})
        Me.RadMenu1.Location = New System.Drawing.Point(0, 0)
        Me.RadMenu1.Name = "RadMenu1"
        Me.RadMenu1.Size = New System.Drawing.Size(489, 20)
        Me.RadMenu1.TabIndex = 65
        Me.RadMenu1.ThemeName = "ControlDefault"
        '
        'RadMenuItem1
        '
        Me.RadMenuItem1.Name = "RadMenuItem1"
        Me.RadMenuItem1.Text = "Help"
        '
        'udStartupDelay
        '
        Me.udStartupDelay.Location = New System.Drawing.Point(193, 267)
        Me.udStartupDelay.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.udStartupDelay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udStartupDelay.Name = "udStartupDelay"
        Me.udStartupDelay.NullableValue = New Decimal(New Integer() {5, 0, 0, 0})
        Me.udStartupDelay.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.udStartupDelay.Size = New System.Drawing.Size(85, 20)
        Me.udStartupDelay.TabIndex = 0
        Me.udStartupDelay.ThemeName = "ControlDefault"
        Me.udStartupDelay.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'ThemeDropDownList
        '
        Me.ThemeDropDownList.DropDownAnimationEnabled = False
        RadListDataItem1.Text = "System"
        RadListDataItem2.Text = "Light"
        RadListDataItem3.Text = "Dark"
        Me.ThemeDropDownList.Items.Add(RadListDataItem1)
        Me.ThemeDropDownList.Items.Add(RadListDataItem2)
        Me.ThemeDropDownList.Items.Add(RadListDataItem3)
        Me.ThemeDropDownList.Location = New System.Drawing.Point(137, 356)
        Me.ThemeDropDownList.Name = "ThemeDropDownList"
        Me.ThemeDropDownList.Size = New System.Drawing.Size(141, 20)
        Me.ThemeDropDownList.TabIndex = 66
        Me.ThemeDropDownList.ThemeName = "ControlDefault"
        '
        'ThemeLabel
        '
        Me.ThemeLabel.Location = New System.Drawing.Point(91, 359)
        Me.ThemeLabel.Name = "ThemeLabel"
        Me.ThemeLabel.Size = New System.Drawing.Size(40, 18)
        Me.ThemeLabel.TabIndex = 67
        Me.ThemeLabel.Text = "Theme"
        Me.ThemeLabel.ThemeName = "ControlDefault"
        '
        'ForgotPasswordButton
        '
        Me.ForgotPasswordButton.Location = New System.Drawing.Point(284, 267)
        Me.ForgotPasswordButton.Name = "ForgotPasswordButton"
        Me.ForgotPasswordButton.Size = New System.Drawing.Size(110, 24)
        Me.ForgotPasswordButton.TabIndex = 68
        Me.ForgotPasswordButton.Text = "Forgot Password..."
        Me.ForgotPasswordButton.ThemeName = "ControlDefault"
        '
        'ButtonPrivacySettings
        '
        Me.ButtonPrivacySettings.Location = New System.Drawing.Point(284, 356)
        Me.ButtonPrivacySettings.Name = "ButtonPrivacySettings"
        Me.ButtonPrivacySettings.Size = New System.Drawing.Size(110, 24)
        Me.ButtonPrivacySettings.TabIndex = 69
        Me.ButtonPrivacySettings.Text = "Analytics"
        '
        'AnalyticsToolTip
        '
        Me.AnalyticsToolTip.AutomaticDelay = 0
        '
        'frmSettings
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(489, 416)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonPrivacySettings)
        Me.Controls.Add(Me.ForgotPasswordButton)
        Me.Controls.Add(Me.ThemeLabel)
        Me.Controls.Add(Me.ThemeDropDownList)
        Me.Controls.Add(Me.udStartupDelay)
        Me.Controls.Add(Me.RadMenu1)
        Me.Controls.Add(Me.btnShowPassword)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblStartupDelay)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.pbLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Online E-Catalog Settings"
        Me.ThemeName = "ControlDefault"
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnShowPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udStartupDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ThemeDropDownList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ThemeLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ForgotPasswordButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonPrivacySettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pbLogo As PictureBox
    Friend WithEvents RadFormConverter1 As Telerik.WinControls.UI.RadFormConverter
    Friend WithEvents RadThemeManager1 As Telerik.WinControls.RadThemeManager
    Friend WithEvents btnCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtPassword As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEmail As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblStartupDelay As Label
    Friend WithEvents lblNote As Label
    Friend WithEvents btnShowPassword As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadMenu1 As Telerik.WinControls.UI.RadMenu
    Friend WithEvents RadMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents udStartupDelay As Telerik.WinControls.UI.RadSpinEditor
    Friend WithEvents ThemeDropDownList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ThemeLabel As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ForgotPasswordButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents ButtonPrivacySettings As Telerik.WinControls.UI.RadButton
    Friend WithEvents AnalyticsToolTip As ToolTip
End Class
