<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Updater
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim PictureBox As System.Windows.Forms.PictureBox
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Updater))
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Label_Updates = New System.Windows.Forms.Label()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.Label_Status = New System.Windows.Forms.Label()
        PictureBox = New System.Windows.Forms.PictureBox()
        CType(PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox
        '
        PictureBox.Image = CType(resources.GetObject("PictureBox.Image"), System.Drawing.Image)
        PictureBox.Location = New System.Drawing.Point(12, 12)
        PictureBox.Name = "PictureBox"
        PictureBox.Size = New System.Drawing.Size(32, 32)
        PictureBox.TabIndex = 2
        PictureBox.TabStop = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(12, 88)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(272, 16)
        Me.ProgressBar.TabIndex = 0
        '
        'Label_Updates
        '
        Me.Label_Updates.AutoSize = True
        Me.Label_Updates.Location = New System.Drawing.Point(48, 12)
        Me.Label_Updates.Name = "Label_Updates"
        Me.Label_Updates.Size = New System.Drawing.Size(143, 13)
        Me.Label_Updates.TabIndex = 1
        Me.Label_Updates.Text = "Preparing to install updates..."
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(296, 84)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancel.TabIndex = 3
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Label_Status
        '
        Me.Label_Status.Location = New System.Drawing.Point(12, 60)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Size = New System.Drawing.Size(360, 23)
        Me.Label_Status.TabIndex = 4
        Me.Label_Status.Text = "Initializing..."
        '
        'Updater
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(382, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_Status)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(PictureBox)
        Me.Controls.Add(Me.Label_Updates)
        Me.Controls.Add(Me.ProgressBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Updater"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WelneTra Updater"
        CType(PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label_Updates As System.Windows.Forms.Label
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label_Status As System.Windows.Forms.Label
End Class
