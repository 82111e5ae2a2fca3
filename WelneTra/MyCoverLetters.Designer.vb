Partial Class MyCoverLetters

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (Me.components Is Nothing) Then
				Me.components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	' -------------------------------------------------------------------------------------
	' COMPONENT DESIGN VARIABLES
	' -------------------------------------------------------------------------------------
	Private components As System.ComponentModel.IContainer
	Friend WithEvents MenuItem_File As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem_File_Close As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem_File_SaveAs As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem_File_Separator1 As System.Windows.Forms.MenuItem
	Friend WithEvents Label_WelneTra_Insurance_Quote As System.Windows.Forms.Label
	Friend WithEvents Label_Greeting As System.Windows.Forms.Label
	Friend WithEvents Label_ApplicantName As System.Windows.Forms.Label
	Friend WithEvents Label_ApplicantAddress As System.Windows.Forms.Label
	Friend WithEvents Label_ApplicantCityStateZip As System.Windows.Forms.Label
	Friend WithEvents Label_Today As System.Windows.Forms.Label
	Friend WithEvents RichTextBox_ProposalMemo As System.Windows.Forms.RichTextBox
	Friend WithEvents MenuItem_File_Separator2 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem_File_New As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem_File_Open As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem_File_Save As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem_File_Exit As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem_View As System.Windows.Forms.MenuItem
	Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
	Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
	Friend WithEvents ImageList As System.Windows.Forms.ImageList
	Friend WithEvents ToolBarButton_Separator1 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton_Open As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton_New As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton_Save As System.Windows.Forms.ToolBarButton
	Friend WithEvents Panel As System.Windows.Forms.Panel
	Friend WithEvents MenuItem_View_DefaultCoverLetter As System.Windows.Forms.MenuItem
	Friend WithEvents ToolBarButton_Separator2 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton_DefaultCoverLetter As System.Windows.Forms.ToolBarButton

	' Windows Form Designer generated code
	<DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyCoverLetters))
		Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
		Me.MenuItem_File = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_New = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Open = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Close = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Separator1 = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Save = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_SaveAs = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Separator2 = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Exit = New System.Windows.Forms.MenuItem
		Me.MenuItem_View = New System.Windows.Forms.MenuItem
		Me.MenuItem_View_DefaultCoverLetter = New System.Windows.Forms.MenuItem
		Me.RichTextBox_ProposalMemo = New System.Windows.Forms.RichTextBox
		Me.Label_WelneTra_Insurance_Quote = New System.Windows.Forms.Label
		Me.Label_Greeting = New System.Windows.Forms.Label
		Me.Label_ApplicantName = New System.Windows.Forms.Label
		Me.Label_Today = New System.Windows.Forms.Label
		Me.Label_ApplicantAddress = New System.Windows.Forms.Label
		Me.Label_ApplicantCityStateZip = New System.Windows.Forms.Label
		Me.Panel = New System.Windows.Forms.Panel
		Me.ToolBar = New System.Windows.Forms.ToolBar
		Me.ToolBarButton_Separator1 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_New = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Open = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Save = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Separator2 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_DefaultCoverLetter = New System.Windows.Forms.ToolBarButton
		Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.Panel.SuspendLayout()
		Me.SuspendLayout()
		'
		'MainMenu
		'
		Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File, Me.MenuItem_View})
		'
		'MenuItem_File
		'
		Me.MenuItem_File.Index = 0
		Me.MenuItem_File.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File_New, Me.MenuItem_File_Open, Me.MenuItem_File_Close, Me.MenuItem_File_Separator1, Me.MenuItem_File_Save, Me.MenuItem_File_SaveAs, Me.MenuItem_File_Separator2, Me.MenuItem_File_Exit})
		Me.MenuItem_File.Text = "&File"
		'
		'MenuItem_File_New
		'
		Me.MenuItem_File_New.Index = 0
		Me.MenuItem_File_New.Shortcut = System.Windows.Forms.Shortcut.CtrlN
		Me.MenuItem_File_New.Text = "&New"
		'
		'MenuItem_File_Open
		'
		Me.MenuItem_File_Open.Index = 1
		Me.MenuItem_File_Open.Shortcut = System.Windows.Forms.Shortcut.CtrlO
		Me.MenuItem_File_Open.Text = "&Open..."
		'
		'MenuItem_File_Close
		'
		Me.MenuItem_File_Close.Enabled = False
		Me.MenuItem_File_Close.Index = 2
		Me.MenuItem_File_Close.Text = "&Close"
		'
		'MenuItem_File_Separator1
		'
		Me.MenuItem_File_Separator1.Index = 3
		Me.MenuItem_File_Separator1.Text = "-"
		'
		'MenuItem_File_Save
		'
		Me.MenuItem_File_Save.Index = 4
		Me.MenuItem_File_Save.Shortcut = System.Windows.Forms.Shortcut.CtrlS
		Me.MenuItem_File_Save.Text = "&Save"
		'
		'MenuItem_File_SaveAs
		'
		Me.MenuItem_File_SaveAs.Index = 5
		Me.MenuItem_File_SaveAs.Text = "Save &As..."
		'
		'MenuItem_File_Separator2
		'
		Me.MenuItem_File_Separator2.Index = 6
		Me.MenuItem_File_Separator2.Text = "-"
		'
		'MenuItem_File_Exit
		'
		Me.MenuItem_File_Exit.Index = 7
		Me.MenuItem_File_Exit.Text = "E&xit My Cover Letters"
		'
		'MenuItem_View
		'
		Me.MenuItem_View.Index = 1
		Me.MenuItem_View.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_View_DefaultCoverLetter})
		Me.MenuItem_View.Text = "&View"
		'
		'MenuItem_View_DefaultCoverLetter
		'
		Me.MenuItem_View_DefaultCoverLetter.Index = 0
		Me.MenuItem_View_DefaultCoverLetter.Text = "Default Cover Letter"
		'
		'RichTextBox_ProposalMemo
		'
		Me.RichTextBox_ProposalMemo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.RichTextBox_ProposalMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.RichTextBox_ProposalMemo.Enabled = False
		Me.RichTextBox_ProposalMemo.Location = New System.Drawing.Point(8, 182)
		Me.RichTextBox_ProposalMemo.Name = "RichTextBox_ProposalMemo"
		Me.RichTextBox_ProposalMemo.Size = New System.Drawing.Size(616, 256)
		Me.RichTextBox_ProposalMemo.TabIndex = 0
		Me.RichTextBox_ProposalMemo.Text = ""
		'
		'Label_WelneTra_Insurance_Quote
		'
		Me.Label_WelneTra_Insurance_Quote.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label_WelneTra_Insurance_Quote.Location = New System.Drawing.Point(0, 4)
		Me.Label_WelneTra_Insurance_Quote.Name = "Label_WelneTra_Insurance_Quote"
		Me.Label_WelneTra_Insurance_Quote.Size = New System.Drawing.Size(273, 23)
		Me.Label_WelneTra_Insurance_Quote.TabIndex = 2
		Me.Label_WelneTra_Insurance_Quote.Text = "WelneTra Health Insurance Quote"
		'
		'Label_Greeting
		'
		Me.Label_Greeting.Location = New System.Drawing.Point(4, 130)
		Me.Label_Greeting.Name = "Label_Greeting"
		Me.Label_Greeting.Size = New System.Drawing.Size(142, 23)
		Me.Label_Greeting.TabIndex = 3
		Me.Label_Greeting.Text = "Dear FirstName LastName,"
		'
		'Label_ApplicantName
		'
		Me.Label_ApplicantName.Location = New System.Drawing.Point(4, 64)
		Me.Label_ApplicantName.Name = "Label_ApplicantName"
		Me.Label_ApplicantName.Size = New System.Drawing.Size(142, 23)
		Me.Label_ApplicantName.TabIndex = 4
		Me.Label_ApplicantName.Text = "FirstName, A. LastName"
		'
		'Label_Today
		'
		Me.Label_Today.Location = New System.Drawing.Point(4, 34)
		Me.Label_Today.Name = "Label_Today"
		Me.Label_Today.Size = New System.Drawing.Size(100, 23)
		Me.Label_Today.TabIndex = 5
		'
		'Label_ApplicantAddress
		'
		Me.Label_ApplicantAddress.Location = New System.Drawing.Point(4, 80)
		Me.Label_ApplicantAddress.Name = "Label_ApplicantAddress"
		Me.Label_ApplicantAddress.Size = New System.Drawing.Size(100, 23)
		Me.Label_ApplicantAddress.TabIndex = 6
		Me.Label_ApplicantAddress.Text = "123 Street"
		'
		'Label_ApplicantCityStateZip
		'
		Me.Label_ApplicantCityStateZip.Location = New System.Drawing.Point(4, 98)
		Me.Label_ApplicantCityStateZip.Name = "Label_ApplicantCityStateZip"
		Me.Label_ApplicantCityStateZip.Size = New System.Drawing.Size(100, 23)
		Me.Label_ApplicantCityStateZip.TabIndex = 7
		Me.Label_ApplicantCityStateZip.Text = "City, ST 12345"
		'
		'Panel
		'
		Me.Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.Panel.BackColor = System.Drawing.Color.White
		Me.Panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel.Controls.Add(Me.Label_ApplicantCityStateZip)
		Me.Panel.Controls.Add(Me.Label_ApplicantAddress)
		Me.Panel.Controls.Add(Me.Label_Greeting)
		Me.Panel.Controls.Add(Me.Label_ApplicantName)
		Me.Panel.Controls.Add(Me.Label_Today)
		Me.Panel.Controls.Add(Me.Label_WelneTra_Insurance_Quote)
		Me.Panel.Location = New System.Drawing.Point(6, 28)
		Me.Panel.Name = "Panel"
		Me.Panel.Size = New System.Drawing.Size(620, 412)
		Me.Panel.TabIndex = 8
		'
		'ToolBar
		'
		Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_Separator1, Me.ToolBarButton_New, Me.ToolBarButton_Open, Me.ToolBarButton_Save, Me.ToolBarButton_Separator2, Me.ToolBarButton_DefaultCoverLetter})
		Me.ToolBar.ButtonSize = New System.Drawing.Size(21, 21)
		Me.ToolBar.DropDownArrows = True
		Me.ToolBar.ImageList = Me.ImageList
		Me.ToolBar.Location = New System.Drawing.Point(0, 0)
		Me.ToolBar.Name = "ToolBar"
		Me.ToolBar.ShowToolTips = True
		Me.ToolBar.Size = New System.Drawing.Size(632, 28)
		Me.ToolBar.TabIndex = 9
		'
		'ToolBarButton_Separator1
		'
		Me.ToolBarButton_Separator1.Name = "ToolBarButton_Separator1"
		Me.ToolBarButton_Separator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'ToolBarButton_New
		'
		Me.ToolBarButton_New.ImageIndex = 0
		Me.ToolBarButton_New.Name = "ToolBarButton_New"
		Me.ToolBarButton_New.Tag = "New"
		Me.ToolBarButton_New.ToolTipText = "New"
		'
		'ToolBarButton_Open
		'
		Me.ToolBarButton_Open.ImageIndex = 1
		Me.ToolBarButton_Open.Name = "ToolBarButton_Open"
		Me.ToolBarButton_Open.Tag = "Open"
		Me.ToolBarButton_Open.ToolTipText = "Open"
		'
		'ToolBarButton_Save
		'
		Me.ToolBarButton_Save.Enabled = False
		Me.ToolBarButton_Save.ImageIndex = 2
		Me.ToolBarButton_Save.Name = "ToolBarButton_Save"
		Me.ToolBarButton_Save.Tag = "Save"
		Me.ToolBarButton_Save.ToolTipText = "Save"
		'
		'ToolBarButton_Separator2
		'
		Me.ToolBarButton_Separator2.Name = "ToolBarButton_Separator2"
		Me.ToolBarButton_Separator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'ToolBarButton_DefaultCoverLetter
		'
		Me.ToolBarButton_DefaultCoverLetter.ImageIndex = 3
		Me.ToolBarButton_DefaultCoverLetter.Name = "ToolBarButton_DefaultCoverLetter"
		Me.ToolBarButton_DefaultCoverLetter.Tag = "DefaultCoverLetter"
		Me.ToolBarButton_DefaultCoverLetter.ToolTipText = "Default Cover Letter"
		'
		'ImageList
		'
		Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList.TransparentColor = System.Drawing.Color.Lime
		Me.ImageList.Images.SetKeyName(0, "icon_new.bmp")
		Me.ImageList.Images.SetKeyName(1, "")
		Me.ImageList.Images.SetKeyName(2, "")
		Me.ImageList.Images.SetKeyName(3, "zensanix_coverletter.bmp")
		'
		'MyCoverLetters
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(632, 446)
		Me.Controls.Add(ToolBar)
		Me.Controls.Add(RichTextBox_ProposalMemo)
		Me.Controls.Add(Panel)
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Menu = Me.MainMenu
		Me.MinimumSize = New System.Drawing.Size(100, 100)
		Me.Name = "MyCoverLetters"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "WelneTra - My Cover Letters"
		Me.Panel.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
