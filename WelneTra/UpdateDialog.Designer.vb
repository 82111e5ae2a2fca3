<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateDialog))
        Me.PictureBox = New System.Windows.Forms.PictureBox
        Me.Label_Status = New System.Windows.Forms.Label
        Me.GroupBox_ReleaseNotes = New System.Windows.Forms.GroupBox
        Me.RichTextBox_ReleaseNotes = New System.Windows.Forms.RichTextBox
        Me.GroupBox_Version = New System.Windows.Forms.GroupBox
        Me.TextBox_AvailableVersion = New System.Windows.Forms.TextBox
        Me.TextBox_InstalledVersion = New System.Windows.Forms.TextBox
        Me.Label_AvailableVersion = New System.Windows.Forms.Label
        Me.Label_InstalledVersion = New System.Windows.Forms.Label
        Me.Button_Close = New System.Windows.Forms.Button
        Me.Button_Update = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.Panel = New System.Windows.Forms.Panel
        Me.GroupBox_Status = New System.Windows.Forms.GroupBox
        Me.CheckBox_CheckForUpdates = New System.Windows.Forms.CheckBox
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ReleaseNotes.SuspendLayout()
        Me.GroupBox_Version.SuspendLayout()
        Me.Panel.SuspendLayout()
        Me.GroupBox_Status.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox
        '
        Me.PictureBox.Image = CType(resources.GetObject("PictureBox.Image"), System.Drawing.Image)
        Me.PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(165, 310)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox.TabIndex = 0
        Me.PictureBox.TabStop = False
        '
        'Label_Status
        '
        Me.Label_Status.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Status.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label_Status.Location = New System.Drawing.Point(8, 16)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Size = New System.Drawing.Size(304, 16)
        Me.Label_Status.TabIndex = 3
        Me.Label_Status.Text = "Unknown error occurred"
        Me.Label_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox_ReleaseNotes
        '
        Me.GroupBox_ReleaseNotes.Controls.Add(Me.RichTextBox_ReleaseNotes)
        Me.GroupBox_ReleaseNotes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_ReleaseNotes.Location = New System.Drawing.Point(172, 68)
        Me.GroupBox_ReleaseNotes.Name = "GroupBox_ReleaseNotes"
        Me.GroupBox_ReleaseNotes.Size = New System.Drawing.Size(316, 168)
        Me.GroupBox_ReleaseNotes.TabIndex = 2
        Me.GroupBox_ReleaseNotes.TabStop = False
        Me.GroupBox_ReleaseNotes.Text = "Release Notes"
        '
        'RichTextBox_ReleaseNotes
        '
        Me.RichTextBox_ReleaseNotes.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox_ReleaseNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox_ReleaseNotes.Cursor = System.Windows.Forms.Cursors.Default
        Me.RichTextBox_ReleaseNotes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox_ReleaseNotes.Location = New System.Drawing.Point(8, 16)
        Me.RichTextBox_ReleaseNotes.Name = "RichTextBox_ReleaseNotes"
        Me.RichTextBox_ReleaseNotes.ReadOnly = True
        Me.RichTextBox_ReleaseNotes.Size = New System.Drawing.Size(304, 148)
        Me.RichTextBox_ReleaseNotes.TabIndex = 4
        Me.RichTextBox_ReleaseNotes.TabStop = False
        Me.RichTextBox_ReleaseNotes.Text = ""
        '
        'GroupBox_Version
        '
        Me.GroupBox_Version.Controls.Add(Me.TextBox_AvailableVersion)
        Me.GroupBox_Version.Controls.Add(Me.TextBox_InstalledVersion)
        Me.GroupBox_Version.Controls.Add(Me.Label_AvailableVersion)
        Me.GroupBox_Version.Controls.Add(Me.Label_InstalledVersion)
        Me.GroupBox_Version.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Version.Location = New System.Drawing.Point(172, 8)
        Me.GroupBox_Version.Name = "GroupBox_Version"
        Me.GroupBox_Version.Size = New System.Drawing.Size(316, 56)
        Me.GroupBox_Version.TabIndex = 1
        Me.GroupBox_Version.TabStop = False
        Me.GroupBox_Version.Text = "Version"
        '
        'TextBox_AvailableVersion
        '
        Me.TextBox_AvailableVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_AvailableVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox_AvailableVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_AvailableVersion.Location = New System.Drawing.Point(112, 36)
        Me.TextBox_AvailableVersion.Name = "TextBox_AvailableVersion"
        Me.TextBox_AvailableVersion.ReadOnly = True
        Me.TextBox_AvailableVersion.Size = New System.Drawing.Size(200, 13)
        Me.TextBox_AvailableVersion.TabIndex = 3
        Me.TextBox_AvailableVersion.TabStop = False
        Me.TextBox_AvailableVersion.Text = "?"
        '
        'TextBox_InstalledVersion
        '
        Me.TextBox_InstalledVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_InstalledVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox_InstalledVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_InstalledVersion.Location = New System.Drawing.Point(112, 16)
        Me.TextBox_InstalledVersion.Name = "TextBox_InstalledVersion"
        Me.TextBox_InstalledVersion.ReadOnly = True
        Me.TextBox_InstalledVersion.Size = New System.Drawing.Size(200, 13)
        Me.TextBox_InstalledVersion.TabIndex = 2
        Me.TextBox_InstalledVersion.TabStop = False
        '
        'Label_AvailableVersion
        '
        Me.Label_AvailableVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_AvailableVersion.Location = New System.Drawing.Point(8, 36)
        Me.Label_AvailableVersion.Name = "Label_AvailableVersion"
        Me.Label_AvailableVersion.Size = New System.Drawing.Size(100, 16)
        Me.Label_AvailableVersion.TabIndex = 1
        Me.Label_AvailableVersion.Text = "Available Version:"
        Me.Label_AvailableVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_InstalledVersion
        '
        Me.Label_InstalledVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_InstalledVersion.Location = New System.Drawing.Point(8, 16)
        Me.Label_InstalledVersion.Name = "Label_InstalledVersion"
        Me.Label_InstalledVersion.Size = New System.Drawing.Size(100, 16)
        Me.Label_InstalledVersion.TabIndex = 0
        Me.Label_InstalledVersion.Text = "Installed Version:"
        Me.Label_InstalledVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button_Close
        '
        Me.Button_Close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Close.Location = New System.Drawing.Point(408, 320)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(75, 23)
        Me.Button_Close.TabIndex = 4
        Me.Button_Close.Text = "Close"
        '
        'Button_Update
        '
        Me.Button_Update.Enabled = False
        Me.Button_Update.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Update.Location = New System.Drawing.Point(324, 320)
        Me.Button_Update.Name = "Button_Update"
        Me.Button_Update.Size = New System.Drawing.Size(75, 23)
        Me.Button_Update.TabIndex = 2
        Me.Button_Update.Text = "Update"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(8, 36)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(300, 20)
        Me.ProgressBar.TabIndex = 4
        '
        'Button_Cancel
        '
        Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Cancel.Location = New System.Drawing.Point(324, 320)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancel.TabIndex = 1
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.Visible = False
        '
        'Panel
        '
        Me.Panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel.Controls.Add(Me.PictureBox)
        Me.Panel.Controls.Add(Me.GroupBox_Version)
        Me.Panel.Controls.Add(Me.GroupBox_ReleaseNotes)
        Me.Panel.Controls.Add(Me.GroupBox_Status)
        Me.Panel.Location = New System.Drawing.Point(-1, -1)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(497, 312)
        Me.Panel.TabIndex = 6
        '
        'GroupBox_Status
        '
        Me.GroupBox_Status.Controls.Add(Me.ProgressBar)
        Me.GroupBox_Status.Controls.Add(Me.Label_Status)
        Me.GroupBox_Status.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Status.Location = New System.Drawing.Point(172, 240)
        Me.GroupBox_Status.Name = "GroupBox_Status"
        Me.GroupBox_Status.Size = New System.Drawing.Size(316, 64)
        Me.GroupBox_Status.TabIndex = 7
        Me.GroupBox_Status.TabStop = False
        Me.GroupBox_Status.Text = "Status"
        '
        'CheckBox_CheckForUpdates
        '
        Me.CheckBox_CheckForUpdates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox_CheckForUpdates.Location = New System.Drawing.Point(8, 320)
        Me.CheckBox_CheckForUpdates.Name = "CheckBox_CheckForUpdates"
        Me.CheckBox_CheckForUpdates.Size = New System.Drawing.Size(172, 24)
        Me.CheckBox_CheckForUpdates.TabIndex = 5
        Me.CheckBox_CheckForUpdates.Text = "On startup, check for updates"
        '
        'UpdateDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(494, 352)
        Me.Controls.Add(Me.CheckBox_CheckForUpdates)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Update)
        Me.Controls.Add(Me.Button_Close)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 344)
        Me.Name = "UpdateDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WelneTra - Update"
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ReleaseNotes.ResumeLayout(False)
        Me.GroupBox_Version.ResumeLayout(False)
        Me.GroupBox_Version.PerformLayout()
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        Me.GroupBox_Status.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_Version As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_ReleaseNotes As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Label_Status As System.Windows.Forms.Label
    Friend WithEvents Button_Update As System.Windows.Forms.Button
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents GroupBox_Status As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_CheckForUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents Label_AvailableVersion As System.Windows.Forms.Label
    Friend WithEvents Label_InstalledVersion As System.Windows.Forms.Label
    Friend WithEvents TextBox_InstalledVersion As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_AvailableVersion As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox_ReleaseNotes As System.Windows.Forms.RichTextBox
End Class
