Partial Class DetailsDialog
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
    Friend WithEvents GroupBox_WelneTra As System.Windows.Forms.GroupBox
    Friend WithEvents Table_WelneTra As XPTable.Models.Table
    Friend WithEvents TableModel_WelneTra As XPTable.Models.TableModel
    Friend WithEvents ColumnModel_WelneTra As XPTable.Models.ColumnModel
    Friend WithEvents TextColumn_WelneTra_Name As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_WelneTra_Version As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_WelneTra_Major As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_WelneTra_Minor As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_WelneTra_Build As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_WelneTra_Revision As XPTable.Models.TextColumn
    Friend WithEvents GroupBox_ThirdParty As System.Windows.Forms.GroupBox
    Friend WithEvents Table_ThirdParty As XPTable.Models.Table
    Friend WithEvents TableModel_ThirdParty As XPTable.Models.TableModel
    Friend WithEvents ColumnModel_ThirdParty As XPTable.Models.ColumnModel
    Friend WithEvents TextColumn_ThirdParty_Name As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_ThirdParty_Version As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_ThirdParty_Major As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_ThirdParty_Minor As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_ThirdParty_Build As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_ThirdParty_Revision As XPTable.Models.TextColumn
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents GroupBox_OS As System.Windows.Forms.GroupBox
    Friend WithEvents Label_OS_Version As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_OS_Major As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OS_Minor As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OS_Build As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OS_Revision As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OS_Version As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_OS_Platform As System.Windows.Forms.TextBox
    Friend WithEvents Button_View As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox_WelneTra = New System.Windows.Forms.GroupBox
        Me.Table_WelneTra = New XPTable.Models.Table
        Me.ColumnModel_WelneTra = New XPTable.Models.ColumnModel
        Me.TextColumn_WelneTra_Name = New XPTable.Models.TextColumn
        Me.TextColumn_WelneTra_Version = New XPTable.Models.TextColumn
        Me.TextColumn_WelneTra_Major = New XPTable.Models.TextColumn
        Me.TextColumn_WelneTra_Minor = New XPTable.Models.TextColumn
        Me.TextColumn_WelneTra_Build = New XPTable.Models.TextColumn
        Me.TextColumn_WelneTra_Revision = New XPTable.Models.TextColumn
        Me.TableModel_WelneTra = New XPTable.Models.TableModel
        Me.GroupBox_ThirdParty = New System.Windows.Forms.GroupBox
        Me.Table_ThirdParty = New XPTable.Models.Table
        Me.TableModel_ThirdParty = New XPTable.Models.TableModel
        Me.ColumnModel_ThirdParty = New XPTable.Models.ColumnModel
        Me.TextColumn_ThirdParty_Name = New XPTable.Models.TextColumn
        Me.TextColumn_ThirdParty_Version = New XPTable.Models.TextColumn
        Me.TextColumn_ThirdParty_Major = New XPTable.Models.TextColumn
        Me.TextColumn_ThirdParty_Minor = New XPTable.Models.TextColumn
        Me.TextColumn_ThirdParty_Build = New XPTable.Models.TextColumn
        Me.TextColumn_ThirdParty_Revision = New XPTable.Models.TextColumn
        Me.Button_View = New System.Windows.Forms.Button
        Me.Button_Close = New System.Windows.Forms.Button
        Me.GroupBox_OS = New System.Windows.Forms.GroupBox
        Me.TextBox_OS_Platform = New System.Windows.Forms.TextBox
        Me.TextBox_OS_Version = New System.Windows.Forms.TextBox
        Me.TextBox_OS_Revision = New System.Windows.Forms.TextBox
        Me.TextBox_OS_Build = New System.Windows.Forms.TextBox
        Me.TextBox_OS_Minor = New System.Windows.Forms.TextBox
        Me.TextBox_OS_Major = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label_OS_Version = New System.Windows.Forms.Label
        Me.GroupBox_WelneTra.SuspendLayout()
        CType(Me.Table_WelneTra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ThirdParty.SuspendLayout()
        CType(Me.Table_ThirdParty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_OS.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_WelneTra
        '
        Me.GroupBox_WelneTra.Controls.Add(Me.Table_WelneTra)
        Me.GroupBox_WelneTra.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox_WelneTra.Location = New System.Drawing.Point(8, 84)
        Me.GroupBox_WelneTra.Name = "GroupBox_WelneTra"
        Me.GroupBox_WelneTra.Size = New System.Drawing.Size(536, 220)
        Me.GroupBox_WelneTra.TabIndex = 2
        Me.GroupBox_WelneTra.TabStop = False
        Me.GroupBox_WelneTra.Text = "WelneTra Components"
        '
        'Table_WelneTra
        '
        Me.Table_WelneTra.BackColor = System.Drawing.SystemColors.Window
        Me.Table_WelneTra.ColumnModel = Me.ColumnModel_WelneTra
        Me.Table_WelneTra.EnableToolTips = True
        Me.Table_WelneTra.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_WelneTra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Table_WelneTra.FullRowSelect = True
        Me.Table_WelneTra.GridColor = System.Drawing.Color.AliceBlue
        Me.Table_WelneTra.GridLines = XPTable.Models.GridLines.Columns
        Me.Table_WelneTra.HeaderFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_WelneTra.Location = New System.Drawing.Point(8, 16)
        Me.Table_WelneTra.Name = "Table_WelneTra"
        Me.Table_WelneTra.NoItemsText = "WelneTra Components"
        Me.Table_WelneTra.Size = New System.Drawing.Size(520, 208)
        Me.Table_WelneTra.TabIndex = 0
        Me.Table_WelneTra.TableModel = Me.TableModel_WelneTra
        Me.Table_WelneTra.TabStop = False
        '
        'ColumnModel_WelneTra
        '
        Me.ColumnModel_WelneTra.Columns.AddRange(New XPTable.Models.Column() {Me.TextColumn_WelneTra_Name, Me.TextColumn_WelneTra_Version, Me.TextColumn_WelneTra_Major, Me.TextColumn_WelneTra_Minor, Me.TextColumn_WelneTra_Build, Me.TextColumn_WelneTra_Revision})
        '
        'TextColumn_WelneTra_Name
        '
        Me.TextColumn_WelneTra_Name.Text = "Name"
        Me.TextColumn_WelneTra_Name.Width = 200
        '
        'TextColumn_WelneTra_Version
        '
        Me.TextColumn_WelneTra_Version.Text = "Version"
        Me.TextColumn_WelneTra_Version.Width = 125
        '
        'TextColumn_WelneTra_Major
        '
        Me.TextColumn_WelneTra_Major.Text = "Major"
        Me.TextColumn_WelneTra_Major.Width = 40
        '
        'TextColumn_WelneTra_Minor
        '
        Me.TextColumn_WelneTra_Minor.Text = "Minor"
        Me.TextColumn_WelneTra_Minor.Width = 40
        '
        'TextColumn_WelneTra_Build
        '
        Me.TextColumn_WelneTra_Build.Text = "Build"
        Me.TextColumn_WelneTra_Build.Width = 55
        '
        'TextColumn_WelneTra_Revision
        '
        Me.TextColumn_WelneTra_Revision.Text = "Revision"
        Me.TextColumn_WelneTra_Revision.Width = 55
        '
        'GroupBox_ThirdParty
        '
        Me.GroupBox_ThirdParty.Controls.Add(Me.Table_ThirdParty)
        Me.GroupBox_ThirdParty.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox_ThirdParty.Location = New System.Drawing.Point(8, 308)
        Me.GroupBox_ThirdParty.Name = "GroupBox_ThirdParty"
        Me.GroupBox_ThirdParty.Size = New System.Drawing.Size(536, 120)
        Me.GroupBox_ThirdParty.TabIndex = 3
        Me.GroupBox_ThirdParty.TabStop = False
        Me.GroupBox_ThirdParty.Text = "Third Party Components"
        '
        'Table_ThirdParty
        '
        Me.Table_ThirdParty.BackColor = System.Drawing.SystemColors.Window
        Me.Table_ThirdParty.ColumnModel = Me.ColumnModel_ThirdParty
        Me.Table_ThirdParty.EnableToolTips = True
        Me.Table_ThirdParty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_ThirdParty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Table_ThirdParty.FullRowSelect = True
        Me.Table_ThirdParty.GridColor = System.Drawing.Color.AliceBlue
        Me.Table_ThirdParty.GridLines = XPTable.Models.GridLines.Columns
        Me.Table_ThirdParty.HeaderFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_ThirdParty.Location = New System.Drawing.Point(8, 16)
        Me.Table_ThirdParty.Name = "Table_ThirdParty"
        Me.Table_ThirdParty.NoItemsText = "Third Party Components"
        Me.Table_ThirdParty.Size = New System.Drawing.Size(520, 96)
        Me.Table_ThirdParty.TabIndex = 0
        Me.Table_ThirdParty.TableModel = Me.TableModel_ThirdParty
        Me.Table_ThirdParty.TabStop = False
        '
        'ColumnModel_ThirdParty
        '
        Me.ColumnModel_ThirdParty.Columns.AddRange(New XPTable.Models.Column() {Me.TextColumn_ThirdParty_Name, Me.TextColumn_ThirdParty_Version, Me.TextColumn_ThirdParty_Major, Me.TextColumn_ThirdParty_Minor, Me.TextColumn_ThirdParty_Build, Me.TextColumn_ThirdParty_Revision})
        '
        'TextColumn_ThirdParty_Name
        '
        Me.TextColumn_ThirdParty_Name.Text = "Name"
        Me.TextColumn_ThirdParty_Name.Width = 200
        '
        'TextColumn_ThirdParty_Version
        '
        Me.TextColumn_ThirdParty_Version.Text = "Version"
        Me.TextColumn_ThirdParty_Version.Width = 125
        '
        'TextColumn_ThirdParty_Major
        '
        Me.TextColumn_ThirdParty_Major.Text = "Major"
        Me.TextColumn_ThirdParty_Major.Width = 40
        '
        'TextColumn_ThirdParty_Minor
        '
        Me.TextColumn_ThirdParty_Minor.Text = "Minor"
        Me.TextColumn_ThirdParty_Minor.Width = 40
        '
        'TextColumn_ThirdParty_Build
        '
        Me.TextColumn_ThirdParty_Build.Text = "Build"
        Me.TextColumn_ThirdParty_Build.Width = 55
        '
        'TextColumn_ThirdParty_Revision
        '
        Me.TextColumn_ThirdParty_Revision.Text = "Revision"
        Me.TextColumn_ThirdParty_Revision.Width = 55
        '
        'Button_View
        '
        Me.Button_View.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_View.Location = New System.Drawing.Point(8, 436)
        Me.Button_View.Name = "Button_View"
        Me.Button_View.Size = New System.Drawing.Size(137, 23)
        Me.Button_View.TabIndex = 4
        Me.Button_View.Text = "Export System Details..."
        '
        'Button_Close
        '
        Me.Button_Close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Close.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Close.Location = New System.Drawing.Point(468, 436)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(75, 23)
        Me.Button_Close.TabIndex = 5
        Me.Button_Close.Text = "Close"
        '
        'GroupBox_OS
        '
        Me.GroupBox_OS.Controls.Add(Me.TextBox_OS_Platform)
        Me.GroupBox_OS.Controls.Add(Me.TextBox_OS_Version)
        Me.GroupBox_OS.Controls.Add(Me.TextBox_OS_Revision)
        Me.GroupBox_OS.Controls.Add(Me.TextBox_OS_Build)
        Me.GroupBox_OS.Controls.Add(Me.TextBox_OS_Minor)
        Me.GroupBox_OS.Controls.Add(Me.TextBox_OS_Major)
        Me.GroupBox_OS.Controls.Add(Me.Label5)
        Me.GroupBox_OS.Controls.Add(Me.Label4)
        Me.GroupBox_OS.Controls.Add(Me.Label3)
        Me.GroupBox_OS.Controls.Add(Me.Label2)
        Me.GroupBox_OS.Controls.Add(Me.Label1)
        Me.GroupBox_OS.Controls.Add(Me.Label_OS_Version)
        Me.GroupBox_OS.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox_OS.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox_OS.Name = "GroupBox_OS"
        Me.GroupBox_OS.Size = New System.Drawing.Size(536, 72)
        Me.GroupBox_OS.TabIndex = 1
        Me.GroupBox_OS.TabStop = False
        Me.GroupBox_OS.Text = "Operating System"
        '
        'TextBox_OS_Platform
        '
        Me.TextBox_OS_Platform.Location = New System.Drawing.Point(64, 44)
        Me.TextBox_OS_Platform.Name = "TextBox_OS_Platform"
        Me.TextBox_OS_Platform.ReadOnly = True
        Me.TextBox_OS_Platform.Size = New System.Drawing.Size(232, 20)
        Me.TextBox_OS_Platform.TabIndex = 1
        Me.TextBox_OS_Platform.TabStop = False
        '
        'TextBox_OS_Version
        '
        Me.TextBox_OS_Version.Location = New System.Drawing.Point(64, 20)
        Me.TextBox_OS_Version.Name = "TextBox_OS_Version"
        Me.TextBox_OS_Version.ReadOnly = True
        Me.TextBox_OS_Version.Size = New System.Drawing.Size(232, 20)
        Me.TextBox_OS_Version.TabIndex = 0
        Me.TextBox_OS_Version.TabStop = False
        '
        'TextBox_OS_Revision
        '
        Me.TextBox_OS_Revision.Location = New System.Drawing.Point(476, 40)
        Me.TextBox_OS_Revision.Name = "TextBox_OS_Revision"
        Me.TextBox_OS_Revision.ReadOnly = True
        Me.TextBox_OS_Revision.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_OS_Revision.TabIndex = 5
        Me.TextBox_OS_Revision.TabStop = False
        '
        'TextBox_OS_Build
        '
        Me.TextBox_OS_Build.Location = New System.Drawing.Point(476, 16)
        Me.TextBox_OS_Build.Name = "TextBox_OS_Build"
        Me.TextBox_OS_Build.ReadOnly = True
        Me.TextBox_OS_Build.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_OS_Build.TabIndex = 4
        Me.TextBox_OS_Build.TabStop = False
        '
        'TextBox_OS_Minor
        '
        Me.TextBox_OS_Minor.Location = New System.Drawing.Point(360, 40)
        Me.TextBox_OS_Minor.Name = "TextBox_OS_Minor"
        Me.TextBox_OS_Minor.ReadOnly = True
        Me.TextBox_OS_Minor.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_OS_Minor.TabIndex = 3
        Me.TextBox_OS_Minor.TabStop = False
        '
        'TextBox_OS_Major
        '
        Me.TextBox_OS_Major.Location = New System.Drawing.Point(360, 16)
        Me.TextBox_OS_Major.Name = "TextBox_OS_Major"
        Me.TextBox_OS_Major.ReadOnly = True
        Me.TextBox_OS_Major.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_OS_Major.TabIndex = 2
        Me.TextBox_OS_Major.TabStop = False
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(420, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Revision"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(420, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Build"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(304, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Minor"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(304, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Major"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Platform"
        '
        'Label_OS_Version
        '
        Me.Label_OS_Version.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_OS_Version.Location = New System.Drawing.Point(8, 20)
        Me.Label_OS_Version.Name = "Label_OS_Version"
        Me.Label_OS_Version.Size = New System.Drawing.Size(52, 16)
        Me.Label_OS_Version.TabIndex = 0
        Me.Label_OS_Version.Text = "Version"
        '
        'DetailsDialog
        '
        Me.AcceptButton = Me.Button_Close
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(550, 468)
        Me.Controls.Add(Me.GroupBox_OS)
        Me.Controls.Add(Me.Button_View)
        Me.Controls.Add(Me.GroupBox_ThirdParty)
        Me.Controls.Add(Me.GroupBox_WelneTra)
        Me.Controls.Add(Me.Button_Close)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DetailsDialog"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WelneTra - Details"
        Me.GroupBox_WelneTra.ResumeLayout(False)
        CType(Me.Table_WelneTra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ThirdParty.ResumeLayout(False)
        CType(Me.Table_ThirdParty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_OS.ResumeLayout(False)
        Me.GroupBox_OS.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
