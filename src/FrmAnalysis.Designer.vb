<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnalysis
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
        Me.ImageGB = New System.Windows.Forms.GroupBox()
        Me.OFileSize = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.iColorDepth = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.iHeight = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.iFileSize = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.iWidth = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BtnDone = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.UploadGridView = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iQuality = New System.Windows.Forms.ComboBox()
        Me.QualityLabel = New System.Windows.Forms.Label()
        Me.iFormat = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageGB.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.UploadGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageGB
        '
        Me.ImageGB.Controls.Add(Me.OFileSize)
        Me.ImageGB.Controls.Add(Me.Label6)
        Me.ImageGB.Controls.Add(Me.iColorDepth)
        Me.ImageGB.Controls.Add(Me.Label4)
        Me.ImageGB.Controls.Add(Me.iHeight)
        Me.ImageGB.Controls.Add(Me.Label3)
        Me.ImageGB.Controls.Add(Me.iFileSize)
        Me.ImageGB.Controls.Add(Me.Label5)
        Me.ImageGB.Controls.Add(Me.iWidth)
        Me.ImageGB.Controls.Add(Me.Label1)
        Me.ImageGB.Controls.Add(Me.PictureBox1)
        Me.ImageGB.Location = New System.Drawing.Point(21, 12)
        Me.ImageGB.Name = "ImageGB"
        Me.ImageGB.Size = New System.Drawing.Size(423, 193)
        Me.ImageGB.TabIndex = 0
        Me.ImageGB.TabStop = False
        Me.ImageGB.Text = "General"
        '
        'OFileSize
        '
        Me.OFileSize.Location = New System.Drawing.Point(302, 101)
        Me.OFileSize.Name = "OFileSize"
        Me.OFileSize.ReadOnly = True
        Me.OFileSize.Size = New System.Drawing.Size(100, 20)
        Me.OFileSize.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(212, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Original File Size"
        '
        'iColorDepth
        '
        Me.iColorDepth.Location = New System.Drawing.Point(302, 75)
        Me.iColorDepth.Name = "iColorDepth"
        Me.iColorDepth.ReadOnly = True
        Me.iColorDepth.Size = New System.Drawing.Size(100, 20)
        Me.iColorDepth.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(233, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Color Depth"
        '
        'iHeight
        '
        Me.iHeight.Location = New System.Drawing.Point(302, 49)
        Me.iHeight.Name = "iHeight"
        Me.iHeight.ReadOnly = True
        Me.iHeight.Size = New System.Drawing.Size(100, 20)
        Me.iHeight.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(260, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Height"
        '
        'iFileSize
        '
        Me.iFileSize.Location = New System.Drawing.Point(302, 157)
        Me.iFileSize.Name = "iFileSize"
        Me.iFileSize.ReadOnly = True
        Me.iFileSize.Size = New System.Drawing.Size(100, 20)
        Me.iFileSize.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(250, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "File Size"
        '
        'iWidth
        '
        Me.iWidth.Location = New System.Drawing.Point(302, 23)
        Me.iWidth.Name = "iWidth"
        Me.iWidth.ReadOnly = True
        Me.iWidth.Size = New System.Drawing.Size(100, 20)
        Me.iWidth.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(261, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Width"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(22, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(176, 154)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'BtnDone
        '
        Me.BtnDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnDone.Location = New System.Drawing.Point(385, 442)
        Me.BtnDone.Name = "BtnDone"
        Me.BtnDone.Size = New System.Drawing.Size(68, 23)
        Me.BtnDone.TabIndex = 2
        Me.BtnDone.Text = "Done"
        Me.BtnDone.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.UploadGridView)
        Me.GroupBox1.Controls.Add(Me.iQuality)
        Me.GroupBox1.Controls.Add(Me.QualityLabel)
        Me.GroupBox1.Controls.Add(Me.iFormat)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 222)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(423, 208)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Analysis"
        '
        'UploadGridView
        '
        Me.UploadGridView.AllowUserToAddRows = False
        Me.UploadGridView.AllowUserToDeleteRows = False
        Me.UploadGridView.AllowUserToResizeColumns = False
        Me.UploadGridView.AllowUserToResizeRows = False
        Me.UploadGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.UploadGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.UploadGridView.Location = New System.Drawing.Point(56, 57)
        Me.UploadGridView.Name = "UploadGridView"
        Me.UploadGridView.ReadOnly = True
        Me.UploadGridView.RowHeadersVisible = False
        Me.UploadGridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.UploadGridView.ShowEditingIcon = False
        Me.UploadGridView.Size = New System.Drawing.Size(300, 133)
        Me.UploadGridView.TabIndex = 2
        '
        'Column1
        '
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "Connection"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 150
        '
        'Column2
        '
        Me.Column2.Frozen = True
        Me.Column2.HeaderText = "Upload Time (Seconds)"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 150
        '
        'iQuality
        '
        Me.iQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.iQuality.FormattingEnabled = True
        Me.iQuality.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.iQuality.Location = New System.Drawing.Point(286, 19)
        Me.iQuality.Name = "iQuality"
        Me.iQuality.Size = New System.Drawing.Size(100, 21)
        Me.iQuality.TabIndex = 1
        Me.iQuality.Visible = False
        '
        'QualityLabel
        '
        Me.QualityLabel.AutoSize = True
        Me.QualityLabel.Location = New System.Drawing.Point(241, 22)
        Me.QualityLabel.Name = "QualityLabel"
        Me.QualityLabel.Size = New System.Drawing.Size(39, 13)
        Me.QualityLabel.TabIndex = 18
        Me.QualityLabel.Text = "Quality"
        Me.QualityLabel.Visible = False
        '
        'iFormat
        '
        Me.iFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.iFormat.FormattingEnabled = True
        Me.iFormat.Items.AddRange(New Object() {"Bitmap (*.bmp)", "GIF (*.gif)", "JPEG (*.jpg, *.jpeg)", "PNG (*.png)", "TIFF (*.tif)"})
        Me.iFormat.Location = New System.Drawing.Point(64, 19)
        Me.iFormat.Name = "iFormat"
        Me.iFormat.Size = New System.Drawing.Size(134, 21)
        Me.iFormat.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Format"
        '
        'FrmAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnDone
        Me.ClientSize = New System.Drawing.Size(465, 473)
        Me.Controls.Add(Me.BtnDone)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ImageGB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnalysis"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Image Analysis"
        Me.ImageGB.ResumeLayout(False)
        Me.ImageGB.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.UploadGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageGB As System.Windows.Forms.GroupBox
    Friend WithEvents BtnDone As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents iColorDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents iHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents iWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents iFileSize As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents iQuality As System.Windows.Forms.ComboBox
    Friend WithEvents QualityLabel As System.Windows.Forms.Label
    Friend WithEvents iFormat As System.Windows.Forms.ComboBox
    Friend WithEvents UploadGridView As System.Windows.Forms.DataGridView
    Friend WithEvents OFileSize As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
