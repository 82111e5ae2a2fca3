Partial Public Class DocumentLibrary
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Dim components As System.ComponentModel.IContainer
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem_File As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Close As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Open As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem_View As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel_Help As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton_Separator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Separator0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents StatusBarPanel_Page As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_Zoom As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_View As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents ToolBarButton_Open As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem_View_DocumentTree As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton_Library As ToolBarButton
    Friend WithEvents MenuItem_File_Separator0 As MenuItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PDFViewer As Panel
    Friend WithEvents Splitter As Splitter
    Friend WithEvents ComboBox_State As ComboBox
    Friend WithEvents ImageList_Close As ImageList
    Friend WithEvents LinkLabel_Acrobat As LinkLabel
    Friend WithEvents ContextMenu_PDF As ContextMenu
    Friend WithEvents PDF_Save As MenuItem
    Friend WithEvents PDF_Open As MenuItem
    Friend WithEvents WebBrowser As WebBrowser
    Friend WithEvents Panel3 As Panel
    Friend WithEvents ComboBox_PlanTypeId As ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentLibrary))
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel_Help = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel_View = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel_Page = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel_Zoom = New System.Windows.Forms.StatusBarPanel()
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem_File = New System.Windows.Forms.MenuItem()
        Me.MenuItem_File_Open = New System.Windows.Forms.MenuItem()
        Me.MenuItem_File_Close = New System.Windows.Forms.MenuItem()
        Me.MenuItem_File_Separator0 = New System.Windows.Forms.MenuItem()
        Me.MenuItem_File_Exit = New System.Windows.Forms.MenuItem()
        Me.MenuItem_View = New System.Windows.Forms.MenuItem()
        Me.MenuItem_View_DocumentTree = New System.Windows.Forms.MenuItem()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton_Separator0 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton_Open = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton_Separator1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton_Library = New System.Windows.Forms.ToolBarButton()
        Me.TreeView = New System.Windows.Forms.TreeView()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.ImageList_Close = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PDFViewer = New System.Windows.Forms.Panel()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        Me.Splitter = New System.Windows.Forms.Splitter()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ComboBox_State = New System.Windows.Forms.ComboBox()
        Me.ComboBox_PlanTypeId = New System.Windows.Forms.ComboBox()
        Me.LinkLabel_Acrobat = New System.Windows.Forms.LinkLabel()
        Me.ContextMenu_PDF = New System.Windows.Forms.ContextMenu()
        Me.PDF_Open = New System.Windows.Forms.MenuItem()
        Me.PDF_Save = New System.Windows.Forms.MenuItem()
        CType(Me.StatusBarPanel_Help, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_Page, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_Zoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PDFViewer.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        Me.StatusBar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar.Location = New System.Drawing.Point(0, 523)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel_Help, Me.StatusBarPanel_View, Me.StatusBarPanel_Page, Me.StatusBarPanel_Zoom})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(792, 22)
        Me.StatusBar.TabIndex = 3
        '
        'StatusBarPanel_Help
        '
        Me.StatusBarPanel_Help.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel_Help.MinWidth = 0
        Me.StatusBarPanel_Help.Name = "StatusBarPanel_Help"
        Me.StatusBarPanel_Help.Width = 475
        '
        'StatusBarPanel_View
        '
        Me.StatusBarPanel_View.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel_View.Name = "StatusBarPanel_View"
        '
        'StatusBarPanel_Page
        '
        Me.StatusBarPanel_Page.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel_Page.Name = "StatusBarPanel_Page"
        '
        'StatusBarPanel_Zoom
        '
        Me.StatusBarPanel_Zoom.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel_Zoom.Name = "StatusBarPanel_Zoom"
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File, Me.MenuItem_View})
        '
        'MenuItem_File
        '
        Me.MenuItem_File.Index = 0
        Me.MenuItem_File.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File_Open, Me.MenuItem_File_Close, Me.MenuItem_File_Separator0, Me.MenuItem_File_Exit})
        Me.MenuItem_File.Text = "&File"
        '
        'MenuItem_File_Open
        '
        Me.MenuItem_File_Open.Index = 0
        Me.MenuItem_File_Open.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuItem_File_Open.Text = "&Open..."
        '
        'MenuItem_File_Close
        '
        Me.MenuItem_File_Close.Enabled = False
        Me.MenuItem_File_Close.Index = 1
        Me.MenuItem_File_Close.Text = "&Close"
        '
        'MenuItem_File_Separator0
        '
        Me.MenuItem_File_Separator0.Index = 2
        Me.MenuItem_File_Separator0.Text = "-"
        '
        'MenuItem_File_Exit
        '
        Me.MenuItem_File_Exit.Index = 3
        Me.MenuItem_File_Exit.Text = "E&xit Document Library"
        '
        'MenuItem_View
        '
        Me.MenuItem_View.Index = 1
        Me.MenuItem_View.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_View_DocumentTree})
        Me.MenuItem_View.Text = "&View"
        '
        'MenuItem_View_DocumentTree
        '
        Me.MenuItem_View_DocumentTree.Checked = True
        Me.MenuItem_View_DocumentTree.Index = 0
        Me.MenuItem_View_DocumentTree.Text = "Document Tree"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Lime
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        Me.ImageList.Images.SetKeyName(5, "")
        Me.ImageList.Images.SetKeyName(6, "")
        Me.ImageList.Images.SetKeyName(7, "")
        Me.ImageList.Images.SetKeyName(8, "")
        Me.ImageList.Images.SetKeyName(9, "")
        Me.ImageList.Images.SetKeyName(10, "")
        Me.ImageList.Images.SetKeyName(11, "")
        Me.ImageList.Images.SetKeyName(12, "")
        Me.ImageList.Images.SetKeyName(13, "")
        Me.ImageList.Images.SetKeyName(14, "")
        '
        'ToolBar
        '
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_Separator0, Me.ToolBarButton_Open, Me.ToolBarButton_Separator1, Me.ToolBarButton_Library})
        Me.ToolBar.ButtonSize = New System.Drawing.Size(21, 21)
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar.ImageList = Me.ImageList
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(792, 28)
        Me.ToolBar.TabIndex = 0
        Me.ToolBar.Wrappable = False
        '
        'ToolBarButton_Separator0
        '
        Me.ToolBarButton_Separator0.Name = "ToolBarButton_Separator0"
        Me.ToolBarButton_Separator0.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Open
        '
        Me.ToolBarButton_Open.ImageIndex = 10
        Me.ToolBarButton_Open.Name = "ToolBarButton_Open"
        Me.ToolBarButton_Open.Tag = "Open"
        Me.ToolBarButton_Open.ToolTipText = "Open"
        '
        'ToolBarButton_Separator1
        '
        Me.ToolBarButton_Separator1.Name = "ToolBarButton_Separator1"
        Me.ToolBarButton_Separator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Library
        '
        Me.ToolBarButton_Library.ImageIndex = 12
        Me.ToolBarButton_Library.Name = "ToolBarButton_Library"
        Me.ToolBarButton_Library.Tag = "Library"
        Me.ToolBarButton_Library.ToolTipText = "Document Tree"
        '
        'TreeView
        '
        Me.TreeView.BackColor = System.Drawing.Color.White
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView.HotTracking = True
        Me.TreeView.ImageIndex = 1
        Me.TreeView.ImageList = Me.ImageList
        Me.TreeView.Indent = 20
        Me.TreeView.ItemHeight = 16
        Me.TreeView.Location = New System.Drawing.Point(0, 0)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.SelectedImageIndex = 2
        Me.TreeView.ShowLines = False
        Me.TreeView.Size = New System.Drawing.Size(250, 495)
        Me.TreeView.Sorted = True
        Me.TreeView.TabIndex = 1
        '
        'Button_Close
        '
        Me.Button_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Close.BackColor = System.Drawing.Color.Transparent
        Me.Button_Close.FlatAppearance.BorderSize = 0
        Me.Button_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Close.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Close.ImageIndex = 0
        Me.Button_Close.ImageList = Me.ImageList_Close
        Me.Button_Close.Location = New System.Drawing.Point(775, 7)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(15, 15)
        Me.Button_Close.TabIndex = 7
        Me.Button_Close.TabStop = False
        Me.Button_Close.UseVisualStyleBackColor = False
        Me.Button_Close.Visible = False
        '
        'ImageList_Close
        '
        Me.ImageList_Close.ImageStream = CType(resources.GetObject("ImageList_Close.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Close.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_Close.Images.SetKeyName(0, "close_mouseleave.png")
        Me.ImageList_Close.Images.SetKeyName(1, "close_mousehover.png")
        Me.ImageList_Close.Images.SetKeyName(2, "close_mousedown.png")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Splitter)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 495)
        Me.Panel1.TabIndex = 9
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PDFViewer)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(253, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(539, 495)
        Me.Panel3.TabIndex = 12
        '
        'PDFViewer
        '
        Me.PDFViewer.BackColor = System.Drawing.SystemColors.Control
        Me.PDFViewer.Controls.Add(Me.WebBrowser)
        Me.PDFViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PDFViewer.Location = New System.Drawing.Point(0, 0)
        Me.PDFViewer.Name = "PDFViewer"
        Me.PDFViewer.Size = New System.Drawing.Size(539, 495)
        Me.PDFViewer.TabIndex = 11
        Me.PDFViewer.Visible = False
        '
        'WebBrowser
        '
        Me.WebBrowser.AllowNavigation = False
        Me.WebBrowser.AllowWebBrowserDrop = False
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(539, 495)
        Me.WebBrowser.TabIndex = 7
        Me.WebBrowser.Visible = False
        Me.WebBrowser.WebBrowserShortcutsEnabled = False
        '
        'Splitter
        '
        Me.Splitter.Location = New System.Drawing.Point(250, 0)
        Me.Splitter.Name = "Splitter"
        Me.Splitter.Size = New System.Drawing.Size(3, 495)
        Me.Splitter.TabIndex = 11
        Me.Splitter.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.TreeView)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(250, 495)
        Me.Panel2.TabIndex = 10
        '
        'ComboBox_State
        '
        Me.ComboBox_State.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_State.Location = New System.Drawing.Point(180, 4)
        Me.ComboBox_State.Name = "ComboBox_State"
        Me.ComboBox_State.Size = New System.Drawing.Size(100, 22)
        Me.ComboBox_State.TabIndex = 10
        '
        'ComboBox_PlanTypeId
        '
        Me.ComboBox_PlanTypeId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_PlanTypeId.Location = New System.Drawing.Point(284, 4)
        Me.ComboBox_PlanTypeId.Name = "ComboBox_PlanTypeId"
        Me.ComboBox_PlanTypeId.Size = New System.Drawing.Size(150, 22)
        Me.ComboBox_PlanTypeId.TabIndex = 12
        '
        'LinkLabel_Acrobat
        '
        Me.LinkLabel_Acrobat.AutoSize = True
        Me.LinkLabel_Acrobat.Location = New System.Drawing.Point(440, 7)
        Me.LinkLabel_Acrobat.Name = "LinkLabel_Acrobat"
        Me.LinkLabel_Acrobat.Size = New System.Drawing.Size(261, 14)
        Me.LinkLabel_Acrobat.TabIndex = 13
        Me.LinkLabel_Acrobat.TabStop = True
        Me.LinkLabel_Acrobat.Text = "Adobe Reader 8 recommended for Application forms"
        '
        'ContextMenu_PDF
        '
        Me.ContextMenu_PDF.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.PDF_Open, Me.PDF_Save})
        '
        'PDF_Open
        '
        Me.PDF_Open.Index = 0
        Me.PDF_Open.Text = "Open"
        '
        'PDF_Save
        '
        Me.PDF_Save.Index = 1
        Me.PDF_Save.Text = "Save"
        '
        'DocumentLibrary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 545)
        Me.Controls.Add(Me.LinkLabel_Acrobat)
        Me.Controls.Add(Me.ComboBox_PlanTypeId)
        Me.Controls.Add(Me.ComboBox_State)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "DocumentLibrary"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WelneTra - Document Library"
        CType(Me.StatusBarPanel_Help, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_Page, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_Zoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.PDFViewer.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
