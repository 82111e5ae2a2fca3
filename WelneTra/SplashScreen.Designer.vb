Partial Class SplashScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel_Back As System.Windows.Forms.Panel
    Friend WithEvents PictureBox_Splash As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Status As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreen))
        Me.Panel_Back = New System.Windows.Forms.Panel
        Me.TextBox_Status = New System.Windows.Forms.TextBox
        Me.PictureBox_Splash = New System.Windows.Forms.PictureBox
        Me.Panel_Back.SuspendLayout()
        CType(Me.PictureBox_Splash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Back
        '
        Me.Panel_Back.BackColor = System.Drawing.Color.White
        Me.Panel_Back.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Back.Controls.Add(Me.TextBox_Status)
        Me.Panel_Back.Controls.Add(Me.PictureBox_Splash)
        Me.Panel_Back.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Back.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Back.Name = "Panel_Back"
        Me.Panel_Back.Size = New System.Drawing.Size(600, 400)
        Me.Panel_Back.TabIndex = 1
        Me.Panel_Back.UseWaitCursor = True
        '
        'TextBox_Status
        '
        Me.TextBox_Status.BackColor = System.Drawing.Color.FromArgb(CType(CType(108, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.TextBox_Status.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_Status.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.TextBox_Status.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Status.ForeColor = System.Drawing.Color.White
        Me.TextBox_Status.Location = New System.Drawing.Point(6, 242)
        Me.TextBox_Status.Name = "TextBox_Status"
        Me.TextBox_Status.ReadOnly = True
        Me.TextBox_Status.Size = New System.Drawing.Size(300, 13)
        Me.TextBox_Status.TabIndex = 9
        Me.TextBox_Status.TabStop = False
        Me.TextBox_Status.UseWaitCursor = True
        '
        'PictureBox_Splash
        '
        Me.PictureBox_Splash.BackColor = System.Drawing.Color.White
        Me.PictureBox_Splash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox_Splash.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureBox_Splash.Image = CType(resources.GetObject("PictureBox_Splash.Image"), System.Drawing.Image)
        Me.PictureBox_Splash.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox_Splash.Name = "PictureBox_Splash"
        Me.PictureBox_Splash.Size = New System.Drawing.Size(598, 398)
        Me.PictureBox_Splash.TabIndex = 8
        Me.PictureBox_Splash.TabStop = False
        Me.PictureBox_Splash.UseWaitCursor = True
        '
        'SplashScreen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel_Back)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 400)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "SplashScreen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SplashScreen"
        Me.UseWaitCursor = True
        Me.Panel_Back.ResumeLayout(False)
        Me.Panel_Back.PerformLayout()
        CType(Me.PictureBox_Splash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
