<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents PictureBox_About As System.Windows.Forms.PictureBox
    Friend WithEvents Label_RegisteredTo As System.Windows.Forms.Label
    Friend WithEvents TextBox_RegisteredTo As System.Windows.Forms.TextBox
    Friend WithEvents Label_Software As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutDialog))
        Me.PictureBox_About = New System.Windows.Forms.PictureBox
        Me.Label_RegisteredTo = New System.Windows.Forms.Label
        Me.TextBox_RegisteredTo = New System.Windows.Forms.TextBox
        Me.Label_Software = New System.Windows.Forms.Label
        Me.Button_Close = New System.Windows.Forms.Button
        Me.Label_Version = New System.Windows.Forms.Label
        Me.TextBox_Disclaimer = New System.Windows.Forms.TextBox
        Me.LinkLabel_URL = New System.Windows.Forms.LinkLabel
        Me.TextColumn_FullName = New XPTable.Models.TextColumn
        Me.TextColumn_Name = New XPTable.Models.TextColumn
        Me.TextColumn_Version_Major = New XPTable.Models.TextColumn
        Me.TextColumn_Version_Minor = New XPTable.Models.TextColumn
        Me.TextColumn_Version_Build = New XPTable.Models.TextColumn
        Me.TextColumn_Version_Revision = New XPTable.Models.TextColumn
        Me.Button_Details = New System.Windows.Forms.Button
        Me.Button_Support = New System.Windows.Forms.Button
        CType(Me.PictureBox_About, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox_About
        '
        Me.PictureBox_About.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.PictureBox_About.Image = CType(resources.GetObject("PictureBox_About.Image"), System.Drawing.Image)
        Me.PictureBox_About.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox_About.Name = "PictureBox_About"
        Me.PictureBox_About.Size = New System.Drawing.Size(165, 336)
        Me.PictureBox_About.TabIndex = 1
        Me.PictureBox_About.TabStop = False
        '
        'Label_RegisteredTo
        '
        Me.Label_RegisteredTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Label_RegisteredTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_RegisteredTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_RegisteredTo.Location = New System.Drawing.Point(188, 276)
        Me.Label_RegisteredTo.Name = "Label_RegisteredTo"
        Me.Label_RegisteredTo.Size = New System.Drawing.Size(164, 23)
        Me.Label_RegisteredTo.TabIndex = 2
        Me.Label_RegisteredTo.Text = "This product is registered to:"
        Me.Label_RegisteredTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_RegisteredTo
        '
        Me.TextBox_RegisteredTo.BackColor = System.Drawing.Color.White
        Me.TextBox_RegisteredTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox_RegisteredTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox_RegisteredTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_RegisteredTo.Location = New System.Drawing.Point(172, 248)
        Me.TextBox_RegisteredTo.Multiline = True
        Me.TextBox_RegisteredTo.Name = "TextBox_RegisteredTo"
        Me.TextBox_RegisteredTo.ReadOnly = True
        Me.TextBox_RegisteredTo.Size = New System.Drawing.Size(336, 80)
        Me.TextBox_RegisteredTo.TabIndex = 3
        Me.TextBox_RegisteredTo.TabStop = False
        '
        'Label_Software
        '
        Me.Label_Software.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Software.Location = New System.Drawing.Point(172, 8)
        Me.Label_Software.Name = "Label_Software"
        Me.Label_Software.Size = New System.Drawing.Size(80, 16)
        Me.Label_Software.TabIndex = 0
        Me.Label_Software.Text = "WelneTra"
        Me.Label_Software.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button_Close
        '
        Me.Button_Close.BackColor = System.Drawing.SystemColors.Control
        Me.Button_Close.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Close.Location = New System.Drawing.Point(516, 304)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(100, 23)
        Me.Button_Close.TabIndex = 0
        Me.Button_Close.Text = "Close"
        Me.Button_Close.UseVisualStyleBackColor = False
        '
        'Label_Version
        '
        Me.Label_Version.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Version.Location = New System.Drawing.Point(256, 8)
        Me.Label_Version.Name = "Label_Version"
        Me.Label_Version.Size = New System.Drawing.Size(360, 16)
        Me.Label_Version.TabIndex = 5
        Me.Label_Version.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_Disclaimer
        '
        Me.TextBox_Disclaimer.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox_Disclaimer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_Disclaimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox_Disclaimer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Disclaimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBox_Disclaimer.Location = New System.Drawing.Point(172, 32)
        Me.TextBox_Disclaimer.Multiline = True
        Me.TextBox_Disclaimer.Name = "TextBox_Disclaimer"
        Me.TextBox_Disclaimer.ReadOnly = True
        Me.TextBox_Disclaimer.Size = New System.Drawing.Size(444, 212)
        Me.TextBox_Disclaimer.TabIndex = 6
        Me.TextBox_Disclaimer.TabStop = False
        Me.TextBox_Disclaimer.Text = resources.GetString("TextBox_Disclaimer.Text")
        '
        'LinkLabel_URL
        '
        Me.LinkLabel_URL.ActiveLinkColor = System.Drawing.Color.Blue
        Me.LinkLabel_URL.DisabledLinkColor = System.Drawing.Color.Blue
        Me.LinkLabel_URL.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel_URL.Location = New System.Drawing.Point(384, 8)
        Me.LinkLabel_URL.Name = "LinkLabel_URL"
        Me.LinkLabel_URL.Size = New System.Drawing.Size(228, 16)
        Me.LinkLabel_URL.TabIndex = 8
        Me.LinkLabel_URL.TabStop = True
        Me.LinkLabel_URL.Text = "Zensanix Life and Health Insurance Company"
        Me.LinkLabel_URL.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'TextColumn_FullName
        '
        Me.TextColumn_FullName.Text = "Full Name"
        '
        'TextColumn_Name
        '
        Me.TextColumn_Name.Text = "Name"
        '
        'TextColumn_Version_Major
        '
        Me.TextColumn_Version_Major.Text = "Major"
        '
        'TextColumn_Version_Minor
        '
        Me.TextColumn_Version_Minor.Text = "Minor"
        '
        'TextColumn_Version_Build
        '
        Me.TextColumn_Version_Build.Text = "Build"
        '
        'TextColumn_Version_Revision
        '
        Me.TextColumn_Version_Revision.Text = "Revision"
        '
        'Button_Details
        '
        Me.Button_Details.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Details.Location = New System.Drawing.Point(516, 276)
        Me.Button_Details.Name = "Button_Details"
        Me.Button_Details.Size = New System.Drawing.Size(100, 23)
        Me.Button_Details.TabIndex = 2
        Me.Button_Details.Text = "System Details..."
        '
        'Button_Support
        '
        Me.Button_Support.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Support.Location = New System.Drawing.Point(516, 248)
        Me.Button_Support.Name = "Button_Support"
        Me.Button_Support.Size = New System.Drawing.Size(100, 23)
        Me.Button_Support.TabIndex = 1
        Me.Button_Support.Text = "Report Issue..."
        Me.Button_Support.Visible = False
        '
        'AboutDialog
        '
        Me.AcceptButton = Me.Button_Close
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Button_Close
        Me.ClientSize = New System.Drawing.Size(622, 336)
        Me.Controls.Add(Me.LinkLabel_URL)
        Me.Controls.Add(Me.Button_Support)
        Me.Controls.Add(Me.Button_Details)
        Me.Controls.Add(Me.PictureBox_About)
        Me.Controls.Add(Me.TextBox_Disclaimer)
        Me.Controls.Add(Me.TextBox_RegisteredTo)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Label_Software)
        Me.Controls.Add(Me.Label_RegisteredTo)
        Me.Controls.Add(Me.Label_Version)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(628, 368)
        Me.Name = "AboutDialog"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About WelneTra"
        CType(Me.PictureBox_About, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Label_Version As System.Windows.Forms.Label
    Friend WithEvents TextBox_Disclaimer As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel_URL As System.Windows.Forms.LinkLabel
    Friend WithEvents TextColumn_FullName As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_Name As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_Version_Major As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_Version_Minor As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_Version_Build As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_Version_Revision As XPTable.Models.TextColumn
    Friend WithEvents Button_Details As System.Windows.Forms.Button
    Friend WithEvents Button_Support As System.Windows.Forms.Button

End Class
