<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImageAdjustmentsHSL
    Inherits System.Windows.Forms.Form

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
        Me.HSLGroupBox = New System.Windows.Forms.GroupBox()
        Me.ApplyLum = New System.Windows.Forms.Button()
        Me.LumTB = New System.Windows.Forms.TextBox()
        Me.ApplySat = New System.Windows.Forms.Button()
        Me.SatTB = New System.Windows.Forms.TextBox()
        Me.ApplyHue = New System.Windows.Forms.Button()
        Me.HueTB = New System.Windows.Forms.TextBox()
        Me.LuminanceTrackBar = New System.Windows.Forms.TrackBar()
        Me.LuminanceLabel = New System.Windows.Forms.Label()
        Me.SaturationTrackBar = New System.Windows.Forms.TrackBar()
        Me.SaturationLabel = New System.Windows.Forms.Label()
        Me.HueTrackBar = New System.Windows.Forms.TrackBar()
        Me.HueLabel = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnReset = New System.Windows.Forms.Button()
        Me.HSLGroupBox.SuspendLayout()
        CType(Me.LuminanceTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaturationTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HueTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HSLGroupBox
        '
        Me.HSLGroupBox.Controls.Add(Me.ApplyLum)
        Me.HSLGroupBox.Controls.Add(Me.LumTB)
        Me.HSLGroupBox.Controls.Add(Me.ApplySat)
        Me.HSLGroupBox.Controls.Add(Me.SatTB)
        Me.HSLGroupBox.Controls.Add(Me.ApplyHue)
        Me.HSLGroupBox.Controls.Add(Me.HueTB)
        Me.HSLGroupBox.Controls.Add(Me.LuminanceTrackBar)
        Me.HSLGroupBox.Controls.Add(Me.LuminanceLabel)
        Me.HSLGroupBox.Controls.Add(Me.SaturationTrackBar)
        Me.HSLGroupBox.Controls.Add(Me.SaturationLabel)
        Me.HSLGroupBox.Controls.Add(Me.HueTrackBar)
        Me.HSLGroupBox.Controls.Add(Me.HueLabel)
        Me.HSLGroupBox.Location = New System.Drawing.Point(12, 14)
        Me.HSLGroupBox.Name = "HSLGroupBox"
        Me.HSLGroupBox.Size = New System.Drawing.Size(382, 252)
        Me.HSLGroupBox.TabIndex = 5
        Me.HSLGroupBox.TabStop = False
        Me.HSLGroupBox.Text = "HSL"
        '
        'ApplyLum
        '
        Me.ApplyLum.Enabled = False
        Me.ApplyLum.Location = New System.Drawing.Point(132, 172)
        Me.ApplyLum.Name = "ApplyLum"
        Me.ApplyLum.Size = New System.Drawing.Size(57, 22)
        Me.ApplyLum.TabIndex = 11
        Me.ApplyLum.Text = "Apply"
        Me.ApplyLum.UseVisualStyleBackColor = True
        '
        'LumTB
        '
        Me.LumTB.Location = New System.Drawing.Point(77, 172)
        Me.LumTB.MaxLength = 4
        Me.LumTB.Name = "LumTB"
        Me.LumTB.Size = New System.Drawing.Size(49, 20)
        Me.LumTB.TabIndex = 10
        '
        'ApplySat
        '
        Me.ApplySat.Enabled = False
        Me.ApplySat.Location = New System.Drawing.Point(128, 95)
        Me.ApplySat.Name = "ApplySat"
        Me.ApplySat.Size = New System.Drawing.Size(57, 22)
        Me.ApplySat.TabIndex = 9
        Me.ApplySat.Text = "Apply"
        Me.ApplySat.UseVisualStyleBackColor = True
        '
        'SatTB
        '
        Me.SatTB.Location = New System.Drawing.Point(73, 95)
        Me.SatTB.MaxLength = 4
        Me.SatTB.Name = "SatTB"
        Me.SatTB.Size = New System.Drawing.Size(49, 20)
        Me.SatTB.TabIndex = 8
        '
        'ApplyHue
        '
        Me.ApplyHue.Enabled = False
        Me.ApplyHue.Location = New System.Drawing.Point(128, 22)
        Me.ApplyHue.Name = "ApplyHue"
        Me.ApplyHue.Size = New System.Drawing.Size(57, 22)
        Me.ApplyHue.TabIndex = 7
        Me.ApplyHue.Text = "Apply"
        Me.ApplyHue.UseVisualStyleBackColor = True
        '
        'HueTB
        '
        Me.HueTB.Location = New System.Drawing.Point(73, 22)
        Me.HueTB.MaxLength = 4
        Me.HueTB.Name = "HueTB"
        Me.HueTB.Size = New System.Drawing.Size(49, 20)
        Me.HueTB.TabIndex = 6
        '
        'LuminanceTrackBar
        '
        Me.LuminanceTrackBar.Location = New System.Drawing.Point(26, 201)
        Me.LuminanceTrackBar.Maximum = 100
        Me.LuminanceTrackBar.Minimum = -100
        Me.LuminanceTrackBar.Name = "LuminanceTrackBar"
        Me.LuminanceTrackBar.Size = New System.Drawing.Size(332, 45)
        Me.LuminanceTrackBar.TabIndex = 5
        Me.LuminanceTrackBar.TickFrequency = 10
        '
        'LuminanceLabel
        '
        Me.LuminanceLabel.AutoSize = True
        Me.LuminanceLabel.Location = New System.Drawing.Point(12, 175)
        Me.LuminanceLabel.Name = "LuminanceLabel"
        Me.LuminanceLabel.Size = New System.Drawing.Size(59, 13)
        Me.LuminanceLabel.TabIndex = 4
        Me.LuminanceLabel.Text = "Luminance"
        '
        'SaturationTrackBar
        '
        Me.SaturationTrackBar.Location = New System.Drawing.Point(26, 124)
        Me.SaturationTrackBar.Maximum = 100
        Me.SaturationTrackBar.Minimum = -100
        Me.SaturationTrackBar.Name = "SaturationTrackBar"
        Me.SaturationTrackBar.Size = New System.Drawing.Size(332, 45)
        Me.SaturationTrackBar.TabIndex = 3
        Me.SaturationTrackBar.TickFrequency = 10
        '
        'SaturationLabel
        '
        Me.SaturationLabel.AutoSize = True
        Me.SaturationLabel.Location = New System.Drawing.Point(12, 98)
        Me.SaturationLabel.Name = "SaturationLabel"
        Me.SaturationLabel.Size = New System.Drawing.Size(55, 13)
        Me.SaturationLabel.TabIndex = 2
        Me.SaturationLabel.Text = "Saturation"
        '
        'HueTrackBar
        '
        Me.HueTrackBar.Location = New System.Drawing.Point(26, 50)
        Me.HueTrackBar.Maximum = 180
        Me.HueTrackBar.Minimum = -180
        Me.HueTrackBar.Name = "HueTrackBar"
        Me.HueTrackBar.Size = New System.Drawing.Size(332, 45)
        Me.HueTrackBar.TabIndex = 1
        Me.HueTrackBar.TickFrequency = 18
        '
        'HueLabel
        '
        Me.HueLabel.AutoSize = True
        Me.HueLabel.Location = New System.Drawing.Point(12, 27)
        Me.HueLabel.Name = "HueLabel"
        Me.HueLabel.Size = New System.Drawing.Size(27, 13)
        Me.HueLabel.TabIndex = 0
        Me.HueLabel.Text = "Hue"
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(324, 273)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(70, 24)
        Me.BtnCancel.TabIndex = 9
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.Location = New System.Drawing.Point(250, 273)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(70, 24)
        Me.BtnOK.TabIndex = 8
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnReset
        '
        Me.BtnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnReset.Location = New System.Drawing.Point(12, 273)
        Me.BtnReset.Name = "BtnReset"
        Me.BtnReset.Size = New System.Drawing.Size(70, 24)
        Me.BtnReset.TabIndex = 7
        Me.BtnReset.Text = "Reset"
        Me.BtnReset.UseVisualStyleBackColor = True
        '
        'FrmImageAdjustmentsHSL
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(406, 309)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnReset)
        Me.Controls.Add(Me.HSLGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmImageAdjustmentsHSL"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Image Adjustments (HSL)"
        Me.HSLGroupBox.ResumeLayout(False)
        Me.HSLGroupBox.PerformLayout()
        CType(Me.LuminanceTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaturationTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HueTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HSLGroupBox As GroupBox
    Friend WithEvents LuminanceTrackBar As TrackBar
    Friend WithEvents LuminanceLabel As Label
    Friend WithEvents SaturationTrackBar As TrackBar
    Friend WithEvents SaturationLabel As Label
    Friend WithEvents HueTrackBar As TrackBar
    Friend WithEvents HueLabel As Label
    Friend WithEvents BtnCancel As Button
    Friend WithEvents BtnOK As Button
    Friend WithEvents BtnReset As Button
    Friend WithEvents ApplyLum As Button
    Friend WithEvents LumTB As TextBox
    Friend WithEvents ApplySat As Button
    Friend WithEvents SatTB As TextBox
    Friend WithEvents ApplyHue As Button
    Friend WithEvents HueTB As TextBox
End Class
