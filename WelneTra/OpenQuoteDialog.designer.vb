Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class OpenQuoteDialog
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents ListView As System.Windows.Forms.ListView
	Friend WithEvents Button_Open As System.Windows.Forms.Button
	Friend WithEvents Button_Cancel As System.Windows.Forms.Button
	Friend WithEvents ImageList_16x16 As System.Windows.Forms.ImageList
	Friend WithEvents ImageList_32x32 As System.Windows.Forms.ImageList
	Friend WithEvents Label_LookingIn As System.Windows.Forms.Label
	Friend WithEvents Label_Quote As System.Windows.Forms.Label
	Friend WithEvents PictureBox_Logo As System.Windows.Forms.PictureBox
	Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
	Friend WithEvents MenuItem_List As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem_Details As System.Windows.Forms.MenuItem
	Friend WithEvents ToolBarButton_Views As System.Windows.Forms.ToolBarButton
	Friend WithEvents ContextMenu_Views As System.Windows.Forms.ContextMenu
	Friend WithEvents TextBox_SelectedQuote As System.Windows.Forms.TextBox
	Friend WithEvents MenuItem_Icons As System.Windows.Forms.MenuItem
	Friend WithEvents Label_MySavedQuotes As System.Windows.Forms.Label

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OpenQuoteDialog))
		Me.ListView = New System.Windows.Forms.ListView()
		Me.ImageList_32x32 = New System.Windows.Forms.ImageList(Me.components)
		Me.ImageList_16x16 = New System.Windows.Forms.ImageList(Me.components)
		Me.Button_Open = New System.Windows.Forms.Button()
		Me.Button_Cancel = New System.Windows.Forms.Button()
		Me.Label_LookingIn = New System.Windows.Forms.Label()
		Me.Label_Quote = New System.Windows.Forms.Label()
		Me.PictureBox_Logo = New System.Windows.Forms.PictureBox()
		Me.ToolBar = New System.Windows.Forms.ToolBar()
		Me.ToolBarButton_Views = New System.Windows.Forms.ToolBarButton()
		Me.ContextMenu_Views = New System.Windows.Forms.ContextMenu()
		Me.MenuItem_Icons = New System.Windows.Forms.MenuItem()
		Me.MenuItem_List = New System.Windows.Forms.MenuItem()
		Me.MenuItem_Details = New System.Windows.Forms.MenuItem()
		Me.TextBox_SelectedQuote = New System.Windows.Forms.TextBox()
		Me.Label_MySavedQuotes = New System.Windows.Forms.Label()
		CType(Me.PictureBox_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ListView
		'
		Me.ListView.Activation = System.Windows.Forms.ItemActivation.TwoClick
		Me.ListView.AllowColumnReorder = True
		Me.ListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ListView.BackColor = System.Drawing.Color.White
		Me.ListView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ListView.LabelWrap = False
		Me.ListView.LargeImageList = Me.ImageList_32x32
		Me.ListView.Location = New System.Drawing.Point(6, 38)
		Me.ListView.MultiSelect = False
		Me.ListView.Name = "ListView"
		Me.ListView.Size = New System.Drawing.Size(478, 154)
		Me.ListView.SmallImageList = Me.ImageList_16x16
		Me.ListView.Sorting = System.Windows.Forms.SortOrder.Ascending
		Me.ListView.TabIndex = 0
		Me.ListView.UseCompatibleStateImageBehavior = False
		Me.ListView.View = System.Windows.Forms.View.List
		'
		'ImageList_32x32
		'
		Me.ImageList_32x32.ImageStream = CType(resources.GetObject("ImageList_32x32.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList_32x32.TransparentColor = System.Drawing.Color.Empty
		Me.ImageList_32x32.Images.SetKeyName(0, "zensaNix_Icon2_32x32_transp.ico")
		'
		'ImageList_16x16
		'
		Me.ImageList_16x16.ImageStream = CType(resources.GetObject("ImageList_16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList_16x16.TransparentColor = System.Drawing.Color.Lime
		Me.ImageList_16x16.Images.SetKeyName(0, "zensaNix_Icon2_16x16_lime.png")
		Me.ImageList_16x16.Images.SetKeyName(1, "")
		'
		'Button_Open
		'
		Me.Button_Open.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_Open.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Button_Open.Enabled = False
		Me.Button_Open.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Button_Open.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Button_Open.Location = New System.Drawing.Point(408, 202)
		Me.Button_Open.Name = "Button_Open"
		Me.Button_Open.Size = New System.Drawing.Size(75, 23)
		Me.Button_Open.TabIndex = 1
		Me.Button_Open.Text = "&Open"
		'
		'Button_Cancel
		'
		Me.Button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Button_Cancel.Location = New System.Drawing.Point(408, 232)
		Me.Button_Cancel.Name = "Button_Cancel"
		Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
		Me.Button_Cancel.TabIndex = 2
		Me.Button_Cancel.Text = "Cancel"
		'
		'Label_LookingIn
		'
		Me.Label_LookingIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label_LookingIn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label_LookingIn.Location = New System.Drawing.Point(6, 8)
		Me.Label_LookingIn.Name = "Label_LookingIn"
		Me.Label_LookingIn.Size = New System.Drawing.Size(74, 20)
		Me.Label_LookingIn.TabIndex = 4
		Me.Label_LookingIn.Text = "Looking in:"
		'
		'Label_Quote
		'
		Me.Label_Quote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Label_Quote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label_Quote.Location = New System.Drawing.Point(6, 204)
		Me.Label_Quote.Name = "Label_Quote"
		Me.Label_Quote.Size = New System.Drawing.Size(88, 20)
		Me.Label_Quote.TabIndex = 7
		Me.Label_Quote.Text = "Selected Quote:"
		'
		'PictureBox_Logo
		'
		Me.PictureBox_Logo.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox_Logo.Enabled = False
		Me.PictureBox_Logo.Image = CType(resources.GetObject("PictureBox_Logo.Image"), System.Drawing.Image)
		Me.PictureBox_Logo.Location = New System.Drawing.Point(80, 8)
		Me.PictureBox_Logo.Name = "PictureBox_Logo"
		Me.PictureBox_Logo.Size = New System.Drawing.Size(16, 16)
		Me.PictureBox_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.PictureBox_Logo.TabIndex = 9
		Me.PictureBox_Logo.TabStop = False
		'
		'ToolBar
		'
		Me.ToolBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_Views})
		Me.ToolBar.ButtonSize = New System.Drawing.Size(24, 24)
		Me.ToolBar.Divider = False
		Me.ToolBar.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolBar.DropDownArrows = True
		Me.ToolBar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolBar.ImageList = Me.ImageList_16x16
		Me.ToolBar.Location = New System.Drawing.Point(398, 4)
		Me.ToolBar.Name = "ToolBar"
		Me.ToolBar.ShowToolTips = True
		Me.ToolBar.Size = New System.Drawing.Size(86, 34)
		Me.ToolBar.TabIndex = 3
		Me.ToolBar.TabStop = True
		Me.ToolBar.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
		Me.ToolBar.Wrappable = False
		'
		'ToolBarButton_Views
		'
		Me.ToolBarButton_Views.DropDownMenu = Me.ContextMenu_Views
		Me.ToolBarButton_Views.ImageIndex = 1
		Me.ToolBarButton_Views.Name = "ToolBarButton_Views"
		Me.ToolBarButton_Views.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
		Me.ToolBarButton_Views.Text = " Views"
		Me.ToolBarButton_Views.ToolTipText = "Views"
		'
		'ContextMenu_Views
		'
		Me.ContextMenu_Views.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Icons, Me.MenuItem_List, Me.MenuItem_Details})
		'
		'MenuItem_Icons
		'
		Me.MenuItem_Icons.Index = 0
		Me.MenuItem_Icons.Text = "Icons"
		'
		'MenuItem_List
		'
		Me.MenuItem_List.Checked = True
		Me.MenuItem_List.Index = 1
		Me.MenuItem_List.Text = "List"
		'
		'MenuItem_Details
		'
		Me.MenuItem_Details.Index = 2
		Me.MenuItem_Details.Text = "Details"
		'
		'TextBox_SelectedQuote
		'
		Me.TextBox_SelectedQuote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TextBox_SelectedQuote.Location = New System.Drawing.Point(96, 200)
		Me.TextBox_SelectedQuote.MaxLength = 1024
		Me.TextBox_SelectedQuote.Multiline = True
		Me.TextBox_SelectedQuote.Name = "TextBox_SelectedQuote"
		Me.TextBox_SelectedQuote.ReadOnly = True
		Me.TextBox_SelectedQuote.Size = New System.Drawing.Size(295, 24)
		Me.TextBox_SelectedQuote.TabIndex = 5
		Me.TextBox_SelectedQuote.TabStop = False
		'
		'Label_MySavedQuotes
		'
		Me.Label_MySavedQuotes.BackColor = System.Drawing.Color.White
		Me.Label_MySavedQuotes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label_MySavedQuotes.Location = New System.Drawing.Point(76, 4)
		Me.Label_MySavedQuotes.Name = "Label_MySavedQuotes"
		Me.Label_MySavedQuotes.Size = New System.Drawing.Size(316, 23)
		Me.Label_MySavedQuotes.TabIndex = 10
		Me.Label_MySavedQuotes.Text = "       My Saved Quotes"
		Me.Label_MySavedQuotes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'OpenQuoteDialog
		'
		Me.AcceptButton = Me.Button_Open
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.Button_Cancel
		Me.ClientSize = New System.Drawing.Size(492, 266)
		Me.Controls.Add(Me.PictureBox_Logo)
		Me.Controls.Add(Me.Label_MySavedQuotes)
		Me.Controls.Add(Me.TextBox_SelectedQuote)
		Me.Controls.Add(Me.ToolBar)
		Me.Controls.Add(Me.Label_Quote)
		Me.Controls.Add(Me.Label_LookingIn)
		Me.Controls.Add(Me.Button_Cancel)
		Me.Controls.Add(Me.Button_Open)
		Me.Controls.Add(Me.ListView)
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(500, 300)
		Me.Name = "OpenQuoteDialog"
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Open Quote"
		CType(Me.PictureBox_Logo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
End Class
