Partial Class MySavedQuotes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If Not (previewDialog Is Nothing) Then
                previewDialog.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
        database2.Dispose()
        myQuote.Dispose()
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList As System.Windows.Forms.ImageList

    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel_Image As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_Help As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TextColumn_BQ_EffectiveDate As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_Plan As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_Coinsurance As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_Deductible As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_LifeTimeMaximum As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_AppAge As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_AppDob As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_AppSex As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_AppTob As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_AppType As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_AppRateUp As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_SpsAge As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_SpsDob As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_SpsSex As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_SpsTob As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_SpsType As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_SpsRateUp As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_DepCnt As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_State As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_Zip As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_CI_Key As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_Applicant As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_QuoteID As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_CI_Value As XPTable.Models.TextColumn
    Friend WithEvents ToolBarButton_Print As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Preview As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Delete As System.Windows.Forms.ToolBarButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TextColumn_BQ_ChildQuote As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_DepSex As XPTable.Models.TextColumn
    Friend WithEvents SplitterBetweenPanel2AndPanel3 As System.Windows.Forms.Splitter
    Friend WithEvents SplitterBetweenPanel4AndPanel5 As System.Windows.Forms.Splitter
    Friend WithEvents Panel_ContactInformation As System.Windows.Forms.Panel
    Friend WithEvents PictureBox_ContactInformation As System.Windows.Forms.PictureBox
    Friend WithEvents Label_ContactInformation As System.Windows.Forms.Label
    Friend WithEvents Panel_SelectedBenefits As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_SelectedBenefits As System.Windows.Forms.PictureBox
    Friend WithEvents TextColumn_SB_Key As XPTable.Models.TextColumn
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents SplitterBetweenPanel5AndPanel6 As System.Windows.Forms.Splitter
    Friend WithEvents ColumnModel_Contact As XPTable.Models.ColumnModel
    Friend WithEvents TableModel_Contact As XPTable.Models.TableModel
    Friend WithEvents ColumnModel_Benefit As XPTable.Models.ColumnModel
    Friend WithEvents TableModel_Benefit As XPTable.Models.TableModel
    Friend WithEvents TextColumn_SB_Value As XPTable.Models.TextColumn
    Friend WithEvents Label_Properties As System.Windows.Forms.Label
    Friend WithEvents PictureBox_Properties As System.Windows.Forms.PictureBox
    Friend WithEvents Table_Contact As XPTable.Models.Table
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MySavedQuotes))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton_Separator0 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Print = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Preview = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Separator1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Delete = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Separator2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Filter = New System.Windows.Forms.ToolBarButton
        Me.Table_Quote = New XPTable.Models.Table
        Me.ColumnModel_Quote = New XPTable.Models.ColumnModel
        Me.ImageColumn_Default = New XPTable.Models.ImageColumn
        Me.TextColumn_BQ_QuoteID = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_Applicant = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_State = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_Zip = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_EffectiveDate = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_PPONetwork = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_Plan = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_Coinsurance = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_Deductible = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_LifeTimeMaximum = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_DrCopay = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_RateGuarantee = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_RxBenefit = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_ChildQuote = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_AppAge = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_AppDob = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_AppSex = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_AppTob = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_AppType = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_AppRateUp = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_SpsAge = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_SpsDob = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_SpsSex = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_SpsTob = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_SpsType = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_SpsRateUp = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_DepCnt = New XPTable.Models.TextColumn
        Me.TextColumn_BQ_DepSex = New XPTable.Models.TextColumn
        Me.ContextMenu_Quote = New System.Windows.Forms.ContextMenu
        Me.MenuItem_Quote_ContextMenu_Open = New System.Windows.Forms.MenuItem
        Me.MenuItem_Quote_ContextMenu_SaveAsDefault = New System.Windows.Forms.MenuItem
        Me.MenuItem_Quote_ContextMenu_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Quote_ContextMenu_PrintPreview = New System.Windows.Forms.MenuItem
        Me.MenuItem_Quote_ContextMenu_Print = New System.Windows.Forms.MenuItem
        Me.MenuItem_Quote_ContextMenu_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Quote_ContextMenu_Refresh = New System.Windows.Forms.MenuItem
        Me.MenuItem_Quote_ContextMenu_Separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Quote_ContextMenu_Delete = New System.Windows.Forms.MenuItem
        Me.TableModel_Quote = New XPTable.Models.TableModel
        Me.ColumnModel_Contact = New XPTable.Models.ColumnModel
        Me.TextColumn_CI_Key = New XPTable.Models.TextColumn
        Me.TextColumn_CI_Value = New XPTable.Models.TextColumn
        Me.TableModel_Contact = New XPTable.Models.TableModel
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel_Image = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_Help = New System.Windows.Forms.StatusBarPanel
        Me.Table_Contact = New XPTable.Models.Table
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SplitterBetweenPanel2AndPanel3 = New System.Windows.Forms.Splitter
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.SplitterBetweenPanel5AndPanel6 = New System.Windows.Forms.Splitter
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.GroupBox_Proposal = New System.Windows.Forms.GroupBox
        Me.ListBox_Forms = New System.Windows.Forms.ListBox
        Me.Label_Documents = New System.Windows.Forms.Label
        Me.TextBox_Selected_Quote = New System.Windows.Forms.TextBox
        Me.TextBox_Selected_Cover = New System.Windows.Forms.TextBox
        Me.Label_QuoteType = New System.Windows.Forms.Label
        Me.Label_CoverLetter = New System.Windows.Forms.Label
        Me.PictureBox_Properties = New System.Windows.Forms.PictureBox
        Me.Label_Properties = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel_ContactInformation = New System.Windows.Forms.Panel
        Me.PictureBox_ContactInformation = New System.Windows.Forms.PictureBox
        Me.Label_ContactInformation = New System.Windows.Forms.Label
        Me.SplitterBetweenPanel4AndPanel5 = New System.Windows.Forms.Splitter
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Table_Benefit = New XPTable.Models.Table
        Me.ColumnModel_Benefit = New XPTable.Models.ColumnModel
        Me.TextColumn_SB_Key = New XPTable.Models.TextColumn
        Me.TextColumn_SB_Value = New XPTable.Models.TextColumn
        Me.TableModel_Benefit = New XPTable.Models.TableModel
        Me.Panel_SelectedBenefits = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox_SelectedBenefits = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem_File = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_Open = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_SaveAsDefault = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_PrintPreview = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_Print = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_Exit = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_View_Refresh = New System.Windows.Forms.MenuItem
        Me.Label_Filter = New System.Windows.Forms.Label
        Me.TextBox_Filter = New System.Windows.Forms.TextBox
        Me.Button_Filter_Apply = New System.Windows.Forms.Button
        Me.Button_Filter_ShowAll = New System.Windows.Forms.Button
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_Delete = New System.Windows.Forms.MenuItem
        CType(Me.Table_Quote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_Image, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_Help, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Table_Contact, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox_Proposal.SuspendLayout()
        CType(Me.PictureBox_Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel_ContactInformation.SuspendLayout()
        CType(Me.PictureBox_ContactInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.Table_Benefit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_SelectedBenefits.SuspendLayout()
        CType(Me.PictureBox_SelectedBenefits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Lime
        Me.ImageList.Images.SetKeyName(0, "zensaNix_Icon2_16x16_lime.png")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        Me.ImageList.Images.SetKeyName(5, "")
        Me.ImageList.Images.SetKeyName(6, "")
        '
        'ToolBar
        '
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_Separator0, Me.ToolBarButton_Print, Me.ToolBarButton_Preview, Me.ToolBarButton_Separator1, Me.ToolBarButton_Delete, Me.ToolBarButton_Separator2, Me.ToolBarButton_Filter})
        Me.ToolBar.ButtonSize = New System.Drawing.Size(21, 21)
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar.ImageList = Me.ImageList
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(792, 28)
        Me.ToolBar.TabIndex = 12
        Me.ToolBar.Wrappable = False
        '
        'ToolBarButton_Separator0
        '
        Me.ToolBarButton_Separator0.Name = "ToolBarButton_Separator0"
        Me.ToolBarButton_Separator0.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Print
        '
        Me.ToolBarButton_Print.ImageIndex = 2
        Me.ToolBarButton_Print.Name = "ToolBarButton_Print"
        Me.ToolBarButton_Print.Tag = "Print"
        Me.ToolBarButton_Print.ToolTipText = "Print"
        Me.ToolBarButton_Print.Visible = False
        '
        'ToolBarButton_Preview
        '
        Me.ToolBarButton_Preview.ImageIndex = 3
        Me.ToolBarButton_Preview.Name = "ToolBarButton_Preview"
        Me.ToolBarButton_Preview.Tag = "PrintPreview"
        Me.ToolBarButton_Preview.ToolTipText = "Print Preview"
        '
        'ToolBarButton_Separator1
        '
        Me.ToolBarButton_Separator1.Name = "ToolBarButton_Separator1"
        Me.ToolBarButton_Separator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Delete
        '
        Me.ToolBarButton_Delete.ImageIndex = 4
        Me.ToolBarButton_Delete.Name = "ToolBarButton_Delete"
        Me.ToolBarButton_Delete.Tag = "Delete"
        Me.ToolBarButton_Delete.ToolTipText = "Delete"
        '
        'ToolBarButton_Separator2
        '
        Me.ToolBarButton_Separator2.Name = "ToolBarButton_Separator2"
        Me.ToolBarButton_Separator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Filter
        '
        Me.ToolBarButton_Filter.ImageIndex = 6
        Me.ToolBarButton_Filter.Name = "ToolBarButton_Filter"
        Me.ToolBarButton_Filter.Visible = False
        '
        'Table_Quote
        '
        Me.Table_Quote.AlternatingRowColor = System.Drawing.Color.AliceBlue
        Me.Table_Quote.ColumnModel = Me.ColumnModel_Quote
        Me.Table_Quote.ContextMenu = Me.ContextMenu_Quote
        Me.Table_Quote.CustomEditKey = System.Windows.Forms.Keys.F2
        Me.Table_Quote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Table_Quote.EditStartAction = XPTable.Editors.EditStartAction.CustomKey
        Me.Table_Quote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Quote.FullRowSelect = True
        Me.Table_Quote.GridColor = System.Drawing.Color.WhiteSmoke
        Me.Table_Quote.GridLines = XPTable.Models.GridLines.Rows
        Me.Table_Quote.HeaderFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Quote.Location = New System.Drawing.Point(0, 0)
        Me.Table_Quote.Name = "Table_Quote"
        Me.Table_Quote.NoItemsText = "There are no saved quotes"
        Me.Table_Quote.Size = New System.Drawing.Size(780, 300)
        Me.Table_Quote.TabIndex = 3
        Me.Table_Quote.TableModel = Me.TableModel_Quote
        '
        'ColumnModel_Quote
        '
        Me.ColumnModel_Quote.Columns.AddRange(New XPTable.Models.Column() {Me.ImageColumn_Default, Me.TextColumn_BQ_QuoteID, Me.TextColumn_BQ_Applicant, Me.TextColumn_BQ_State, Me.TextColumn_BQ_Zip, Me.TextColumn_BQ_EffectiveDate, Me.TextColumn_BQ_PPONetwork, Me.TextColumn_BQ_Plan, Me.TextColumn_BQ_Coinsurance, Me.TextColumn_BQ_Deductible, Me.TextColumn_BQ_LifeTimeMaximum, Me.TextColumn_BQ_DrCopay, Me.TextColumn_BQ_RateGuarantee, Me.TextColumn_BQ_RxBenefit, Me.TextColumn_BQ_ChildQuote, Me.TextColumn_BQ_AppAge, Me.TextColumn_BQ_AppDob, Me.TextColumn_BQ_AppSex, Me.TextColumn_BQ_AppTob, Me.TextColumn_BQ_AppType, Me.TextColumn_BQ_AppRateUp, Me.TextColumn_BQ_SpsAge, Me.TextColumn_BQ_SpsDob, Me.TextColumn_BQ_SpsSex, Me.TextColumn_BQ_SpsTob, Me.TextColumn_BQ_SpsType, Me.TextColumn_BQ_SpsRateUp, Me.TextColumn_BQ_DepCnt, Me.TextColumn_BQ_DepSex})
        '
        'ImageColumn_Default
        '
        Me.ImageColumn_Default.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.ImageColumn_Default.Width = 20
        '
        'TextColumn_BQ_QuoteID
        '
        Me.TextColumn_BQ_QuoteID.Alignment = XPTable.Models.ColumnAlignment.Right
        Me.TextColumn_BQ_QuoteID.Editable = False
        Me.TextColumn_BQ_QuoteID.Text = ""
        Me.TextColumn_BQ_QuoteID.Width = 35
        '
        'TextColumn_BQ_Applicant
        '
        Me.TextColumn_BQ_Applicant.Editable = False
        Me.TextColumn_BQ_Applicant.Text = "Applicant"
        Me.TextColumn_BQ_Applicant.Width = 110
        '
        'TextColumn_BQ_State
        '
        Me.TextColumn_BQ_State.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_State.Editable = False
        Me.TextColumn_BQ_State.Text = "State"
        Me.TextColumn_BQ_State.Width = 40
        '
        'TextColumn_BQ_Zip
        '
        Me.TextColumn_BQ_Zip.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_Zip.Editable = False
        Me.TextColumn_BQ_Zip.Text = "Zip"
        Me.TextColumn_BQ_Zip.Width = 40
        '
        'TextColumn_BQ_EffectiveDate
        '
        Me.TextColumn_BQ_EffectiveDate.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_EffectiveDate.Editable = False
        Me.TextColumn_BQ_EffectiveDate.Text = "Effective Date"
        Me.TextColumn_BQ_EffectiveDate.Width = 80
        '
        'TextColumn_BQ_PPONetwork
        '
        Me.TextColumn_BQ_PPONetwork.Editable = False
        Me.TextColumn_BQ_PPONetwork.Text = "Network"
        Me.TextColumn_BQ_PPONetwork.Width = 50
        '
        'TextColumn_BQ_Plan
        '
        Me.TextColumn_BQ_Plan.Editable = False
        Me.TextColumn_BQ_Plan.Text = "Plan"
        Me.TextColumn_BQ_Plan.Width = 150
        '
        'TextColumn_BQ_Coinsurance
        '
        Me.TextColumn_BQ_Coinsurance.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_Coinsurance.Editable = False
        Me.TextColumn_BQ_Coinsurance.Text = "Coinsurance"
        '
        'TextColumn_BQ_Deductible
        '
        Me.TextColumn_BQ_Deductible.Alignment = XPTable.Models.ColumnAlignment.Right
        Me.TextColumn_BQ_Deductible.Editable = False
        Me.TextColumn_BQ_Deductible.Text = "Deductible"
        '
        'TextColumn_BQ_LifeTimeMaximum
        '
        Me.TextColumn_BQ_LifeTimeMaximum.Alignment = XPTable.Models.ColumnAlignment.Right
        Me.TextColumn_BQ_LifeTimeMaximum.Editable = False
        Me.TextColumn_BQ_LifeTimeMaximum.Text = "Lifetime Maximum"
        Me.TextColumn_BQ_LifeTimeMaximum.Width = 100
        '
        'TextColumn_BQ_DrCopay
        '
        Me.TextColumn_BQ_DrCopay.Text = "Dr Office Copay"
        Me.TextColumn_BQ_DrCopay.Width = 100
        '
        'TextColumn_BQ_RateGuarantee
        '
        Me.TextColumn_BQ_RateGuarantee.Text = "Rate Guarantee"
        '
        'TextColumn_BQ_RxBenefit
        '
        Me.TextColumn_BQ_RxBenefit.Text = "Rx Benefit"
        '
        'TextColumn_BQ_ChildQuote
        '
        Me.TextColumn_BQ_ChildQuote.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_ChildQuote.Editable = False
        Me.TextColumn_BQ_ChildQuote.Text = "Child Quote"
        Me.TextColumn_BQ_ChildQuote.Width = 70
        '
        'TextColumn_BQ_AppAge
        '
        Me.TextColumn_BQ_AppAge.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_AppAge.Editable = False
        Me.TextColumn_BQ_AppAge.Text = "Primary Age"
        '
        'TextColumn_BQ_AppDob
        '
        Me.TextColumn_BQ_AppDob.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_AppDob.Editable = False
        Me.TextColumn_BQ_AppDob.Text = "Primary Dob"
        '
        'TextColumn_BQ_AppSex
        '
        Me.TextColumn_BQ_AppSex.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_AppSex.Editable = False
        Me.TextColumn_BQ_AppSex.Text = "Primary Gender"
        Me.TextColumn_BQ_AppSex.Width = 90
        '
        'TextColumn_BQ_AppTob
        '
        Me.TextColumn_BQ_AppTob.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_AppTob.Editable = False
        Me.TextColumn_BQ_AppTob.Text = "Primary Tobacco"
        Me.TextColumn_BQ_AppTob.Width = 95
        '
        'TextColumn_BQ_AppType
        '
        Me.TextColumn_BQ_AppType.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_AppType.Editable = False
        Me.TextColumn_BQ_AppType.Text = "Primary Type"
        Me.TextColumn_BQ_AppType.Width = 85
        '
        'TextColumn_BQ_AppRateUp
        '
        Me.TextColumn_BQ_AppRateUp.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_AppRateUp.Editable = False
        Me.TextColumn_BQ_AppRateUp.Text = "Primary Rate Up"
        Me.TextColumn_BQ_AppRateUp.Width = 95
        '
        'TextColumn_BQ_SpsAge
        '
        Me.TextColumn_BQ_SpsAge.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_SpsAge.Editable = False
        Me.TextColumn_BQ_SpsAge.Text = "Spouse Age"
        '
        'TextColumn_BQ_SpsDob
        '
        Me.TextColumn_BQ_SpsDob.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_SpsDob.Editable = False
        Me.TextColumn_BQ_SpsDob.Text = "Spouse Dob"
        '
        'TextColumn_BQ_SpsSex
        '
        Me.TextColumn_BQ_SpsSex.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_SpsSex.Editable = False
        Me.TextColumn_BQ_SpsSex.Text = "Spouse Gender"
        Me.TextColumn_BQ_SpsSex.Width = 90
        '
        'TextColumn_BQ_SpsTob
        '
        Me.TextColumn_BQ_SpsTob.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_SpsTob.Editable = False
        Me.TextColumn_BQ_SpsTob.Text = "Spouse Tobacco"
        Me.TextColumn_BQ_SpsTob.Width = 95
        '
        'TextColumn_BQ_SpsType
        '
        Me.TextColumn_BQ_SpsType.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_SpsType.Editable = False
        Me.TextColumn_BQ_SpsType.Text = "Spouse Type"
        '
        'TextColumn_BQ_SpsRateUp
        '
        Me.TextColumn_BQ_SpsRateUp.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_SpsRateUp.Editable = False
        Me.TextColumn_BQ_SpsRateUp.Text = "Spouse Rate Up"
        Me.TextColumn_BQ_SpsRateUp.Width = 95
        '
        'TextColumn_BQ_DepCnt
        '
        Me.TextColumn_BQ_DepCnt.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_DepCnt.Editable = False
        Me.TextColumn_BQ_DepCnt.Text = "Dependents"
        '
        'TextColumn_BQ_DepSex
        '
        Me.TextColumn_BQ_DepSex.Alignment = XPTable.Models.ColumnAlignment.Center
        Me.TextColumn_BQ_DepSex.Editable = False
        Me.TextColumn_BQ_DepSex.Text = "Gender of Youngest Child"
        Me.TextColumn_BQ_DepSex.Width = 140
        '
        'ContextMenu_Quote
        '
        Me.ContextMenu_Quote.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Quote_ContextMenu_Open, Me.MenuItem_Quote_ContextMenu_SaveAsDefault, Me.MenuItem_Quote_ContextMenu_Separator1, Me.MenuItem_Quote_ContextMenu_PrintPreview, Me.MenuItem_Quote_ContextMenu_Print, Me.MenuItem_Quote_ContextMenu_Separator2, Me.MenuItem_Quote_ContextMenu_Refresh, Me.MenuItem_Quote_ContextMenu_Separator3, Me.MenuItem_Quote_ContextMenu_Delete})
        '
        'MenuItem_Quote_ContextMenu_Open
        '
        Me.MenuItem_Quote_ContextMenu_Open.DefaultItem = True
        Me.MenuItem_Quote_ContextMenu_Open.Index = 0
        Me.MenuItem_Quote_ContextMenu_Open.Text = "&Open"
        '
        'MenuItem_Quote_ContextMenu_SaveAsDefault
        '
        Me.MenuItem_Quote_ContextMenu_SaveAsDefault.Index = 1
        Me.MenuItem_Quote_ContextMenu_SaveAsDefault.Text = "Save As &Default Quote"
        '
        'MenuItem_Quote_ContextMenu_Separator1
        '
        Me.MenuItem_Quote_ContextMenu_Separator1.Index = 2
        Me.MenuItem_Quote_ContextMenu_Separator1.Text = "-"
        '
        'MenuItem_Quote_ContextMenu_PrintPreview
        '
        Me.MenuItem_Quote_ContextMenu_PrintPreview.Index = 3
        Me.MenuItem_Quote_ContextMenu_PrintPreview.Text = "Print Pre&view"
        '
        'MenuItem_Quote_ContextMenu_Print
        '
        Me.MenuItem_Quote_ContextMenu_Print.Index = 4
        Me.MenuItem_Quote_ContextMenu_Print.Text = "&Print..."
        Me.MenuItem_Quote_ContextMenu_Print.Visible = False
        '
        'MenuItem_Quote_ContextMenu_Separator2
        '
        Me.MenuItem_Quote_ContextMenu_Separator2.Index = 5
        Me.MenuItem_Quote_ContextMenu_Separator2.Text = "-"
        '
        'MenuItem_Quote_ContextMenu_Refresh
        '
        Me.MenuItem_Quote_ContextMenu_Refresh.Index = 6
        Me.MenuItem_Quote_ContextMenu_Refresh.Text = "&Refresh"
        '
        'MenuItem_Quote_ContextMenu_Separator3
        '
        Me.MenuItem_Quote_ContextMenu_Separator3.Index = 7
        Me.MenuItem_Quote_ContextMenu_Separator3.Text = "-"
        '
        'MenuItem_Quote_ContextMenu_Delete
        '
        Me.MenuItem_Quote_ContextMenu_Delete.Index = 8
        Me.MenuItem_Quote_ContextMenu_Delete.Text = "&Delete"
        '
        'ColumnModel_Contact
        '
        Me.ColumnModel_Contact.Columns.AddRange(New XPTable.Models.Column() {Me.TextColumn_CI_Key, Me.TextColumn_CI_Value})
        '
        'TextColumn_CI_Key
        '
        Me.TextColumn_CI_Key.Editable = False
        Me.TextColumn_CI_Key.Sortable = False
        Me.TextColumn_CI_Key.Text = ""
        Me.TextColumn_CI_Key.Width = 80
        '
        'TextColumn_CI_Value
        '
        Me.TextColumn_CI_Value.Editable = False
        Me.TextColumn_CI_Value.Sortable = False
        Me.TextColumn_CI_Value.Width = 150
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 523)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel_Image, Me.StatusBarPanel_Help})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(792, 22)
        Me.StatusBar.TabIndex = 1
        '
        'StatusBarPanel_Image
        '
        Me.StatusBarPanel_Image.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.StatusBarPanel_Image.Icon = CType(resources.GetObject("StatusBarPanel_Image.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel_Image.Name = "StatusBarPanel_Image"
        Me.StatusBarPanel_Image.Width = 20
        '
        'StatusBarPanel_Help
        '
        Me.StatusBarPanel_Help.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel_Help.Name = "StatusBarPanel_Help"
        Me.StatusBarPanel_Help.Width = 755
        '
        'Table_Contact
        '
        Me.Table_Contact.BackColor = System.Drawing.Color.LemonChiffon
        Me.Table_Contact.ColumnModel = Me.ColumnModel_Contact
        Me.Table_Contact.CustomEditKey = System.Windows.Forms.Keys.F2
        Me.Table_Contact.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Table_Contact.EditStartAction = XPTable.Editors.EditStartAction.CustomKey
        Me.Table_Contact.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Contact.FullRowSelect = True
        Me.Table_Contact.GridColor = System.Drawing.Color.SteelBlue
        Me.Table_Contact.GridLines = XPTable.Models.GridLines.Columns
        Me.Table_Contact.GridLineStyle = XPTable.Models.GridLineStyle.Dot
        Me.Table_Contact.HeaderFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Contact.Location = New System.Drawing.Point(0, 28)
        Me.Table_Contact.Name = "Table_Contact"
        Me.Table_Contact.NoItemsText = "Select a quote to view applicant information"
        Me.Table_Contact.Size = New System.Drawing.Size(235, 163)
        Me.Table_Contact.TabIndex = 5
        Me.Table_Contact.TableModel = Me.TableModel_Contact
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.SplitterBetweenPanel2AndPanel3)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(6, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(780, 491)
        Me.Panel1.TabIndex = 13
        '
        'SplitterBetweenPanel2AndPanel3
        '
        Me.SplitterBetweenPanel2AndPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.SplitterBetweenPanel2AndPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterBetweenPanel2AndPanel3.Location = New System.Drawing.Point(0, 300)
        Me.SplitterBetweenPanel2AndPanel3.Name = "SplitterBetweenPanel2AndPanel3"
        Me.SplitterBetweenPanel2AndPanel3.Size = New System.Drawing.Size(780, 3)
        Me.SplitterBetweenPanel2AndPanel3.TabIndex = 2
        Me.SplitterBetweenPanel2AndPanel3.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.SplitterBetweenPanel5AndPanel6)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.SplitterBetweenPanel4AndPanel5)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 300)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(780, 191)
        Me.Panel3.TabIndex = 1
        '
        'SplitterBetweenPanel5AndPanel6
        '
        Me.SplitterBetweenPanel5AndPanel6.Location = New System.Drawing.Point(588, 0)
        Me.SplitterBetweenPanel5AndPanel6.Name = "SplitterBetweenPanel5AndPanel6"
        Me.SplitterBetweenPanel5AndPanel6.Size = New System.Drawing.Size(3, 191)
        Me.SplitterBetweenPanel5AndPanel6.TabIndex = 4
        Me.SplitterBetweenPanel5AndPanel6.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.Control
        Me.Panel6.Controls.Add(Me.GroupBox_Proposal)
        Me.Panel6.Controls.Add(Me.PictureBox_Properties)
        Me.Panel6.Controls.Add(Me.Label_Properties)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(588, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(192, 191)
        Me.Panel6.TabIndex = 3
        '
        'GroupBox_Proposal
        '
        Me.GroupBox_Proposal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Proposal.Controls.Add(Me.ListBox_Forms)
        Me.GroupBox_Proposal.Controls.Add(Me.Label_Documents)
        Me.GroupBox_Proposal.Controls.Add(Me.TextBox_Selected_Quote)
        Me.GroupBox_Proposal.Controls.Add(Me.TextBox_Selected_Cover)
        Me.GroupBox_Proposal.Controls.Add(Me.Label_QuoteType)
        Me.GroupBox_Proposal.Controls.Add(Me.Label_CoverLetter)
        Me.GroupBox_Proposal.Location = New System.Drawing.Point(4, 24)
        Me.GroupBox_Proposal.Name = "GroupBox_Proposal"
        Me.GroupBox_Proposal.Size = New System.Drawing.Size(188, 168)
        Me.GroupBox_Proposal.TabIndex = 6
        Me.GroupBox_Proposal.TabStop = False
        '
        'ListBox_Forms
        '
        Me.ListBox_Forms.BackColor = System.Drawing.SystemColors.Control
        Me.ListBox_Forms.ItemHeight = 14
        Me.ListBox_Forms.Location = New System.Drawing.Point(8, 108)
        Me.ListBox_Forms.Name = "ListBox_Forms"
        Me.ListBox_Forms.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.ListBox_Forms.Size = New System.Drawing.Size(172, 46)
        Me.ListBox_Forms.TabIndex = 16
        Me.ListBox_Forms.TabStop = False
        Me.ListBox_Forms.Visible = False
        '
        'Label_Documents
        '
        Me.Label_Documents.Location = New System.Drawing.Point(8, 92)
        Me.Label_Documents.Name = "Label_Documents"
        Me.Label_Documents.Size = New System.Drawing.Size(128, 23)
        Me.Label_Documents.TabIndex = 17
        Me.Label_Documents.Text = "Documents:"
        Me.Label_Documents.Visible = False
        '
        'TextBox_Selected_Quote
        '
        Me.TextBox_Selected_Quote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Selected_Quote.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox_Selected_Quote.Location = New System.Drawing.Point(8, 68)
        Me.TextBox_Selected_Quote.Name = "TextBox_Selected_Quote"
        Me.TextBox_Selected_Quote.ReadOnly = True
        Me.TextBox_Selected_Quote.Size = New System.Drawing.Size(172, 20)
        Me.TextBox_Selected_Quote.TabIndex = 11
        Me.TextBox_Selected_Quote.TabStop = False
        '
        'TextBox_Selected_Cover
        '
        Me.TextBox_Selected_Cover.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Selected_Cover.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox_Selected_Cover.Location = New System.Drawing.Point(8, 28)
        Me.TextBox_Selected_Cover.Name = "TextBox_Selected_Cover"
        Me.TextBox_Selected_Cover.ReadOnly = True
        Me.TextBox_Selected_Cover.Size = New System.Drawing.Size(172, 20)
        Me.TextBox_Selected_Cover.TabIndex = 9
        Me.TextBox_Selected_Cover.TabStop = False
        '
        'Label_QuoteType
        '
        Me.Label_QuoteType.Location = New System.Drawing.Point(8, 52)
        Me.Label_QuoteType.Name = "Label_QuoteType"
        Me.Label_QuoteType.Size = New System.Drawing.Size(128, 23)
        Me.Label_QuoteType.TabIndex = 10
        Me.Label_QuoteType.Text = "Quote Type:"
        '
        'Label_CoverLetter
        '
        Me.Label_CoverLetter.Location = New System.Drawing.Point(8, 12)
        Me.Label_CoverLetter.Name = "Label_CoverLetter"
        Me.Label_CoverLetter.Size = New System.Drawing.Size(120, 23)
        Me.Label_CoverLetter.TabIndex = 8
        Me.Label_CoverLetter.Text = "Cover Letter:"
        '
        'PictureBox_Properties
        '
        Me.PictureBox_Properties.Image = CType(resources.GetObject("PictureBox_Properties.Image"), System.Drawing.Image)
        Me.PictureBox_Properties.Location = New System.Drawing.Point(4, 6)
        Me.PictureBox_Properties.Name = "PictureBox_Properties"
        Me.PictureBox_Properties.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox_Properties.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Properties.TabIndex = 5
        Me.PictureBox_Properties.TabStop = False
        '
        'Label_Properties
        '
        Me.Label_Properties.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Properties.Location = New System.Drawing.Point(22, 2)
        Me.Label_Properties.Name = "Label_Properties"
        Me.Label_Properties.Size = New System.Drawing.Size(162, 23)
        Me.Label_Properties.TabIndex = 4
        Me.Label_Properties.Text = "Proposal Options"
        Me.Label_Properties.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.Controls.Add(Me.Table_Contact)
        Me.Panel5.Controls.Add(Me.Panel_ContactInformation)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(353, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(235, 191)
        Me.Panel5.TabIndex = 1
        '
        'Panel_ContactInformation
        '
        Me.Panel_ContactInformation.Controls.Add(Me.PictureBox_ContactInformation)
        Me.Panel_ContactInformation.Controls.Add(Me.Label_ContactInformation)
        Me.Panel_ContactInformation.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_ContactInformation.Location = New System.Drawing.Point(0, 0)
        Me.Panel_ContactInformation.Name = "Panel_ContactInformation"
        Me.Panel_ContactInformation.Size = New System.Drawing.Size(235, 28)
        Me.Panel_ContactInformation.TabIndex = 3
        '
        'PictureBox_ContactInformation
        '
        Me.PictureBox_ContactInformation.Image = CType(resources.GetObject("PictureBox_ContactInformation.Image"), System.Drawing.Image)
        Me.PictureBox_ContactInformation.Location = New System.Drawing.Point(0, 6)
        Me.PictureBox_ContactInformation.Name = "PictureBox_ContactInformation"
        Me.PictureBox_ContactInformation.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox_ContactInformation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_ContactInformation.TabIndex = 4
        Me.PictureBox_ContactInformation.TabStop = False
        '
        'Label_ContactInformation
        '
        Me.Label_ContactInformation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_ContactInformation.Location = New System.Drawing.Point(20, 2)
        Me.Label_ContactInformation.Name = "Label_ContactInformation"
        Me.Label_ContactInformation.Size = New System.Drawing.Size(204, 23)
        Me.Label_ContactInformation.TabIndex = 3
        Me.Label_ContactInformation.Text = "Applicant Information"
        Me.Label_ContactInformation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitterBetweenPanel4AndPanel5
        '
        Me.SplitterBetweenPanel4AndPanel5.Location = New System.Drawing.Point(350, 0)
        Me.SplitterBetweenPanel4AndPanel5.Name = "SplitterBetweenPanel4AndPanel5"
        Me.SplitterBetweenPanel4AndPanel5.Size = New System.Drawing.Size(3, 191)
        Me.SplitterBetweenPanel4AndPanel5.TabIndex = 2
        Me.SplitterBetweenPanel4AndPanel5.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.Table_Benefit)
        Me.Panel4.Controls.Add(Me.Panel_SelectedBenefits)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(350, 191)
        Me.Panel4.TabIndex = 0
        '
        'Table_Benefit
        '
        Me.Table_Benefit.AlternatingRowColor = System.Drawing.Color.AliceBlue
        Me.Table_Benefit.ColumnModel = Me.ColumnModel_Benefit
        Me.Table_Benefit.CustomEditKey = System.Windows.Forms.Keys.F2
        Me.Table_Benefit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Table_Benefit.GridColor = System.Drawing.Color.WhiteSmoke
        Me.Table_Benefit.GridLines = XPTable.Models.GridLines.Rows
        Me.Table_Benefit.HeaderFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Benefit.Location = New System.Drawing.Point(0, 28)
        Me.Table_Benefit.Name = "Table_Benefit"
        Me.Table_Benefit.NoItemsText = "Select a quote to view optional benefits"
        Me.Table_Benefit.Size = New System.Drawing.Size(350, 163)
        Me.Table_Benefit.TabIndex = 4
        Me.Table_Benefit.TableModel = Me.TableModel_Benefit
        '
        'ColumnModel_Benefit
        '
        Me.ColumnModel_Benefit.Columns.AddRange(New XPTable.Models.Column() {Me.TextColumn_SB_Key, Me.TextColumn_SB_Value})
        '
        'TextColumn_SB_Key
        '
        Me.TextColumn_SB_Key.Editable = False
        Me.TextColumn_SB_Key.Text = "Benefit"
        Me.TextColumn_SB_Key.Width = 210
        '
        'TextColumn_SB_Value
        '
        Me.TextColumn_SB_Value.Editable = False
        Me.TextColumn_SB_Value.Text = "Selection"
        Me.TextColumn_SB_Value.Width = 135
        '
        'Panel_SelectedBenefits
        '
        Me.Panel_SelectedBenefits.Controls.Add(Me.Label1)
        Me.Panel_SelectedBenefits.Controls.Add(Me.PictureBox_SelectedBenefits)
        Me.Panel_SelectedBenefits.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_SelectedBenefits.Location = New System.Drawing.Point(0, 0)
        Me.Panel_SelectedBenefits.Name = "Panel_SelectedBenefits"
        Me.Panel_SelectedBenefits.Size = New System.Drawing.Size(350, 28)
        Me.Panel_SelectedBenefits.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(202, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Optional Benefits"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox_SelectedBenefits
        '
        Me.PictureBox_SelectedBenefits.Image = CType(resources.GetObject("PictureBox_SelectedBenefits.Image"), System.Drawing.Image)
        Me.PictureBox_SelectedBenefits.Location = New System.Drawing.Point(2, 6)
        Me.PictureBox_SelectedBenefits.Name = "PictureBox_SelectedBenefits"
        Me.PictureBox_SelectedBenefits.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox_SelectedBenefits.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_SelectedBenefits.TabIndex = 4
        Me.PictureBox_SelectedBenefits.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.Table_Quote)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(780, 300)
        Me.Panel2.TabIndex = 0
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File, Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem_File
        '
        Me.MenuItem_File.Index = 0
        Me.MenuItem_File.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File_Open, Me.MenuItem_File_SaveAsDefault, Me.MenuItem_File_Separator1, Me.MenuItem_File_PrintPreview, Me.MenuItem_File_Print, Me.MenuItem_File_Separator2, Me.MenuItem_File_Exit})
        Me.MenuItem_File.Text = "&File"
        '
        'MenuItem_File_Open
        '
        Me.MenuItem_File_Open.Index = 0
        Me.MenuItem_File_Open.Text = "&Open"
        '
        'MenuItem_File_SaveAsDefault
        '
        Me.MenuItem_File_SaveAsDefault.Index = 1
        Me.MenuItem_File_SaveAsDefault.Text = "Save As &Default Quote"
        '
        'MenuItem_File_Separator1
        '
        Me.MenuItem_File_Separator1.Index = 2
        Me.MenuItem_File_Separator1.Text = "-"
        '
        'MenuItem_File_PrintPreview
        '
        Me.MenuItem_File_PrintPreview.Index = 3
        Me.MenuItem_File_PrintPreview.Text = "Print Pre&view"
        '
        'MenuItem_File_Print
        '
        Me.MenuItem_File_Print.Index = 4
        Me.MenuItem_File_Print.Text = "&Print..."
        Me.MenuItem_File_Print.Visible = False
        '
        'MenuItem_File_Separator2
        '
        Me.MenuItem_File_Separator2.Index = 5
        Me.MenuItem_File_Separator2.Text = "-"
        '
        'MenuItem_File_Exit
        '
        Me.MenuItem_File_Exit.Index = 6
        Me.MenuItem_File_Exit.Text = "E&xit My Saved Quotes"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Edit_Delete})
        Me.MenuItem1.Text = "&Edit"
        '
        'MenuItem_View_Refresh
        '
        Me.MenuItem_View_Refresh.Index = 0
        Me.MenuItem_View_Refresh.Text = "&Refresh"
        '
        'Label_Filter
        '
        Me.Label_Filter.Location = New System.Drawing.Point(96, 6)
        Me.Label_Filter.Name = "Label_Filter"
        Me.Label_Filter.Size = New System.Drawing.Size(34, 16)
        Me.Label_Filter.TabIndex = 14
        Me.Label_Filter.Text = "Filter:"
        Me.Label_Filter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_Filter
        '
        Me.TextBox_Filter.Location = New System.Drawing.Point(130, 4)
        Me.TextBox_Filter.MaxLength = 255
        Me.TextBox_Filter.Name = "TextBox_Filter"
        Me.TextBox_Filter.Size = New System.Drawing.Size(200, 20)
        Me.TextBox_Filter.TabIndex = 1
        '
        'Button_Filter_Apply
        '
        Me.Button_Filter_Apply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Filter_Apply.Location = New System.Drawing.Point(334, 4)
        Me.Button_Filter_Apply.Name = "Button_Filter_Apply"
        Me.Button_Filter_Apply.Size = New System.Drawing.Size(60, 20)
        Me.Button_Filter_Apply.TabIndex = 16
        Me.Button_Filter_Apply.Text = "Apply"
        '
        'Button_Filter_ShowAll
        '
        Me.Button_Filter_ShowAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Filter_ShowAll.Location = New System.Drawing.Point(398, 4)
        Me.Button_Filter_ShowAll.Name = "Button_Filter_ShowAll"
        Me.Button_Filter_ShowAll.Size = New System.Drawing.Size(60, 20)
        Me.Button_Filter_ShowAll.TabIndex = 2
        Me.Button_Filter_ShowAll.Text = "Show All"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_View_Refresh})
        Me.MenuItem2.Text = "&View"
        '
        'MenuItem_Edit_Delete
        '
        Me.MenuItem_Edit_Delete.Index = 0
        Me.MenuItem_Edit_Delete.Text = "&Delete"
        '
        'MySavedQuotes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 545)
        Me.Controls.Add(Me.Label_Filter)
        Me.Controls.Add(Me.Button_Filter_ShowAll)
        Me.Controls.Add(Me.Button_Filter_Apply)
        Me.Controls.Add(Me.TextBox_Filter)
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "MySavedQuotes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WelneTra - My Saved Quotes"
        CType(Me.Table_Quote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_Image, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_Help, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Table_Contact, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox_Proposal.ResumeLayout(False)
        Me.GroupBox_Proposal.PerformLayout()
        CType(Me.PictureBox_Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel_ContactInformation.ResumeLayout(False)
        Me.Panel_ContactInformation.PerformLayout()
        CType(Me.PictureBox_ContactInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.Table_Benefit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_SelectedBenefits.ResumeLayout(False)
        Me.Panel_SelectedBenefits.PerformLayout()
        CType(Me.PictureBox_SelectedBenefits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Friend WithEvents Table_Quote As XPTable.Models.Table
    Friend WithEvents ColumnModel_Quote As XPTable.Models.ColumnModel
    Friend WithEvents ContextMenu_Quote As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem_Quote_ContextMenu_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Quote_ContextMenu_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents TableModel_Quote As XPTable.Models.TableModel
    Friend WithEvents Table_Benefit As XPTable.Models.Table

    Friend WithEvents MenuItem_Quote_ContextMenu_Refresh As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem_File As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Quote_ContextMenu_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Quote_ContextMenu_Separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Quote_ContextMenu_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageColumn_Default As XPTable.Models.ImageColumn
    Friend WithEvents MenuItem_Quote_ContextMenu_SaveAsDefault As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_SaveAsDefault As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox_Filter As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButton_Filter As System.Windows.Forms.ToolBarButton
    Friend WithEvents Button_Filter_Apply As System.Windows.Forms.Button
    Friend WithEvents Button_Filter_ShowAll As System.Windows.Forms.Button
    Friend WithEvents Label_Filter As System.Windows.Forms.Label
    Friend WithEvents TextBox_Selected_Cover As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Selected_Quote As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_Proposal As System.Windows.Forms.GroupBox
    Friend WithEvents Label_QuoteType As System.Windows.Forms.Label
    Friend WithEvents Label_CoverLetter As System.Windows.Forms.Label
    Friend WithEvents Label_Documents As System.Windows.Forms.Label
    Friend WithEvents ListBox_Forms As System.Windows.Forms.ListBox
    Friend WithEvents MenuItem_File_Open As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton_Separator0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Separator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Separator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem_View_Refresh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_PrintPreview As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Quote_ContextMenu_Open As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Quote_ContextMenu_PrintPreview As System.Windows.Forms.MenuItem
    Friend WithEvents TextColumn_BQ_DrCopay As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_RateGuarantee As XPTable.Models.TextColumn
    Friend WithEvents TextColumn_BQ_RxBenefit As XPTable.Models.TextColumn
    Friend WithEvents MenuItem_Edit_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

    Friend WithEvents TextColumn_BQ_PPONetwork As XPTable.Models.TextColumn
End Class
