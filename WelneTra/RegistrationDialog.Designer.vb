<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistrationDialog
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
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents Label_Address As System.Windows.Forms.Label
    Friend WithEvents TextBox_Address As System.Windows.Forms.TextBox
    Friend WithEvents Label_City As System.Windows.Forms.Label
    Friend WithEvents TextBox_City As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Zip As System.Windows.Forms.TextBox
    Friend WithEvents Label_Phone As System.Windows.Forms.Label
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label_State As System.Windows.Forms.Label
    Friend WithEvents Label_Zip As System.Windows.Forms.Label
    Friend WithEvents Label_Email As System.Windows.Forms.Label
    Friend WithEvents TextBox_Email As System.Windows.Forms.TextBox
    Friend WithEvents Label_PhoneDashes As System.Windows.Forms.Label
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip_State As System.Windows.Forms.ToolTip
    Friend WithEvents TextBox_State As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Phone_C As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Phone_A As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Phone_B As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox_About As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Welcome_Instructions As System.Windows.Forms.TextBox
    Friend WithEvents Label_Welcome_Title As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegistrationDialog))
        Me.Button_OK = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.TextBox_Name = New System.Windows.Forms.TextBox
        Me.Label_Name = New System.Windows.Forms.Label
        Me.Label_Address = New System.Windows.Forms.Label
        Me.TextBox_Address = New System.Windows.Forms.TextBox
        Me.Label_City = New System.Windows.Forms.Label
        Me.TextBox_City = New System.Windows.Forms.TextBox
        Me.Label_State = New System.Windows.Forms.Label
        Me.TextBox_State = New System.Windows.Forms.TextBox
        Me.Label_Zip = New System.Windows.Forms.Label
        Me.TextBox_Zip = New System.Windows.Forms.TextBox
        Me.GroupBox = New System.Windows.Forms.GroupBox
        Me.TextBox_Phone_C = New System.Windows.Forms.TextBox
        Me.TextBox_Phone_A = New System.Windows.Forms.TextBox
        Me.TextBox_Phone_B = New System.Windows.Forms.TextBox
        Me.Label_PhoneDashes = New System.Windows.Forms.Label
        Me.Label_Email = New System.Windows.Forms.Label
        Me.TextBox_Email = New System.Windows.Forms.TextBox
        Me.Label_Phone = New System.Windows.Forms.Label
        Me.ToolTip_State = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox_About = New System.Windows.Forms.PictureBox
        Me.TextBox_Welcome_Instructions = New System.Windows.Forms.TextBox
        Me.Label_Welcome_Title = New System.Windows.Forms.Label
        Me.GroupBox.SuspendLayout()
        CType(Me.PictureBox_About, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_OK
        '
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OK.Enabled = False
        Me.Button_OK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_OK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_OK.Location = New System.Drawing.Point(320, 308)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(75, 23)
        Me.Button_OK.TabIndex = 10
        Me.Button_OK.Text = "OK"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Cancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Cancel.Location = New System.Drawing.Point(408, 308)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancel.TabIndex = 11
        Me.Button_Cancel.Text = "Cancel"
        '
        'TextBox_Name
        '
        Me.TextBox_Name.BackColor = System.Drawing.Color.LightYellow
        Me.TextBox_Name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Name.Location = New System.Drawing.Point(6, 32)
        Me.TextBox_Name.MaxLength = 255
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(296, 20)
        Me.TextBox_Name.TabIndex = 1
        '
        'Label_Name
        '
        Me.Label_Name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Name.Location = New System.Drawing.Point(6, 16)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(160, 16)
        Me.Label_Name.TabIndex = 4
        Me.Label_Name.Text = "Full Name"
        '
        'Label_Address
        '
        Me.Label_Address.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Address.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Address.Location = New System.Drawing.Point(6, 56)
        Me.Label_Address.Name = "Label_Address"
        Me.Label_Address.Size = New System.Drawing.Size(160, 16)
        Me.Label_Address.TabIndex = 6
        Me.Label_Address.Text = "Address"
        '
        'TextBox_Address
        '
        Me.TextBox_Address.BackColor = System.Drawing.Color.LightYellow
        Me.TextBox_Address.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Address.Location = New System.Drawing.Point(6, 72)
        Me.TextBox_Address.MaxLength = 255
        Me.TextBox_Address.Name = "TextBox_Address"
        Me.TextBox_Address.Size = New System.Drawing.Size(296, 20)
        Me.TextBox_Address.TabIndex = 2
        '
        'Label_City
        '
        Me.Label_City.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_City.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_City.Location = New System.Drawing.Point(6, 96)
        Me.Label_City.Name = "Label_City"
        Me.Label_City.Size = New System.Drawing.Size(160, 16)
        Me.Label_City.TabIndex = 8
        Me.Label_City.Text = "City"
        '
        'TextBox_City
        '
        Me.TextBox_City.BackColor = System.Drawing.Color.LightYellow
        Me.TextBox_City.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_City.Location = New System.Drawing.Point(6, 112)
        Me.TextBox_City.MaxLength = 255
        Me.TextBox_City.Name = "TextBox_City"
        Me.TextBox_City.Size = New System.Drawing.Size(208, 20)
        Me.TextBox_City.TabIndex = 3
        '
        'Label_State
        '
        Me.Label_State.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_State.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_State.Location = New System.Drawing.Point(218, 96)
        Me.Label_State.Name = "Label_State"
        Me.Label_State.Size = New System.Drawing.Size(42, 16)
        Me.Label_State.TabIndex = 10
        Me.Label_State.Text = "State"
        '
        'TextBox_State
        '
        Me.TextBox_State.Enabled = False
        Me.TextBox_State.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_State.Location = New System.Drawing.Point(218, 112)
        Me.TextBox_State.MaxLength = 2
        Me.TextBox_State.Name = "TextBox_State"
        Me.TextBox_State.ReadOnly = True
        Me.TextBox_State.Size = New System.Drawing.Size(30, 20)
        Me.TextBox_State.TabIndex = 4
        Me.TextBox_State.TabStop = False
        Me.ToolTip_State.SetToolTip(Me.TextBox_State, "State will fill automatically with zip code entry")
        '
        'Label_Zip
        '
        Me.Label_Zip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Zip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Zip.Location = New System.Drawing.Point(254, 96)
        Me.Label_Zip.Name = "Label_Zip"
        Me.Label_Zip.Size = New System.Drawing.Size(44, 16)
        Me.Label_Zip.TabIndex = 12
        Me.Label_Zip.Text = "Zip"
        '
        'TextBox_Zip
        '
        Me.TextBox_Zip.BackColor = System.Drawing.Color.LightYellow
        Me.TextBox_Zip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Zip.Location = New System.Drawing.Point(254, 112)
        Me.TextBox_Zip.MaxLength = 5
        Me.TextBox_Zip.Name = "TextBox_Zip"
        Me.TextBox_Zip.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_Zip.TabIndex = 5
        Me.TextBox_Zip.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox
        '
        Me.GroupBox.Controls.Add(Me.TextBox_Phone_C)
        Me.GroupBox.Controls.Add(Me.TextBox_Phone_A)
        Me.GroupBox.Controls.Add(Me.TextBox_Phone_B)
        Me.GroupBox.Controls.Add(Me.Label_PhoneDashes)
        Me.GroupBox.Controls.Add(Me.Label_Email)
        Me.GroupBox.Controls.Add(Me.TextBox_Email)
        Me.GroupBox.Controls.Add(Me.Label_Phone)
        Me.GroupBox.Controls.Add(Me.Label_City)
        Me.GroupBox.Controls.Add(Me.TextBox_City)
        Me.GroupBox.Controls.Add(Me.Label_Zip)
        Me.GroupBox.Controls.Add(Me.TextBox_Zip)
        Me.GroupBox.Controls.Add(Me.Label_Name)
        Me.GroupBox.Controls.Add(Me.TextBox_Address)
        Me.GroupBox.Controls.Add(Me.TextBox_Name)
        Me.GroupBox.Controls.Add(Me.Label_State)
        Me.GroupBox.Controls.Add(Me.TextBox_State)
        Me.GroupBox.Controls.Add(Me.Label_Address)
        Me.GroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox.Location = New System.Drawing.Point(172, 117)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(312, 185)
        Me.GroupBox.TabIndex = 0
        Me.GroupBox.TabStop = False
        Me.GroupBox.Text = "Contact Information"
        '
        'TextBox_Phone_C
        '
        Me.TextBox_Phone_C.BackColor = System.Drawing.Color.White
        Me.TextBox_Phone_C.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Phone_C.Location = New System.Drawing.Point(78, 152)
        Me.TextBox_Phone_C.MaxLength = 4
        Me.TextBox_Phone_C.Name = "TextBox_Phone_C"
        Me.TextBox_Phone_C.Size = New System.Drawing.Size(40, 20)
        Me.TextBox_Phone_C.TabIndex = 8
        Me.TextBox_Phone_C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_Phone_A
        '
        Me.TextBox_Phone_A.BackColor = System.Drawing.Color.White
        Me.TextBox_Phone_A.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Phone_A.Location = New System.Drawing.Point(6, 152)
        Me.TextBox_Phone_A.MaxLength = 3
        Me.TextBox_Phone_A.Name = "TextBox_Phone_A"
        Me.TextBox_Phone_A.Size = New System.Drawing.Size(30, 20)
        Me.TextBox_Phone_A.TabIndex = 6
        Me.TextBox_Phone_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_Phone_B
        '
        Me.TextBox_Phone_B.BackColor = System.Drawing.Color.White
        Me.TextBox_Phone_B.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Phone_B.Location = New System.Drawing.Point(42, 152)
        Me.TextBox_Phone_B.MaxLength = 3
        Me.TextBox_Phone_B.Name = "TextBox_Phone_B"
        Me.TextBox_Phone_B.Size = New System.Drawing.Size(30, 20)
        Me.TextBox_Phone_B.TabIndex = 7
        Me.TextBox_Phone_B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_PhoneDashes
        '
        Me.Label_PhoneDashes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_PhoneDashes.Location = New System.Drawing.Point(26, 148)
        Me.Label_PhoneDashes.Name = "Label_PhoneDashes"
        Me.Label_PhoneDashes.Size = New System.Drawing.Size(100, 23)
        Me.Label_PhoneDashes.TabIndex = 19
        Me.Label_PhoneDashes.Text = "___________"
        '
        'Label_Email
        '
        Me.Label_Email.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Email.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Email.Location = New System.Drawing.Point(126, 136)
        Me.Label_Email.Name = "Label_Email"
        Me.Label_Email.Size = New System.Drawing.Size(100, 16)
        Me.Label_Email.TabIndex = 16
        Me.Label_Email.Text = "E-mail"
        '
        'TextBox_Email
        '
        Me.TextBox_Email.BackColor = System.Drawing.Color.White
        Me.TextBox_Email.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Email.Location = New System.Drawing.Point(126, 152)
        Me.TextBox_Email.MaxLength = 255
        Me.TextBox_Email.Name = "TextBox_Email"
        Me.TextBox_Email.Size = New System.Drawing.Size(176, 20)
        Me.TextBox_Email.TabIndex = 9
        '
        'Label_Phone
        '
        Me.Label_Phone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Phone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Phone.Location = New System.Drawing.Point(6, 136)
        Me.Label_Phone.Name = "Label_Phone"
        Me.Label_Phone.Size = New System.Drawing.Size(100, 16)
        Me.Label_Phone.TabIndex = 14
        Me.Label_Phone.Text = "Phone"
        '
        'PictureBox_About
        '
        Me.PictureBox_About.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.PictureBox_About.Image = CType(resources.GetObject("PictureBox_About.Image"), System.Drawing.Image)
        Me.PictureBox_About.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox_About.Name = "PictureBox_About"
        Me.PictureBox_About.Size = New System.Drawing.Size(165, 340)
        Me.PictureBox_About.TabIndex = 12
        Me.PictureBox_About.TabStop = False
        '
        'TextBox_Welcome_Instructions
        '
        Me.TextBox_Welcome_Instructions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_Welcome_Instructions.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TextBox_Welcome_Instructions.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Welcome_Instructions.Location = New System.Drawing.Point(172, 50)
        Me.TextBox_Welcome_Instructions.Multiline = True
        Me.TextBox_Welcome_Instructions.Name = "TextBox_Welcome_Instructions"
        Me.TextBox_Welcome_Instructions.ReadOnly = True
        Me.TextBox_Welcome_Instructions.Size = New System.Drawing.Size(312, 51)
        Me.TextBox_Welcome_Instructions.TabIndex = 13
        Me.TextBox_Welcome_Instructions.Text = "Please enter your agent information below.  All fields, except phone and e-mail," & _
            " are required. The state will fill-in automatically when you enter your zip code."
        '
        'Label_Welcome_Title
        '
        Me.Label_Welcome_Title.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Welcome_Title.Location = New System.Drawing.Point(172, 4)
        Me.Label_Welcome_Title.Name = "Label_Welcome_Title"
        Me.Label_Welcome_Title.Size = New System.Drawing.Size(312, 23)
        Me.Label_Welcome_Title.TabIndex = 20
        Me.Label_Welcome_Title.Text = "Welcome to WelneTra. Please Register."
        Me.Label_Welcome_Title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RegistrationDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(490, 337)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_Welcome_Title)
        Me.Controls.Add(Me.TextBox_Welcome_Instructions)
        Me.Controls.Add(Me.PictureBox_About)
        Me.Controls.Add(Me.GroupBox)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_OK)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegistrationDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WelneTra - Registration"
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        CType(Me.PictureBox_About, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
