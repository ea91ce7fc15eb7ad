<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnDriveRefresh = New System.Windows.Forms.Button()
        Me.btnCompile = New System.Windows.Forms.Button()
        Me.btnIconBrowse = New System.Windows.Forms.Button()
        Me.txtUSBIcon = New System.Windows.Forms.TextBox()
        Me.ofdIconBrowse = New System.Windows.Forms.OpenFileDialog()
        Me.txtUSBLabel = New System.Windows.Forms.TextBox()
        Me.lblUSBIcon = New System.Windows.Forms.Label()
        Me.lblUSBLabel = New System.Windows.Forms.Label()
        Me.gbxPreview = New System.Windows.Forms.GroupBox()
        Me.lblVolumeLabel = New System.Windows.Forms.Label()
        Me.lblDriveSize = New System.Windows.Forms.Label()
        Me.prbDriveSize = New System.Windows.Forms.ProgressBar()
        Me.picIconPreview = New System.Windows.Forms.PictureBox()
        Me.cmbDrives = New System.Windows.Forms.ComboBox()
        Me.gbxPreview.SuspendLayout()
        CType(Me.picIconPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnDriveRefresh
        '
        Me.btnDriveRefresh.Location = New System.Drawing.Point(196, 11)
        Me.btnDriveRefresh.Name = "btnDriveRefresh"
        Me.btnDriveRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnDriveRefresh.TabIndex = 18
        Me.btnDriveRefresh.Text = "Refresh"
        Me.btnDriveRefresh.UseVisualStyleBackColor = True
        '
        'btnCompile
        '
        Me.btnCompile.Location = New System.Drawing.Point(12, 208)
        Me.btnCompile.Name = "btnCompile"
        Me.btnCompile.Size = New System.Drawing.Size(259, 23)
        Me.btnCompile.TabIndex = 17
        Me.btnCompile.Text = "Compile"
        Me.btnCompile.UseVisualStyleBackColor = True
        '
        'btnIconBrowse
        '
        Me.btnIconBrowse.Location = New System.Drawing.Point(196, 179)
        Me.btnIconBrowse.Name = "btnIconBrowse"
        Me.btnIconBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnIconBrowse.TabIndex = 16
        Me.btnIconBrowse.Text = "Browse"
        Me.btnIconBrowse.UseVisualStyleBackColor = True
        '
        'txtUSBIcon
        '
        Me.txtUSBIcon.AllowDrop = True
        Me.txtUSBIcon.Location = New System.Drawing.Point(12, 181)
        Me.txtUSBIcon.Name = "txtUSBIcon"
        Me.txtUSBIcon.Size = New System.Drawing.Size(179, 20)
        Me.txtUSBIcon.TabIndex = 15
        '
        'ofdIconBrowse
        '
        Me.ofdIconBrowse.Filter = "Icons|*.ico"
        Me.ofdIconBrowse.Title = "Please select your icon"
        '
        'txtUSBLabel
        '
        Me.txtUSBLabel.Location = New System.Drawing.Point(12, 142)
        Me.txtUSBLabel.Name = "txtUSBLabel"
        Me.txtUSBLabel.Size = New System.Drawing.Size(260, 20)
        Me.txtUSBLabel.TabIndex = 14
        '
        'lblUSBIcon
        '
        Me.lblUSBIcon.AutoSize = True
        Me.lblUSBIcon.Location = New System.Drawing.Point(9, 165)
        Me.lblUSBIcon.Name = "lblUSBIcon"
        Me.lblUSBIcon.Size = New System.Drawing.Size(31, 13)
        Me.lblUSBIcon.TabIndex = 13
        Me.lblUSBIcon.Text = "Icon:"
        '
        'lblUSBLabel
        '
        Me.lblUSBLabel.AutoSize = True
        Me.lblUSBLabel.Location = New System.Drawing.Point(9, 126)
        Me.lblUSBLabel.Name = "lblUSBLabel"
        Me.lblUSBLabel.Size = New System.Drawing.Size(38, 13)
        Me.lblUSBLabel.TabIndex = 12
        Me.lblUSBLabel.Text = "Name:"
        '
        'gbxPreview
        '
        Me.gbxPreview.Controls.Add(Me.lblVolumeLabel)
        Me.gbxPreview.Controls.Add(Me.lblDriveSize)
        Me.gbxPreview.Controls.Add(Me.prbDriveSize)
        Me.gbxPreview.Controls.Add(Me.picIconPreview)
        Me.gbxPreview.Location = New System.Drawing.Point(12, 39)
        Me.gbxPreview.Name = "gbxPreview"
        Me.gbxPreview.Size = New System.Drawing.Size(260, 84)
        Me.gbxPreview.TabIndex = 11
        Me.gbxPreview.TabStop = False
        Me.gbxPreview.Text = "Preview"
        '
        'lblVolumeLabel
        '
        Me.lblVolumeLabel.AutoSize = True
        Me.lblVolumeLabel.Location = New System.Drawing.Point(66, 20)
        Me.lblVolumeLabel.Name = "lblVolumeLabel"
        Me.lblVolumeLabel.Size = New System.Drawing.Size(71, 13)
        Me.lblVolumeLabel.TabIndex = 5
        Me.lblVolumeLabel.Text = "Volume Label"
        '
        'lblDriveSize
        '
        Me.lblDriveSize.AutoSize = True
        Me.lblDriveSize.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblDriveSize.Location = New System.Drawing.Point(66, 60)
        Me.lblDriveSize.Name = "lblDriveSize"
        Me.lblDriveSize.Size = New System.Drawing.Size(65, 13)
        Me.lblDriveSize.TabIndex = 4
        Me.lblDriveSize.Text = "Volume Size"
        '
        'prbDriveSize
        '
        Me.prbDriveSize.Location = New System.Drawing.Point(66, 39)
        Me.prbDriveSize.Name = "prbDriveSize"
        Me.prbDriveSize.Size = New System.Drawing.Size(188, 18)
        Me.prbDriveSize.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prbDriveSize.TabIndex = 0
        '
        'picIconPreview
        '
        Me.picIconPreview.Image = My.Resources.Resources.Icon
        Me.picIconPreview.InitialImage = Nothing
        Me.picIconPreview.Location = New System.Drawing.Point(6, 19)
        Me.picIconPreview.Name = "picIconPreview"
        Me.picIconPreview.Size = New System.Drawing.Size(54, 54)
        Me.picIconPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picIconPreview.TabIndex = 3
        Me.picIconPreview.TabStop = False
        '
        'cmbDrives
        '
        Me.cmbDrives.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDrives.FormattingEnabled = True
        Me.cmbDrives.Location = New System.Drawing.Point(12, 12)
        Me.cmbDrives.Name = "cmbDrives"
        Me.cmbDrives.Size = New System.Drawing.Size(179, 21)
        Me.cmbDrives.TabIndex = 10
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnCompile
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 238)
        Me.Controls.Add(Me.btnDriveRefresh)
        Me.Controls.Add(Me.btnCompile)
        Me.Controls.Add(Me.btnIconBrowse)
        Me.Controls.Add(Me.txtUSBIcon)
        Me.Controls.Add(Me.txtUSBLabel)
        Me.Controls.Add(Me.lblUSBIcon)
        Me.Controls.Add(Me.lblUSBLabel)
        Me.Controls.Add(Me.gbxPreview)
        Me.Controls.Add(Me.cmbDrives)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "USB Icon Name and Icon Editor"
        Me.gbxPreview.ResumeLayout(False)
        Me.gbxPreview.PerformLayout()
        CType(Me.picIconPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDriveRefresh As System.Windows.Forms.Button
    Friend WithEvents btnCompile As System.Windows.Forms.Button
    Friend WithEvents btnIconBrowse As System.Windows.Forms.Button
    Friend WithEvents txtUSBIcon As System.Windows.Forms.TextBox
    Friend WithEvents ofdIconBrowse As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtUSBLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblUSBIcon As System.Windows.Forms.Label
    Friend WithEvents lblUSBLabel As System.Windows.Forms.Label
    Friend WithEvents gbxPreview As System.Windows.Forms.GroupBox
    Friend WithEvents lblVolumeLabel As System.Windows.Forms.Label
    Friend WithEvents lblDriveSize As System.Windows.Forms.Label
    Friend WithEvents prbDriveSize As System.Windows.Forms.ProgressBar
    Friend WithEvents picIconPreview As System.Windows.Forms.PictureBox
    Friend WithEvents cmbDrives As System.Windows.Forms.ComboBox

End Class
