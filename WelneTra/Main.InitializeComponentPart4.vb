Imports System.Resources
Imports Microsoft.Win32
Imports XPTable
Imports XPTable.Models
Imports XPTable.Sorting
Imports XPTable.Events
Imports XPTable.Editors
Imports System.Security.Permissions
Imports XPTable.Renderers

Partial Public Class Main
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))

        Me.Label_CI_Dash.Location = New System.Drawing.Point(32, 190)
        Me.Label_CI_Dash.Name = "Label_CI_Dash"
        Me.Label_CI_Dash.Size = New System.Drawing.Size(56, 16)
        Me.Label_CI_Dash.TabIndex = 114
        Me.Label_CI_Dash.Text = "_________"
        '
        'Label_CI_Phone
        '
        Me.Label_CI_Phone.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_Phone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_Phone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_Phone.Location = New System.Drawing.Point(8, 176)
        Me.Label_CI_Phone.Name = "Label_CI_Phone"
        Me.Label_CI_Phone.Size = New System.Drawing.Size(52, 16)
        Me.Label_CI_Phone.TabIndex = 13
        Me.Label_CI_Phone.Text = "Phone"
        '
        'Label_CI_LastName
        '
        Me.Label_CI_LastName.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_LastName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_LastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_LastName.Location = New System.Drawing.Point(212, 16)
        Me.Label_CI_LastName.Name = "Label_CI_LastName"
        Me.Label_CI_LastName.Size = New System.Drawing.Size(100, 16)
        Me.Label_CI_LastName.TabIndex = 5
        Me.Label_CI_LastName.Text = "Last Name"
        '
        'Label_CI_MiddleInitial
        '
        Me.Label_CI_MiddleInitial.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_MiddleInitial.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_MiddleInitial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_MiddleInitial.Location = New System.Drawing.Point(184, 16)
        Me.Label_CI_MiddleInitial.Name = "Label_CI_MiddleInitial"
        Me.Label_CI_MiddleInitial.Size = New System.Drawing.Size(26, 16)
        Me.Label_CI_MiddleInitial.TabIndex = 4
        Me.Label_CI_MiddleInitial.Text = "MI"
        '
        'Label_CI_Email
        '
        Me.Label_CI_Email.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_Email.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_Email.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_Email.Location = New System.Drawing.Point(124, 176)
        Me.Label_CI_Email.Name = "Label_CI_Email"
        Me.Label_CI_Email.Size = New System.Drawing.Size(100, 16)
        Me.Label_CI_Email.TabIndex = 17
        Me.Label_CI_Email.Text = "E-mail"
        '
        'TextBox_CI_MiddleInitial
        '
        Me.TextBox_CI_MiddleInitial.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_MiddleInitial.Location = New System.Drawing.Point(180, 32)
        Me.TextBox_CI_MiddleInitial.MaxLength = 1
        Me.TextBox_CI_MiddleInitial.Name = "TextBox_CI_MiddleInitial"
        Me.TextBox_CI_MiddleInitial.Size = New System.Drawing.Size(24, 20)
        Me.TextBox_CI_MiddleInitial.TabIndex = 6
        Me.TextBox_CI_MiddleInitial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_CI_Address
        '
        Me.Label_CI_Address.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_Address.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_Address.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_Address.Location = New System.Drawing.Point(8, 64)
        Me.Label_CI_Address.Name = "Label_CI_Address"
        Me.Label_CI_Address.Size = New System.Drawing.Size(52, 16)
        Me.Label_CI_Address.TabIndex = 8
        Me.Label_CI_Address.Text = "Address"
        '
        'TextBox_CI_Zip
        '
        Me.TextBox_CI_Zip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_Zip.Location = New System.Drawing.Point(264, 148)
        Me.TextBox_CI_Zip.MaxLength = 5
        Me.TextBox_CI_Zip.Name = "TextBox_CI_Zip"
        Me.TextBox_CI_Zip.ReadOnly = True
        Me.TextBox_CI_Zip.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_CI_Zip.TabIndex = 12
        Me.TextBox_CI_Zip.TabStop = False
        Me.TextBox_CI_Zip.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_CI_State
        '
        Me.Label_CI_State.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_State.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_State.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_State.Location = New System.Drawing.Point(224, 132)
        Me.Label_CI_State.Name = "Label_CI_State"
        Me.Label_CI_State.Size = New System.Drawing.Size(32, 16)
        Me.Label_CI_State.TabIndex = 11
        Me.Label_CI_State.Text = "State"
        '
        'TextBox_CI_LastName
        '
        Me.TextBox_CI_LastName.BackColor = System.Drawing.Color.LightYellow
        Me.TextBox_CI_LastName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_LastName.Location = New System.Drawing.Point(212, 32)
        Me.TextBox_CI_LastName.MaxLength = 100
        Me.TextBox_CI_LastName.Name = "TextBox_CI_LastName"
        Me.TextBox_CI_LastName.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_CI_LastName.TabIndex = 7
        '
        'Label_CI_FirstName
        '
        Me.Label_CI_FirstName.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_FirstName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_FirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_FirstName.Location = New System.Drawing.Point(72, 16)
        Me.Label_CI_FirstName.Name = "Label_CI_FirstName"
        Me.Label_CI_FirstName.Size = New System.Drawing.Size(76, 16)
        Me.Label_CI_FirstName.TabIndex = 3
        Me.Label_CI_FirstName.Text = "First Name"
        '
        'Label_CI_City
        '
        Me.Label_CI_City.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_City.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_City.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_City.Location = New System.Drawing.Point(8, 132)
        Me.Label_CI_City.Name = "Label_CI_City"
        Me.Label_CI_City.Size = New System.Drawing.Size(36, 16)
        Me.Label_CI_City.TabIndex = 9
        Me.Label_CI_City.Text = "City"
        '
        'TextBox_CI_FirstName
        '
        Me.TextBox_CI_FirstName.BackColor = System.Drawing.Color.LightYellow
        Me.TextBox_CI_FirstName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_FirstName.Location = New System.Drawing.Point(72, 32)
        Me.TextBox_CI_FirstName.MaxLength = 100
        Me.TextBox_CI_FirstName.Name = "TextBox_CI_FirstName"
        Me.TextBox_CI_FirstName.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_CI_FirstName.TabIndex = 5
        '
        'TextBox_CI_State
        '
        Me.TextBox_CI_State.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_State.Location = New System.Drawing.Point(224, 148)
        Me.TextBox_CI_State.MaxLength = 2
        Me.TextBox_CI_State.Name = "TextBox_CI_State"
        Me.TextBox_CI_State.ReadOnly = True
        Me.TextBox_CI_State.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_CI_State.TabIndex = 11
        Me.TextBox_CI_State.TabStop = False
        Me.TextBox_CI_State.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_CI_Zip
        '
        Me.Label_CI_Zip.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_Zip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_Zip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_Zip.Location = New System.Drawing.Point(264, 132)
        Me.Label_CI_Zip.Name = "Label_CI_Zip"
        Me.Label_CI_Zip.Size = New System.Drawing.Size(40, 16)
        Me.Label_CI_Zip.TabIndex = 14
        Me.Label_CI_Zip.Text = "Zip"
        '
        'TextBox_CI_Address2
        '
        Me.TextBox_CI_Address2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_Address2.Location = New System.Drawing.Point(8, 104)
        Me.TextBox_CI_Address2.MaxLength = 255
        Me.TextBox_CI_Address2.Name = "TextBox_CI_Address2"
        Me.TextBox_CI_Address2.Size = New System.Drawing.Size(304, 20)
        Me.TextBox_CI_Address2.TabIndex = 9
        '
        'TextBox_CI_City
        '
        Me.TextBox_CI_City.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_City.Location = New System.Drawing.Point(8, 148)
        Me.TextBox_CI_City.MaxLength = 255
        Me.TextBox_CI_City.Name = "TextBox_CI_City"
        Me.TextBox_CI_City.Size = New System.Drawing.Size(208, 20)
        Me.TextBox_CI_City.TabIndex = 10
        '
        'Label_CI_Salutation
        '
        Me.Label_CI_Salutation.BackColor = System.Drawing.Color.Transparent
        Me.Label_CI_Salutation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CI_Salutation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CI_Salutation.Location = New System.Drawing.Point(8, 16)
        Me.Label_CI_Salutation.Name = "Label_CI_Salutation"
        Me.Label_CI_Salutation.Size = New System.Drawing.Size(60, 16)
        Me.Label_CI_Salutation.TabIndex = 20
        Me.Label_CI_Salutation.Text = "Salutation"
        '
        'TextBox_CI_Address1
        '
        Me.TextBox_CI_Address1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_Address1.Location = New System.Drawing.Point(8, 80)
        Me.TextBox_CI_Address1.MaxLength = 255
        Me.TextBox_CI_Address1.Name = "TextBox_CI_Address1"
        Me.TextBox_CI_Address1.Size = New System.Drawing.Size(304, 20)
        Me.TextBox_CI_Address1.TabIndex = 8
        '
        'TextBox_CI_Email
        '
        Me.TextBox_CI_Email.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_Email.Location = New System.Drawing.Point(124, 192)
        Me.TextBox_CI_Email.MaxLength = 255
        Me.TextBox_CI_Email.Name = "TextBox_CI_Email"
        Me.TextBox_CI_Email.Size = New System.Drawing.Size(188, 20)
        Me.TextBox_CI_Email.TabIndex = 16
        '
        'ComboBox_CI_Salutation
        '
        Me.ComboBox_CI_Salutation.BackColor = System.Drawing.Color.White
        Me.ComboBox_CI_Salutation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CI_Salutation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_CI_Salutation.Items.AddRange(New Object() {"Mr", "Mrs", "Ms", "Miss"})
        Me.ComboBox_CI_Salutation.Location = New System.Drawing.Point(8, 32)
        Me.ComboBox_CI_Salutation.MaxDropDownItems = 4
        Me.ComboBox_CI_Salutation.Name = "ComboBox_CI_Salutation"
        Me.ComboBox_CI_Salutation.Size = New System.Drawing.Size(56, 22)
        Me.ComboBox_CI_Salutation.TabIndex = 4
        '
        'GroupBox_ZipState
        '
        Me.GroupBox_ZipState.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_ZipState.Controls.Add(Me.Label_State)
        Me.GroupBox_ZipState.Controls.Add(Me.Label_EffectiveDate)
        Me.GroupBox_ZipState.Controls.Add(Me.TextBox_Zip)
        Me.GroupBox_ZipState.Controls.Add(Me.Label_Zip)
        Me.GroupBox_ZipState.Controls.Add(Me.TextBox_State)
        Me.GroupBox_ZipState.Controls.Add(Me.ComboBox_EffectiveDate)
        Me.GroupBox_ZipState.Controls.Add(Me.Label_State_Description)
        Me.GroupBox_ZipState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_ZipState.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox_ZipState.Name = "GroupBox_ZipState"
        Me.GroupBox_ZipState.Size = New System.Drawing.Size(246, 60)
        Me.GroupBox_ZipState.TabIndex = 7
        Me.GroupBox_ZipState.TabStop = False
        Me.GroupBox_ZipState.Text = "Start Here"
        '
        'Label_State
        '
        Me.Label_State.BackColor = System.Drawing.Color.Transparent
        Me.Label_State.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_State.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_State.Location = New System.Drawing.Point(84, 12)
        Me.Label_State.Name = "Label_State"
        Me.Label_State.Size = New System.Drawing.Size(40, 20)
        Me.Label_State.TabIndex = 2
        Me.Label_State.Text = "State"
        Me.Label_State.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_EffectiveDate
        '
        Me.Label_EffectiveDate.BackColor = System.Drawing.Color.Transparent
        Me.Label_EffectiveDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_EffectiveDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_EffectiveDate.Location = New System.Drawing.Point(132, 16)
        Me.Label_EffectiveDate.Name = "Label_EffectiveDate"
        Me.Label_EffectiveDate.Size = New System.Drawing.Size(88, 16)
        Me.Label_EffectiveDate.TabIndex = 0
        Me.Label_EffectiveDate.Text = "Effective Date"
        '
        'TextBox_Zip
        '
        Me.TextBox_Zip.BackColor = System.Drawing.Color.LightYellow
        Me.TextBox_Zip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Zip.Location = New System.Drawing.Point(8, 32)
        Me.TextBox_Zip.MaxLength = 5
        Me.TextBox_Zip.Name = "TextBox_Zip"
        Me.TextBox_Zip.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_Zip.TabIndex = 1
        Me.TextBox_Zip.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_Zip
        '
        Me.Label_Zip.BackColor = System.Drawing.Color.Transparent
        Me.Label_Zip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Zip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Zip.Location = New System.Drawing.Point(8, 12)
        Me.Label_Zip.Name = "Label_Zip"
        Me.Label_Zip.Size = New System.Drawing.Size(60, 20)
        Me.Label_Zip.TabIndex = 0
        Me.Label_Zip.Text = "Zip Code"
        Me.Label_Zip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_State
        '
        Me.TextBox_State.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox_State.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_State.Location = New System.Drawing.Point(84, 32)
        Me.TextBox_State.MaxLength = 2
        Me.TextBox_State.Name = "TextBox_State"
        Me.TextBox_State.ReadOnly = True
        Me.TextBox_State.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_State.TabIndex = 2
        Me.TextBox_State.TabStop = False
        Me.TextBox_State.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox_EffectiveDate
        '
        Me.ComboBox_EffectiveDate.BackColor = System.Drawing.Color.LightYellow
        Me.ComboBox_EffectiveDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_EffectiveDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_EffectiveDate.Location = New System.Drawing.Point(132, 32)
        Me.ComboBox_EffectiveDate.Name = "ComboBox_EffectiveDate"
        Me.ComboBox_EffectiveDate.Size = New System.Drawing.Size(108, 22)
        Me.ComboBox_EffectiveDate.TabIndex = 3
        '
        'Label_State_Description
        '
        Me.Label_State_Description.BackColor = System.Drawing.Color.LightYellow
        Me.Label_State_Description.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_State_Description.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_State_Description.Location = New System.Drawing.Point(84, 32)
        Me.Label_State_Description.Name = "Label_State_Description"
        Me.Label_State_Description.Size = New System.Drawing.Size(152, 20)
        Me.Label_State_Description.TabIndex = 3
        Me.Label_State_Description.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_State_Description.Visible = False
        '
        'ContextMenu_DragDrop
        '
        Me.ContextMenu_DragDrop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ContextMenu_DragDrop_Open, Me.ContextMenu_DragDrop_Copy, Me.ContextMenu_DragDrop_Separator1, Me.ContextMenu_DragDrop_Cancel})
        '
        'ContextMenu_DragDrop_Open
        '
        Me.ContextMenu_DragDrop_Open.Index = 0
        Me.ContextMenu_DragDrop_Open.Text = "&Open"
        '
        'ContextMenu_DragDrop_Copy
        '
        Me.ContextMenu_DragDrop_Copy.Index = 1
        Me.ContextMenu_DragDrop_Copy.Text = "&Copy"
        '
        'ContextMenu_DragDrop_Separator1
        '
        Me.ContextMenu_DragDrop_Separator1.Index = 2
        Me.ContextMenu_DragDrop_Separator1.Text = "-"
        '
        'ContextMenu_DragDrop_Cancel
        '
        Me.ContextMenu_DragDrop_Cancel.Index = 3
        Me.ContextMenu_DragDrop_Cancel.Text = "Cancel"
        '
        'ToolBar
        '
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_Separator0, Me.ToolBarButton_New, Me.ToolBarButton_Open, Me.ToolBarButton_OpenDefault, Me.ToolBarButton_Save, Me.ToolBarButton_SaveAsDefault, Me.ToolBarButton_Separator1, Me.ToolBarButton_Print, Me.ToolBarButton_PrintPreview, Me.ToolBarButton_Separator2, Me.ToolBarButton_Email, Me.ToolBarButton_MySavedQuotes, Me.ToolBarButton_DocumentLibrary})
        Me.ToolBar.ButtonSize = New System.Drawing.Size(16, 16)
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar.ImageList = Me.ImageList_16x16
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(792, 28)
        Me.ToolBar.TabIndex = 26
        Me.ToolBar.Wrappable = False
        '
        'ToolBarButton_Separator0
        '
        Me.ToolBarButton_Separator0.Name = "ToolBarButton_Separator0"
        Me.ToolBarButton_Separator0.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_New
        '
        Me.ToolBarButton_New.ImageIndex = 1
        Me.ToolBarButton_New.Name = "ToolBarButton_New"
        Me.ToolBarButton_New.Tag = "New"
        Me.ToolBarButton_New.ToolTipText = "New/Clear"
        '
        'ToolBarButton_Open
        '
        Me.ToolBarButton_Open.ImageIndex = 2
        Me.ToolBarButton_Open.Name = "ToolBarButton_Open"
        Me.ToolBarButton_Open.Tag = "Open"
        Me.ToolBarButton_Open.ToolTipText = "Open"
        '
        'ToolBarButton_OpenDefault
        '
        Me.ToolBarButton_OpenDefault.Enabled = False
        Me.ToolBarButton_OpenDefault.ImageIndex = 11
        Me.ToolBarButton_OpenDefault.Name = "ToolBarButton_OpenDefault"
        Me.ToolBarButton_OpenDefault.Tag = "OpenDefault"
        Me.ToolBarButton_OpenDefault.ToolTipText = "Open Default Quote"
        '
        'ToolBarButton_Save
        '
        Me.ToolBarButton_Save.Enabled = False
        Me.ToolBarButton_Save.ImageIndex = 3
        Me.ToolBarButton_Save.Name = "ToolBarButton_Save"
        Me.ToolBarButton_Save.Tag = "Save"
        Me.ToolBarButton_Save.ToolTipText = "Save"
        '
        'ToolBarButton_SaveAsDefault
        '
        Me.ToolBarButton_SaveAsDefault.Enabled = False
        Me.ToolBarButton_SaveAsDefault.ImageIndex = 12
        Me.ToolBarButton_SaveAsDefault.Name = "ToolBarButton_SaveAsDefault"
        Me.ToolBarButton_SaveAsDefault.Tag = "SaveAsDefault"
        Me.ToolBarButton_SaveAsDefault.ToolTipText = "Save As Default Quote"
        '
        'ToolBarButton_Separator1
        '
        Me.ToolBarButton_Separator1.Name = "ToolBarButton_Separator1"
        Me.ToolBarButton_Separator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Print
        '
        Me.ToolBarButton_Print.Enabled = False
        Me.ToolBarButton_Print.ImageIndex = 4
        Me.ToolBarButton_Print.Name = "ToolBarButton_Print"
        Me.ToolBarButton_Print.Tag = "Print"
        Me.ToolBarButton_Print.ToolTipText = "Print"
        Me.ToolBarButton_Print.Visible = False
        '
        'ToolBarButton_PrintPreview
        '
        Me.ToolBarButton_PrintPreview.Enabled = False
        Me.ToolBarButton_PrintPreview.ImageIndex = 5
        Me.ToolBarButton_PrintPreview.Name = "ToolBarButton_PrintPreview"
        Me.ToolBarButton_PrintPreview.Tag = "PrintPreview"
        Me.ToolBarButton_PrintPreview.ToolTipText = "Print Preview"
        '
        'ToolBarButton_Separator2
        '
        Me.ToolBarButton_Separator2.Name = "ToolBarButton_Separator2"
        Me.ToolBarButton_Separator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Email
        '
        Me.ToolBarButton_Email.ImageIndex = 6
        Me.ToolBarButton_Email.Name = "ToolBarButton_Email"
        Me.ToolBarButton_Email.Tag = "Email"
        Me.ToolBarButton_Email.ToolTipText = "Send E-mail"
        Me.ToolBarButton_Email.Visible = False
        '
        'ToolBarButton_MySavedQuotes
        '
        Me.ToolBarButton_MySavedQuotes.ImageIndex = 9
        Me.ToolBarButton_MySavedQuotes.Name = "ToolBarButton_MySavedQuotes"
        Me.ToolBarButton_MySavedQuotes.Tag = "MySavedQuotes"
        Me.ToolBarButton_MySavedQuotes.ToolTipText = "My Saved Quotes"
        '
        'ToolBarButton_DocumentLibrary
        '
        Me.ToolBarButton_DocumentLibrary.ImageIndex = 7
        Me.ToolBarButton_DocumentLibrary.Name = "ToolBarButton_DocumentLibrary"
        Me.ToolBarButton_DocumentLibrary.Tag = "DocumentLibrary"
        Me.ToolBarButton_DocumentLibrary.ToolTipText = "Document Library"
        '
        'Button_Close
        '
        Me.Button_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Close.BackColor = System.Drawing.Color.Transparent
        Me.Button_Close.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button_Close.FlatAppearance.BorderSize = 0
        Me.Button_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Close.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Close.ImageIndex = 0
        Me.Button_Close.ImageList = Me.ImageList_14x14
        Me.Button_Close.Location = New System.Drawing.Point(765, 7)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(15, 15)
        Me.Button_Close.TabIndex = 0
        Me.Button_Close.TabStop = False
        Me.Button_Close.UseVisualStyleBackColor = False
        Me.Button_Close.Visible = False
        '
        'Button_Edit_Quote
        '
        Me.Button_Edit_Quote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Edit_Quote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Edit_Quote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Edit_Quote.Location = New System.Drawing.Point(686, 5)
        Me.Button_Edit_Quote.Name = "Button_Edit_Quote"
        Me.Button_Edit_Quote.Size = New System.Drawing.Size(75, 18)
        Me.Button_Edit_Quote.TabIndex = 0
        Me.Button_Edit_Quote.TabStop = False
        Me.Button_Edit_Quote.Text = "Edit Quote"
        Me.Button_Edit_Quote.Visible = False
        '
        'Timer_NetworkProperties
        '
        Me.Timer_NetworkProperties.Interval = 2500
        '
        'ComboBox_IMO_Override
        '
        Me.ComboBox_IMO_Override.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_IMO_Override.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_IMO_Override.FormattingEnabled = True
        Me.ComboBox_IMO_Override.Location = New System.Drawing.Point(608, 3)
        Me.ComboBox_IMO_Override.Name = "ComboBox_IMO_Override"
        Me.ComboBox_IMO_Override.Size = New System.Drawing.Size(72, 22)
        Me.ComboBox_IMO_Override.TabIndex = 0
        Me.ComboBox_IMO_Override.TabStop = False
        Me.ComboBox_IMO_Override.Visible = False
        '
        'Label_IMO_Override
        '
        Me.Label_IMO_Override.AutoSize = True
        Me.Label_IMO_Override.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label_IMO_Override.Location = New System.Drawing.Point(432, 7)
        Me.Label_IMO_Override.Name = "Label_IMO_Override"
        Me.Label_IMO_Override.Size = New System.Drawing.Size(170, 14)
        Me.Label_IMO_Override.TabIndex = 29
        Me.Label_IMO_Override.Text = "IMO - Administrative Override"
        Me.Label_IMO_Override.Visible = False
        '
        'WebBrowser
        '
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(792, 545)
        Me.WebBrowser.TabIndex = 30
        '
        'Panel_Workspace_PDFViewer
        '
        Me.Panel_Workspace_PDFViewer.Controls.Add(Me.WebBrowser)
        Me.Panel_Workspace_PDFViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Workspace_PDFViewer.Location = New System.Drawing.Point(0, 28)
        Me.Panel_Workspace_PDFViewer.Name = "Panel_Workspace_PDFViewer"
        Me.Panel_Workspace_PDFViewer.Size = New System.Drawing.Size(792, 545)
        Me.Panel_Workspace_PDFViewer.TabIndex = 31
        '
        'Main
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(792, 595)
        Me.Controls.Add(Me.Panel_Workspace_Active)
        Me.Controls.Add(Me.Panel_Workspace_Inactive)
        Me.Controls.Add(Me.Panel_Workspace_PDFViewer)
        Me.Controls.Add(Me.Label_IMO_Override)
        Me.Controls.Add(Me.ComboBox_IMO_Override)
        Me.Controls.Add(Me.Button_Edit_Quote)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.ToolBar)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(800, 650)
        Me.Menu = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "Main"
        Me.Text = "WelneTra"
        CType(Me.StatusBarPanel_Image, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_Help, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Workspace_Active.ResumeLayout(False)
        Me.Panel_Workspace_Active.PerformLayout()
        Me.GroupBox_MS_Benefits.ResumeLayout(False)
        Me.GroupBox_MS_Benefits.PerformLayout()
        Me.Panel_NetworkInfo.ResumeLayout(False)
        Me.Panel_DepRateUp.ResumeLayout(False)
        Me.Panel_DepRateUp.PerformLayout()
        Me.GroupBox_CO_Benefits.ResumeLayout(False)
        Me.GroupBox_GA_Benefits.ResumeLayout(False)
        Me.GroupBox_TX_Benefits.ResumeLayout(False)
        Me.GroupBox_OptionalBenefits.ResumeLayout(False)
        Me.GroupBox_PlanDetails.ResumeLayout(False)
        Me.GroupBox_PlanDetails.PerformLayout()
        Me.TabControl_BQCQ.ResumeLayout(False)
        Me.TabPage_BQCQ_BasicQuote.ResumeLayout(False)
        Me.GroupBox_BQCQ_Dependents.ResumeLayout(False)
        Me.GroupBox_BQCQ_Dependents.PerformLayout()
        Me.GroupBox_BQ.ResumeLayout(False)
        Me.GroupBox_BQ.PerformLayout()
        Me.TabPage_BQCQ_ChildQuote.ResumeLayout(False)
        Me.GroupBox_CQ.ResumeLayout(False)
        Me.GroupBox_CQ.PerformLayout()
        Me.TabControl_QMA.ResumeLayout(False)
        Me.TabPage_QMA_Quote.ResumeLayout(False)
        CType(Me.Table_Quote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_QMA_Matrix.ResumeLayout(False)
        CType(Me.Table_Matrix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_QMA_Applicant.ResumeLayout(False)
        Me.GroupBox_PO.ResumeLayout(False)
        Me.GroupBox_PO.PerformLayout()
        Me.GroupBox_PO_Cover.ResumeLayout(False)
        Me.GroupBox_PO_Cover.PerformLayout()
        Me.GroupBox_PO_Quote.ResumeLayout(False)
        Me.GroupBox_CI.ResumeLayout(False)
        Me.GroupBox_CI.PerformLayout()
        Me.GroupBox_ZipState.ResumeLayout(False)
        Me.GroupBox_ZipState.PerformLayout()
        Me.Panel_Workspace_PDFViewer.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
