<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PrivacyDialog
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.RadFormConverter1 = New Telerik.WinControls.UI.RadFormConverter()
        Me.LabelPrivacy = New Telerik.WinControls.UI.RadLabel()
        Me.ButtonPrivacy = New Telerik.WinControls.UI.RadButton()
        Me.RadioButtonDecline = New Telerik.WinControls.UI.RadRadioButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButtonAccept = New Telerik.WinControls.UI.RadRadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.LabelPrivacy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonPrivacy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioButtonDecline, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.RadioButtonAccept, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 93)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.AutoSize = True
        Me.OK_Button.Location = New System.Drawing.Point(76, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'LabelPrivacy
        '
        Me.LabelPrivacy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPrivacy.AutoSize = False
        Me.LabelPrivacy.Location = New System.Drawing.Point(12, 12)
        Me.LabelPrivacy.Name = "LabelPrivacy"
        Me.LabelPrivacy.Size = New System.Drawing.Size(408, 44)
        Me.LabelPrivacy.TabIndex = 1
        Me.LabelPrivacy.Text = "To help improve our products, Contoso Software needs to collect some basic in" &
    "formation about your computer. To learn more, click the button below."
        '
        'ButtonPrivacy
        '
        Me.ButtonPrivacy.Location = New System.Drawing.Point(12, 62)
        Me.ButtonPrivacy.Name = "ButtonPrivacy"
        Me.ButtonPrivacy.Size = New System.Drawing.Size(110, 24)
        Me.ButtonPrivacy.TabIndex = 2
        Me.ButtonPrivacy.Text = "Learn More"
        '
        'RadioButtonDecline
        '
        Me.RadioButtonDecline.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonDecline.Location = New System.Drawing.Point(102, 3)
        Me.RadioButtonDecline.Name = "RadioButtonDecline"
        Me.RadioButtonDecline.Size = New System.Drawing.Size(132, 18)
        Me.RadioButtonDecline.TabIndex = 3
        Me.RadioButtonDecline.TabStop = False
        Me.RadioButtonDecline.Text = "Do Not Send Analytics"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonAccept, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButtonDecline, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 98)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(249, 24)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'RadioButtonAccept
        '
        Me.RadioButtonAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonAccept.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonAccept.Name = "RadioButtonAccept"
        Me.RadioButtonAccept.Size = New System.Drawing.Size(93, 18)
        Me.RadioButtonAccept.TabIndex = 0
        Me.RadioButtonAccept.TabStop = False
        Me.RadioButtonAccept.Text = "Send Analytics"
        '
        'PrivacyDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 134)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.ButtonPrivacy)
        Me.Controls.Add(Me.LabelPrivacy)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(443, 164)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(443, 164)
        Me.Name = "PrivacyDialog"
        Me.RootElement.ApplyShapeToControl = True
        Me.RootElement.MaxSize = New System.Drawing.Size(443, 164)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product Improvement"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.LabelPrivacy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonPrivacy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioButtonDecline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.RadioButtonAccept, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents RadFormConverter1 As Telerik.WinControls.UI.RadFormConverter
    Friend WithEvents LabelPrivacy As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ButtonPrivacy As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadioButtonDecline As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents RadioButtonAccept As Telerik.WinControls.UI.RadRadioButton
End Class
