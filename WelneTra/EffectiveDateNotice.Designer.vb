Partial Class EffectiveDateNotice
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

    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Label_Message As System.Windows.Forms.Label
    Friend WithEvents CheckBox_ToggleNotice As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.Button_OK = New System.Windows.Forms.Button
    Me.CheckBox_ToggleNotice = New System.Windows.Forms.CheckBox
    Me.Label_Message = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'Button_OK
    '
    Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Button_OK.Location = New System.Drawing.Point(288, 54)
    Me.Button_OK.Name = "Button_OK"
    Me.Button_OK.Size = New System.Drawing.Size(75, 23)
    Me.Button_OK.TabIndex = 0
    Me.Button_OK.Text = "OK"
    '
    'CheckBox_ToggleNotice
    '
    Me.CheckBox_ToggleNotice.Location = New System.Drawing.Point(8, 56)
    Me.CheckBox_ToggleNotice.Name = "CheckBox_ToggleNotice"
    Me.CheckBox_ToggleNotice.Size = New System.Drawing.Size(164, 24)
    Me.CheckBox_ToggleNotice.TabIndex = 1
    Me.CheckBox_ToggleNotice.Text = "Do not show me this again"
    '
    'Label_Message
    '
    Me.Label_Message.BackColor = System.Drawing.SystemColors.Control
    Me.Label_Message.Location = New System.Drawing.Point(8, 8)
    Me.Label_Message.Name = "Label_Message"
    Me.Label_Message.Size = New System.Drawing.Size(356, 40)
    Me.Label_Message.TabIndex = 2
    Me.Label_Message.Text = "Effective dates on the 15th of the month may result in up to 45 days of premium " & _
        "collection on the first draft depending upon the date of issue."
    '
    'EffectiveDateNotice
    '
    Me.AcceptButton = Me.Button_OK
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(370, 83)
    Me.Controls.Add(Me.Label_Message)
    Me.Controls.Add(Me.CheckBox_ToggleNotice)
    Me.Controls.Add(Me.Button_OK)
    Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "EffectiveDateNotice"
    Me.ShowInTaskbar = False
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Effective Date Notice"
    Me.ResumeLayout(False)

    End Sub

End Class
