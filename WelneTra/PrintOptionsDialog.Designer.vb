Partial Class PrintOptionsDialog
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub 'Dispose

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents TableModel_Forms As XPTable.Models.TableModel
    Friend WithEvents ColumnModel As XPTable.Models.ColumnModel
    Friend WithEvents Table_Forms As XPTable.Models.Table
    Friend WithEvents CheckBoxColumn As XPTable.Models.CheckBoxColumn
    Friend WithEvents GroupBox_Quote As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Cover As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Forms As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Cover2 As System.Windows.Forms.TextBox
    Friend WithEvents Button_Cover2 As System.Windows.Forms.Button
    Friend WithEvents RadioButton_Cover3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Cover2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Cover1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Quote1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Quote2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Quote3 As System.Windows.Forms.RadioButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents Button_Next As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintOptionsDialog))
        Me.Button_Next = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.TableModel_Forms = New XPTable.Models.TableModel()
        Me.Table_Forms = New XPTable.Models.Table()
        Me.ColumnModel = New XPTable.Models.ColumnModel()
        Me.CheckBoxColumn = New XPTable.Models.CheckBoxColumn()
        Me.GroupBox_Quote = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Quote1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Quote2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Quote3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox_Cover = New System.Windows.Forms.GroupBox()
        Me.TextBox_Cover2 = New System.Windows.Forms.TextBox()
        Me.Button_Cover2 = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.RadioButton_Cover3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Cover2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Cover1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox_Forms = New System.Windows.Forms.GroupBox()
        CType(Me.Table_Forms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Quote.SuspendLayout()
        Me.GroupBox_Cover.SuspendLayout()
        Me.GroupBox_Forms.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Next
        '
        Me.Button_Next.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Next.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Next.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Next.Location = New System.Drawing.Point(228, 272)
        Me.Button_Next.Name = "Button_Next"
        Me.Button_Next.Size = New System.Drawing.Size(75, 23)
        Me.Button_Next.TabIndex = 0
        Me.Button_Next.Text = "Next >"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Cancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Cancel.Location = New System.Drawing.Point(312, 272)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancel.TabIndex = 1
        Me.Button_Cancel.Text = "Cancel"
        '
        'Table_Forms
        '
        Me.Table_Forms.AlternatingRowColor = System.Drawing.Color.White
        Me.Table_Forms.ColumnModel = Me.ColumnModel
        Me.Table_Forms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Forms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Table_Forms.HeaderFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Forms.Location = New System.Drawing.Point(8, 16)
        Me.Table_Forms.Name = "Table_Forms"
        Me.Table_Forms.NoItemsText = "There are no forms available"
        Me.Table_Forms.Size = New System.Drawing.Size(364, 124)
        Me.Table_Forms.SortedColumnBackColor = System.Drawing.Color.White
        Me.Table_Forms.TabIndex = 2
        Me.Table_Forms.TableModel = Me.TableModel_Forms
        Me.Table_Forms.ToolTipShowAlways = True
        '
        'ColumnModel
        '
        Me.ColumnModel.Columns.AddRange(New XPTable.Models.Column() {Me.CheckBoxColumn})
        '
        'CheckBoxColumn
        '
        Me.CheckBoxColumn.Text = ""
        Me.CheckBoxColumn.Width = 355
        '
        'GroupBox_Quote
        '
        Me.GroupBox_Quote.Controls.Add(Me.RadioButton_Quote1)
        Me.GroupBox_Quote.Controls.Add(Me.RadioButton_Quote2)
        Me.GroupBox_Quote.Controls.Add(Me.RadioButton_Quote3)
        Me.GroupBox_Quote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Quote.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox_Quote.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox_Quote.Name = "GroupBox_Quote"
        Me.GroupBox_Quote.Size = New System.Drawing.Size(104, 104)
        Me.GroupBox_Quote.TabIndex = 4
        Me.GroupBox_Quote.TabStop = False
        Me.GroupBox_Quote.Text = "Quote Type"
        '
        'RadioButton_Quote1
        '
        Me.RadioButton_Quote1.Checked = True
        Me.RadioButton_Quote1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Quote1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Quote1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Quote1.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton_Quote1.Name = "RadioButton_Quote1"
        Me.RadioButton_Quote1.Size = New System.Drawing.Size(88, 20)
        Me.RadioButton_Quote1.TabIndex = 4
        Me.RadioButton_Quote1.TabStop = True
        Me.RadioButton_Quote1.Tag = "0"
        Me.RadioButton_Quote1.Text = "Quote"
        '
        'RadioButton_Quote2
        '
        Me.RadioButton_Quote2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Quote2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Quote2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Quote2.Location = New System.Drawing.Point(8, 48)
        Me.RadioButton_Quote2.Name = "RadioButton_Quote2"
        Me.RadioButton_Quote2.Size = New System.Drawing.Size(88, 20)
        Me.RadioButton_Quote2.TabIndex = 5
        Me.RadioButton_Quote2.Tag = "1"
        Me.RadioButton_Quote2.Text = "Matrix"
        '
        'RadioButton_Quote3
        '
        Me.RadioButton_Quote3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Quote3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Quote3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Quote3.Location = New System.Drawing.Point(8, 80)
        Me.RadioButton_Quote3.Name = "RadioButton_Quote3"
        Me.RadioButton_Quote3.Size = New System.Drawing.Size(92, 20)
        Me.RadioButton_Quote3.TabIndex = 6
        Me.RadioButton_Quote3.Tag = "2"
        Me.RadioButton_Quote3.Text = "Quote && Matrix"
        '
        'GroupBox_Cover
        '
        Me.GroupBox_Cover.Controls.Add(Me.TextBox_Cover2)
        Me.GroupBox_Cover.Controls.Add(Me.Button_Cover2)
        Me.GroupBox_Cover.Controls.Add(Me.RadioButton_Cover3)
        Me.GroupBox_Cover.Controls.Add(Me.RadioButton_Cover2)
        Me.GroupBox_Cover.Controls.Add(Me.RadioButton_Cover1)
        Me.GroupBox_Cover.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Cover.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox_Cover.Location = New System.Drawing.Point(120, 8)
        Me.GroupBox_Cover.Name = "GroupBox_Cover"
        Me.GroupBox_Cover.Size = New System.Drawing.Size(268, 104)
        Me.GroupBox_Cover.TabIndex = 5
        Me.GroupBox_Cover.TabStop = False
        Me.GroupBox_Cover.Text = "Cover Letter"
        '
        'TextBox_Cover2
        '
        Me.TextBox_Cover2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Cover2.Location = New System.Drawing.Point(24, 60)
        Me.TextBox_Cover2.Name = "TextBox_Cover2"
        Me.TextBox_Cover2.ReadOnly = True
        Me.TextBox_Cover2.Size = New System.Drawing.Size(212, 20)
        Me.TextBox_Cover2.TabIndex = 8
        Me.TextBox_Cover2.TabStop = False
        '
        'Button_Cover2
        '
        Me.Button_Cover2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Cover2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Cover2.ForeColor = System.Drawing.SystemColors.Control
        Me.Button_Cover2.ImageIndex = 0
        Me.Button_Cover2.ImageList = Me.ImageList
        Me.Button_Cover2.Location = New System.Drawing.Point(240, 56)
        Me.Button_Cover2.Name = "Button_Cover2"
        Me.Button_Cover2.Size = New System.Drawing.Size(24, 20)
        Me.Button_Cover2.TabIndex = 9
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Lime
        Me.ImageList.Images.SetKeyName(0, "")
        '
        'RadioButton_Cover3
        '
        Me.RadioButton_Cover3.Checked = True
        Me.RadioButton_Cover3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Cover3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Cover3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Cover3.Location = New System.Drawing.Point(8, 80)
        Me.RadioButton_Cover3.Name = "RadioButton_Cover3"
        Me.RadioButton_Cover3.Size = New System.Drawing.Size(160, 20)
        Me.RadioButton_Cover3.TabIndex = 10
        Me.RadioButton_Cover3.TabStop = True
        Me.RadioButton_Cover3.Tag = "2"
        Me.RadioButton_Cover3.Text = "No cover letter"
        '
        'RadioButton_Cover2
        '
        Me.RadioButton_Cover2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Cover2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Cover2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Cover2.Location = New System.Drawing.Point(8, 36)
        Me.RadioButton_Cover2.Name = "RadioButton_Cover2"
        Me.RadioButton_Cover2.Size = New System.Drawing.Size(160, 24)
        Me.RadioButton_Cover2.TabIndex = 7
        Me.RadioButton_Cover2.Tag = "1"
        Me.RadioButton_Cover2.Text = "My Cover Letter..."
        '
        'RadioButton_Cover1
        '
        Me.RadioButton_Cover1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Cover1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Cover1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Cover1.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton_Cover1.Name = "RadioButton_Cover1"
        Me.RadioButton_Cover1.Size = New System.Drawing.Size(160, 24)
        Me.RadioButton_Cover1.TabIndex = 6
        Me.RadioButton_Cover1.Tag = "0"
        Me.RadioButton_Cover1.Text = "Default cover letter (Zensanix)"
        '
        'GroupBox_Forms
        '
        Me.GroupBox_Forms.Controls.Add(Me.Table_Forms)
        Me.GroupBox_Forms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Forms.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox_Forms.Location = New System.Drawing.Point(8, 116)
        Me.GroupBox_Forms.Name = "GroupBox_Forms"
        Me.GroupBox_Forms.Size = New System.Drawing.Size(380, 148)
        Me.GroupBox_Forms.TabIndex = 6
        Me.GroupBox_Forms.TabStop = False
        Me.GroupBox_Forms.Text = "Forms"
        '
        'PrintOptionsDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 304)
        Me.Controls.Add(Me.GroupBox_Forms)
        Me.Controls.Add(Me.GroupBox_Cover)
        Me.Controls.Add(Me.GroupBox_Quote)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Next)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 336)
        Me.Name = "PrintOptionsDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Options"
        CType(Me.Table_Forms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Quote.ResumeLayout(False)
        Me.GroupBox_Cover.ResumeLayout(False)
        Me.GroupBox_Cover.PerformLayout()
        Me.GroupBox_Forms.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
