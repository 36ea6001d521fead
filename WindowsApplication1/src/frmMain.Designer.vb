<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.tmFirstLaunch = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.lblOAConnTO = New System.Windows.Forms.Label()
        Me.lblKeepAlive = New System.Windows.Forms.Label()
        Me.lblSConnTO = New System.Windows.Forms.Label()
        Me.txtOAConnectionTO = New System.Windows.Forms.TextBox()
        Me.txtKeepAlive = New System.Windows.Forms.TextBox()
        Me.txtSConnectionTO = New System.Windows.Forms.TextBox()
        Me.RadFormConverter1 = New Telerik.WinControls.UI.RadFormConverter()
        Me.RadThemeManager1 = New Telerik.WinControls.RadThemeManager()
        Me.lblVersion = New Telerik.WinControls.UI.RadLabel()
        Me.btnCancel = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.lblCountDown = New Telerik.WinControls.UI.RadLabel()
        Me.btnUpdate = New Telerik.WinControls.UI.RadButton()
        Me.txtEmail = New Telerik.WinControls.UI.RadTextBox()
        Me.RadMenu1 = New Telerik.WinControls.UI.RadMenu()
        Me.RadMenuItem1 = New Telerik.WinControls.UI.RadMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadMenu1
        '
        Me.RadMenu1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.RadMenuItem1})
        Me.RadMenu1.Location = New System.Drawing.Point(0, 0)
        Me.RadMenu1.Name = "RadMenu1"
        Me.RadMenu1.Size = New System.Drawing.Size(489, 20)
        Me.RadMenuItem1.Name = "RadMenuItem1"
        Me.RadMenuItem1.Text = "Help"
        '
        'pbLogo
        '
        Me.pbLogo.Location = New System.Drawing.Point(90, 30)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(304, 90)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(90, 125)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(304, 18)
        '
        'RadLabel1, txtEmail
        '
        Me.RadLabel1.Location = New System.Drawing.Point(90, 152)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(40, 18)
        Me.RadLabel1.Text = "Email"
        Me.txtEmail.Location = New System.Drawing.Point(136, 150)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ReadOnly = True
        Me.txtEmail.Size = New System.Drawing.Size(258, 20)
        '
        'Panel1: the countdown and the test builds' timeout boxes
        '
        Me.Panel1.Controls.Add(Me.lblCountDown)
        Me.Panel1.Controls.Add(Me.lblOAConnTO)
        Me.Panel1.Controls.Add(Me.txtOAConnectionTO)
        Me.Panel1.Controls.Add(Me.lblKeepAlive)
        Me.Panel1.Controls.Add(Me.txtKeepAlive)
        Me.Panel1.Controls.Add(Me.lblSConnTO)
        Me.Panel1.Controls.Add(Me.txtSConnectionTO)
        Me.Panel1.Location = New System.Drawing.Point(12, 178)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(465, 80)
        Me.lblCountDown.Location = New System.Drawing.Point(78, 4)
        Me.lblCountDown.Name = "lblCountDown"
        Me.lblCountDown.Size = New System.Drawing.Size(304, 18)
        Me.lblOAConnTO.Location = New System.Drawing.Point(4, 30)
        Me.lblOAConnTO.Name = "lblOAConnTO"
        Me.lblOAConnTO.Size = New System.Drawing.Size(110, 18)
        Me.lblOAConnTO.Text = "Overall timeout"
        Me.txtOAConnectionTO.Location = New System.Drawing.Point(116, 28)
        Me.txtOAConnectionTO.Name = "txtOAConnectionTO"
        Me.txtOAConnectionTO.Size = New System.Drawing.Size(40, 20)
        Me.txtOAConnectionTO.Text = "120"
        Me.lblKeepAlive.Location = New System.Drawing.Point(162, 30)
        Me.lblKeepAlive.Name = "lblKeepAlive"
        Me.lblKeepAlive.Size = New System.Drawing.Size(80, 18)
        Me.lblKeepAlive.Text = "Keep alive"
        Me.txtKeepAlive.Location = New System.Drawing.Point(244, 28)
        Me.txtKeepAlive.Name = "txtKeepAlive"
        Me.txtKeepAlive.Size = New System.Drawing.Size(40, 20)
        Me.txtKeepAlive.Text = "60"
        Me.lblSConnTO.Location = New System.Drawing.Point(290, 30)
        Me.lblSConnTO.Name = "lblSConnTO"
        Me.lblSConnTO.Size = New System.Drawing.Size(120, 18)
        Me.lblSConnTO.Text = "Server timeout"
        Me.txtSConnectionTO.Location = New System.Drawing.Point(412, 28)
        Me.txtSConnectionTO.Name = "txtSConnectionTO"
        Me.txtSConnectionTO.Size = New System.Drawing.Size(40, 20)
        Me.txtSConnectionTO.Text = "30"
        '
        'btnCancel, btnUpdate
        '
        Me.btnCancel.Location = New System.Drawing.Point(89, 266)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(97, 36)
        Me.btnCancel.Text = "Cancel"
        Me.btnUpdate.Location = New System.Drawing.Point(192, 266)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(202, 36)
        Me.btnUpdate.Text = "Update Credentials"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(489, 314)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.RadMenu1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Launch the E-Catalog"
        Me.Panel1.ResumeLayout(False)
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Timer1 As Timer
    Friend WithEvents Timer2 As Timer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents pbLogo As PictureBox
    Friend WithEvents tmFirstLaunch As Timer
    Friend WithEvents lblOAConnTO As Label
    Friend WithEvents lblKeepAlive As Label
    Friend WithEvents txtOAConnectionTO As TextBox
    Friend WithEvents txtKeepAlive As TextBox
    Friend WithEvents lblSConnTO As Label
    Friend WithEvents txtSConnectionTO As TextBox
    Friend WithEvents RadFormConverter1 As Telerik.WinControls.UI.RadFormConverter
    Friend WithEvents RadThemeManager1 As Telerik.WinControls.RadThemeManager
    Friend WithEvents lblVersion As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblCountDown As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtEmail As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadMenu1 As Telerik.WinControls.UI.RadMenu
    Friend WithEvents RadMenuItem1 As Telerik.WinControls.UI.RadMenuItem
End Class
