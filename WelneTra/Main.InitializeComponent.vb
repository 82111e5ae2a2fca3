Option Strict On
Option Explicit On

#Region " IMPORTS "

#End Region

Partial Public Class Main
	Inherits System.Windows.Forms.Form

#Region " WINDOWS FORM DESIGNER "

	'REQUIRED BY THE WINDOWS FORM DESIGNER
	'IT CAN BE MODIFIED USING THE WINDOWS FORM DESIGNER.  
	'DO NOT MODIFY IT USING THE CODE EDITOR.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
		Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
		Me.MenuItem_File = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_New = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Open = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_OpenDefault = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Close = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Separator1 = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Save = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_SaveAs = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_SaveAsDefault = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Separator2 = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_PrintPreview = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Print = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_MRUSeparator = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_MRU1 = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_MRU2 = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_MRU3 = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_MRU4 = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Separator3 = New System.Windows.Forms.MenuItem
		Me.MenuItem_File_Exit = New System.Windows.Forms.MenuItem
		Me.MenuItem_Edit = New System.Windows.Forms.MenuItem
		Me.MenuItem_Edit_Quote = New System.Windows.Forms.MenuItem
		Me.MenuItem_View = New System.Windows.Forms.MenuItem
		Me.MenuItem_View_Quote = New System.Windows.Forms.MenuItem
		Me.MenuItem_View_Matrix = New System.Windows.Forms.MenuItem
		Me.MenuItem_View_Proposal = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_DocumentLibrary = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Separator1 = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_HSA_SmartTool = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Separator2 = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_MyCoverLetters = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_MySavedQuotes = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Separator3 = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Email = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Separator4 = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_AgentRegistration = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Separator5 = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Options = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Options_PromptToSaveQuote = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Options_Separator1 = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Options_Separator2 = New System.Windows.Forms.MenuItem
		Me.MenuItem_Tools_Options_CheckForUpdates = New System.Windows.Forms.MenuItem
		Me.MenuItem_Help = New System.Windows.Forms.MenuItem
		Me.MenuItem_Help_UserGuide = New System.Windows.Forms.MenuItem
		Me.MenuItem_Help_TroubleshootingGuide = New System.Windows.Forms.MenuItem
		Me.MenuItem_Help_Separator1 = New System.Windows.Forms.MenuItem
		Me.MenuItem_Help_CheckForUpdates = New System.Windows.Forms.MenuItem
		Me.MenuItem_Help_Separator2 = New System.Windows.Forms.MenuItem
		Me.MenuItem_Help_AboutWelneTra = New System.Windows.Forms.MenuItem
		Me.StatusBar = New System.Windows.Forms.StatusBar
		Me.StatusBarPanel_Image = New System.Windows.Forms.StatusBarPanel
		Me.StatusBarPanel_Help = New System.Windows.Forms.StatusBarPanel
		Me.ColumnModel_Quote = New XPTable.Models.ColumnModel
		Me.TextColumn_Quote_Description = New XPTable.Models.TextColumn
		Me.TextColumn_Quote_Primary = New XPTable.Models.TextColumn
		Me.TextColumn_Quote_Spouse = New XPTable.Models.TextColumn
		Me.TextColumn_Quote_Dependents = New XPTable.Models.TextColumn
		Me.TextColumn_Quote_Total = New XPTable.Models.TextColumn
		Me.TableModel_Quote = New XPTable.Models.TableModel
		Me.ColumnModel_Matrix = New XPTable.Models.ColumnModel
		Me.ContextMenu_Matrix = New System.Windows.Forms.ContextMenu
		Me.ContextMenu_Matrix_SelectAll = New System.Windows.Forms.MenuItem
		Me.ContextMenu_Matrix_SelectNone = New System.Windows.Forms.MenuItem
		Me.ContextMenu_Matrix_Separator1 = New System.Windows.Forms.MenuItem
		Me.ContextMenu_Matrix_Refresh = New System.Windows.Forms.MenuItem
		Me.TableModel_Matrix = New XPTable.Models.TableModel
		Me.ColumnModel_PO_Documents = New XPTable.Models.ColumnModel
		Me.CheckBoxColumn_PO_Column = New XPTable.Models.CheckBoxColumn
		Me.TableModel_PO_Documents = New XPTable.Models.TableModel
		Me.ImageList_16x16 = New System.Windows.Forms.ImageList(Me.components)
		Me.Panel_Workspace_Inactive = New System.Windows.Forms.Panel
		Me.Panel_Workspace_Active = New System.Windows.Forms.Panel
		Me.GroupBox_MS_Benefits = New System.Windows.Forms.GroupBox
		Me.ComboBox_MS_MAM = New System.Windows.Forms.ComboBox
		Me.ComboBox_MS_MIL = New System.Windows.Forms.ComboBox
		Me.Label_MS_MIL = New System.Windows.Forms.Label
		Me.Label_MS_MAM = New System.Windows.Forms.Label
		Me.ComboBox_MS_DSM = New System.Windows.Forms.ComboBox
		Me.ComboBox_MS_DAN = New System.Windows.Forms.ComboBox
		Me.Label_MS_DSM = New System.Windows.Forms.Label
		Me.Label_MS_DAN = New System.Windows.Forms.Label
		Me.ComboBox_MS_CIM = New System.Windows.Forms.ComboBox
		Me.Label_MS_CIM = New System.Windows.Forms.Label
		Me.Panel_NetworkInfo = New System.Windows.Forms.Panel
		Me.Label_NetworkName = New System.Windows.Forms.Label
		Me.LinkLabel_NetworkURL = New System.Windows.Forms.LinkLabel
		Me.Label_NetworkLabel = New System.Windows.Forms.Label
		Me.Label_NetworkURL = New System.Windows.Forms.Label
		Me.Panel_DepRateUp = New System.Windows.Forms.Panel
		Me.Button_BQ_DepRateUp_Close = New System.Windows.Forms.Button
		Me.TextBox_BQ_DepRateUp10 = New System.Windows.Forms.TextBox
		Me.TextBox_BQ_DepRateUp9 = New System.Windows.Forms.TextBox
		Me.TextBox_BQ_DepRateUp8 = New System.Windows.Forms.TextBox
		Me.TextBox_BQ_DepRateUp7 = New System.Windows.Forms.TextBox
		Me.TextBox_BQ_DepRateUp6 = New System.Windows.Forms.TextBox
		Me.Label_BQ_DepRateUp10n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp10p = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp9n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp9p = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp8n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp8p = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp7n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp7p = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp6n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp6p = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp5n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp5p = New System.Windows.Forms.Label
		Me.TextBox_BQ_DepRateUp5 = New System.Windows.Forms.TextBox
		Me.Label_BQ_DepRateUp4n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp4p = New System.Windows.Forms.Label
		Me.TextBox_BQ_DepRateUp4 = New System.Windows.Forms.TextBox
		Me.Label_BQ_DepRateUp3n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp3p = New System.Windows.Forms.Label
		Me.TextBox_BQ_DepRateUp3 = New System.Windows.Forms.TextBox
		Me.Label_BQ_DepRateUp2n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp2p = New System.Windows.Forms.Label
		Me.TextBox_BQ_DepRateUp2 = New System.Windows.Forms.TextBox
		Me.Label_BQ_DepRateUp1n = New System.Windows.Forms.Label
		Me.Label_BQ_DepRateUp1p = New System.Windows.Forms.Label
		Me.TextBox_BQ_DepRateUp1 = New System.Windows.Forms.TextBox
		Me.GroupBox_CO_Benefits = New System.Windows.Forms.GroupBox
		Me.ComboBox_CO_HHC = New System.Windows.Forms.ComboBox
		Me.Label_CO_HHC = New System.Windows.Forms.Label
		Me.GroupBox_GA_Benefits = New System.Windows.Forms.GroupBox
		Me.ComboBox_GA_MOB = New System.Windows.Forms.ComboBox
		Me.Label_GA_MOB = New System.Windows.Forms.Label
		Me.ComboBox_GA_BMM = New System.Windows.Forms.ComboBox
		Me.ComboBox_GA_MDB = New System.Windows.Forms.ComboBox
		Me.Label_GA_MDB = New System.Windows.Forms.Label
		Me.ComboBox_GA_HHT = New System.Windows.Forms.ComboBox
		Me.ComboBox_GA_BMT = New System.Windows.Forms.ComboBox
		Me.Label_GA_HHT = New System.Windows.Forms.Label
		Me.Label_GA_BMT = New System.Windows.Forms.Label
		Me.Label_GA_BMM = New System.Windows.Forms.Label
		Me.GroupBox_TX_Benefits = New System.Windows.Forms.GroupBox
		Me.ComboBox_TX_SMB = New System.Windows.Forms.ComboBox
		Me.Label_TX_SMB = New System.Windows.Forms.Label
		Me.CheckBox_PD_Lock = New System.Windows.Forms.CheckBox
		Me.ImageList_14x14 = New System.Windows.Forms.ImageList(Me.components)
		Me.GroupBox_OptionalBenefits = New System.Windows.Forms.GroupBox
		Me.ComboBox_OB_RxBenefit = New System.Windows.Forms.ComboBox
		Me.Label_OB_RxBenefit = New System.Windows.Forms.Label
		Me.ComboBox_OB_Maternity = New System.Windows.Forms.ComboBox
		Me.ComboBox_OB_RateGuarantee = New System.Windows.Forms.ComboBox
		Me.ComboBox_OB_SupplementalAccident = New System.Windows.Forms.ComboBox
		Me.ComboBox_OB_DrCopay = New System.Windows.Forms.ComboBox
		Me.Label_OB_DrCopay = New System.Windows.Forms.Label
		Me.Label_OB_RateGuarantee = New System.Windows.Forms.Label
		Me.Label_OB_LifeInsurance = New System.Windows.Forms.Label
		Me.ComboBox_OB_LifeInsurance = New System.Windows.Forms.ComboBox
		Me.Label_OB_Maternity = New System.Windows.Forms.Label
		Me.Label_OB_SupplementalAccident = New System.Windows.Forms.Label
		Me.GroupBox_PlanDetails = New System.Windows.Forms.GroupBox
		Me.ComboBox_PD_PPO = New System.Windows.Forms.ComboBox
		Me.ComboBox_PD_Association = New System.Windows.Forms.ComboBox
		Me.Label_PD_Association = New System.Windows.Forms.Label
		Me.Button_PD_Plan = New System.Windows.Forms.Button
		Me.Label_PD_LifetimeMaximum = New System.Windows.Forms.Label
		Me.ComboBox_PD_LifetimeMaximum = New System.Windows.Forms.ComboBox
		Me.ComboBox_PD_MM_Coinsurance = New System.Windows.Forms.ComboBox
		Me.Label_PD_Deductible = New System.Windows.Forms.Label
		Me.ComboBox_PD_MM_Deductible = New System.Windows.Forms.ComboBox
		Me.ComboBox_PD_Plan = New System.Windows.Forms.ComboBox
		Me.Label_PD_Network = New System.Windows.Forms.Label
		Me.Button_PD_SmartTool = New System.Windows.Forms.Button
		Me.ComboBox_PD_HSA_DeductibleCoinsurance = New System.Windows.Forms.ComboBox
		Me.Button_PD_NetworkInfo = New System.Windows.Forms.Button
		Me.TabControl_BQCQ = New System.Windows.Forms.TabControl
		Me.TabPage_BQCQ_BasicQuote = New System.Windows.Forms.TabPage
		Me.GroupBox_BQCQ_Dependents = New System.Windows.Forms.GroupBox
		Me.Button_BQ_DepRateUp_Open = New System.Windows.Forms.Button
		Me.TextBox_BQ_DepCnt = New System.Windows.Forms.TextBox
		Me.GroupBox_BQ = New System.Windows.Forms.GroupBox
		Me.TextBox_BQ_SpsAge = New System.Windows.Forms.TextBox
		Me.TextBox_BQ_AppAge = New System.Windows.Forms.TextBox
		Me.ComboBox_BQ_SpsSex = New System.Windows.Forms.ComboBox
		Me.Label_BQ_Gender = New System.Windows.Forms.Label
		Me.ComboBox_BQ_AppSex = New System.Windows.Forms.ComboBox
		Me.Label_BQ_Age = New System.Windows.Forms.Label
		Me.Label_BQ_SpsSex = New System.Windows.Forms.Label
		Me.Label_BQ_AppSex = New System.Windows.Forms.Label
		Me.DateTimePicker_BQ_AppDob = New System.Windows.Forms.DateTimePicker
		Me.TextBox_BQ_AppRateUp = New System.Windows.Forms.TextBox
		Me.TextBox_BQ_SpsRateUp = New System.Windows.Forms.TextBox
		Me.ComboBox_BQ_SpsType = New System.Windows.Forms.ComboBox
		Me.ComboBox_BQ_AppType = New System.Windows.Forms.ComboBox
		Me.Label_BQ_Type = New System.Windows.Forms.Label
		Me.DateTimePicker_BQ_SpsDob = New System.Windows.Forms.DateTimePicker
		Me.Label_BQ_DateOfBirth = New System.Windows.Forms.Label
		Me.Label_BQ_SpsRateUp = New System.Windows.Forms.Label
		Me.Label_BQ_AppRateUp = New System.Windows.Forms.Label
		Me.Label_BQ_RateUp = New System.Windows.Forms.Label
		Me.ComboBox_BQ_SpsTob = New System.Windows.Forms.ComboBox
		Me.ComboBox_BQ_AppTob = New System.Windows.Forms.ComboBox
		Me.Label_BQ_Tobacco = New System.Windows.Forms.Label
		Me.TabPage_BQCQ_ChildQuote = New System.Windows.Forms.TabPage
		Me.GroupBox_CQ = New System.Windows.Forms.GroupBox
		Me.ComboBox_CQ_DepSex = New System.Windows.Forms.ComboBox
		Me.Label_CQ_DepRateUp = New System.Windows.Forms.Label
		Me.Label_CQ_DepSex = New System.Windows.Forms.Label
		Me.TextBox_CQ_DepRateUp = New System.Windows.Forms.TextBox
		Me.ComboBox_CQ_DepType = New System.Windows.Forms.ComboBox
		Me.Label_CQ_DepRateUpP = New System.Windows.Forms.Label
		Me.ComboBox_CQ_DepTob = New System.Windows.Forms.ComboBox
		Me.TabControl_QMA = New System.Windows.Forms.TabControl
		Me.TabPage_QMA_Quote = New System.Windows.Forms.TabPage
		Me.Table_Quote = New XPTable.Models.Table
		Me.TabPage_QMA_Matrix = New System.Windows.Forms.TabPage
		Me.Table_Matrix = New XPTable.Models.Table
		Me.TabPage_QMA_Applicant = New System.Windows.Forms.TabPage
		Me.GroupBox_PO = New System.Windows.Forms.GroupBox
		Me.Button_PO_PreviewProposal = New System.Windows.Forms.Button
		Me.Button_PO_RestoreDefault = New System.Windows.Forms.Button
		Me.Button_PO_SaveProposal = New System.Windows.Forms.Button
		Me.GroupBox_PO_Cover = New System.Windows.Forms.GroupBox
		Me.TextBox_Cover2 = New System.Windows.Forms.TextBox
		Me.Button_Cover2 = New System.Windows.Forms.Button
		Me.RadioButton_Cover3 = New System.Windows.Forms.RadioButton
		Me.RadioButton_Cover2 = New System.Windows.Forms.RadioButton
		Me.RadioButton_Cover1 = New System.Windows.Forms.RadioButton
		Me.GroupBox_PO_Quote = New System.Windows.Forms.GroupBox
		Me.RadioButton_Quote1 = New System.Windows.Forms.RadioButton
		Me.RadioButton_Quote2 = New System.Windows.Forms.RadioButton
		Me.RadioButton_Quote3 = New System.Windows.Forms.RadioButton
		Me.Button_PO_SaveAsDefault = New System.Windows.Forms.Button
		Me.TextBox_PO_Instructions = New System.Windows.Forms.TextBox
		Me.GroupBox_CI = New System.Windows.Forms.GroupBox
		Me.TextBox_CI_Phone_C = New System.Windows.Forms.TextBox
		Me.TextBox_CI_Phone_A = New System.Windows.Forms.TextBox
		Me.TextBox_CI_Phone_B = New System.Windows.Forms.TextBox
		Me.Label_CI_Dash = New System.Windows.Forms.Label
		Me.Label_CI_Phone = New System.Windows.Forms.Label
		Me.Label_CI_LastName = New System.Windows.Forms.Label
		Me.Label_CI_MiddleInitial = New System.Windows.Forms.Label
		Me.Label_CI_Email = New System.Windows.Forms.Label
		Me.TextBox_CI_MiddleInitial = New System.Windows.Forms.TextBox
		Me.Label_CI_Address = New System.Windows.Forms.Label
		Me.TextBox_CI_Zip = New System.Windows.Forms.TextBox
		Me.Label_CI_State = New System.Windows.Forms.Label
		Me.TextBox_CI_LastName = New System.Windows.Forms.TextBox
		Me.Label_CI_FirstName = New System.Windows.Forms.Label
		Me.Label_CI_City = New System.Windows.Forms.Label
		Me.TextBox_CI_FirstName = New System.Windows.Forms.TextBox
		Me.TextBox_CI_State = New System.Windows.Forms.TextBox
		Me.Label_CI_Zip = New System.Windows.Forms.Label
		Me.TextBox_CI_Address2 = New System.Windows.Forms.TextBox
		Me.TextBox_CI_City = New System.Windows.Forms.TextBox
		Me.Label_CI_Salutation = New System.Windows.Forms.Label
		Me.TextBox_CI_Address1 = New System.Windows.Forms.TextBox
		Me.TextBox_CI_Email = New System.Windows.Forms.TextBox
		Me.ComboBox_CI_Salutation = New System.Windows.Forms.ComboBox
		Me.GroupBox_ZipState = New System.Windows.Forms.GroupBox
		Me.Label_State = New System.Windows.Forms.Label
		Me.Label_EffectiveDate = New System.Windows.Forms.Label
		Me.TextBox_Zip = New System.Windows.Forms.TextBox
		Me.Label_Zip = New System.Windows.Forms.Label
		Me.TextBox_State = New System.Windows.Forms.TextBox
		Me.ComboBox_EffectiveDate = New System.Windows.Forms.ComboBox
		Me.Label_State_Description = New System.Windows.Forms.Label
		Me.ContextMenu_DragDrop = New System.Windows.Forms.ContextMenu
		Me.ContextMenu_DragDrop_Open = New System.Windows.Forms.MenuItem
		Me.ContextMenu_DragDrop_Copy = New System.Windows.Forms.MenuItem
		Me.ContextMenu_DragDrop_Separator1 = New System.Windows.Forms.MenuItem
		Me.ContextMenu_DragDrop_Cancel = New System.Windows.Forms.MenuItem
		Me.ToolBar = New System.Windows.Forms.ToolBar
		Me.ToolBarButton_Separator0 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_New = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Open = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_OpenDefault = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Save = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_SaveAsDefault = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Separator1 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Print = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_PrintPreview = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Separator2 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_Email = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_MySavedQuotes = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton_DocumentLibrary = New System.Windows.Forms.ToolBarButton
		Me.Button_Close = New System.Windows.Forms.Button
		Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.Button_Edit_Quote = New System.Windows.Forms.Button
		Me.Timer_NetworkProperties = New System.Windows.Forms.Timer(Me.components)
		Me.ComboBox_IMO_Override = New System.Windows.Forms.ComboBox
		Me.Label_IMO_Override = New System.Windows.Forms.Label
		Me.WebBrowser = New System.Windows.Forms.WebBrowser
		Me.Panel_Workspace_PDFViewer = New System.Windows.Forms.Panel
		CType(Me.StatusBarPanel_Image, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.StatusBarPanel_Help, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel_Workspace_Active.SuspendLayout()
		Me.GroupBox_MS_Benefits.SuspendLayout()
		Me.Panel_NetworkInfo.SuspendLayout()
		Me.Panel_DepRateUp.SuspendLayout()
		Me.GroupBox_CO_Benefits.SuspendLayout()
		Me.GroupBox_GA_Benefits.SuspendLayout()
		Me.GroupBox_TX_Benefits.SuspendLayout()
		Me.GroupBox_OptionalBenefits.SuspendLayout()
		Me.GroupBox_PlanDetails.SuspendLayout()
		Me.TabControl_BQCQ.SuspendLayout()
		Me.TabPage_BQCQ_BasicQuote.SuspendLayout()
		Me.GroupBox_BQCQ_Dependents.SuspendLayout()
		Me.GroupBox_BQ.SuspendLayout()
		Me.TabPage_BQCQ_ChildQuote.SuspendLayout()
		Me.GroupBox_CQ.SuspendLayout()
		Me.TabControl_QMA.SuspendLayout()
		Me.TabPage_QMA_Quote.SuspendLayout()
		CType(Me.Table_Quote, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage_QMA_Matrix.SuspendLayout()
		CType(Me.Table_Matrix, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage_QMA_Applicant.SuspendLayout()
		Me.GroupBox_PO.SuspendLayout()
		Me.GroupBox_PO_Cover.SuspendLayout()
		Me.GroupBox_PO_Quote.SuspendLayout()
		Me.GroupBox_CI.SuspendLayout()
		Me.GroupBox_ZipState.SuspendLayout()
		Me.Panel_Workspace_PDFViewer.SuspendLayout()
		Me.SuspendLayout()
		'
		'MainMenu
		'
		Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File, Me.MenuItem_Edit, Me.MenuItem_View, Me.MenuItem_Tools, Me.MenuItem_Help})
		'
		'MenuItem_File
		'
		Me.MenuItem_File.Index = 0
		Me.MenuItem_File.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File_New, Me.MenuItem_File_Open, Me.MenuItem_File_OpenDefault, Me.MenuItem_File_Close, Me.MenuItem_File_Separator1, Me.MenuItem_File_Save, Me.MenuItem_File_SaveAs, Me.MenuItem_File_SaveAsDefault, Me.MenuItem_File_Separator2, Me.MenuItem_File_PrintPreview, Me.MenuItem_File_Print, Me.MenuItem_File_MRUSeparator, Me.MenuItem_File_MRU1, Me.MenuItem_File_MRU2, Me.MenuItem_File_MRU3, Me.MenuItem_File_MRU4, Me.MenuItem_File_Separator3, Me.MenuItem_File_Exit})
		Me.MenuItem_File.Text = "&File"
		'
		'MenuItem_File_New
		'
		Me.MenuItem_File_New.Index = 0
		Me.MenuItem_File_New.Text = "&New/Clear"
		'
		'MenuItem_File_Open
		'
		Me.MenuItem_File_Open.Index = 1
		Me.MenuItem_File_Open.Shortcut = System.Windows.Forms.Shortcut.CtrlO
		Me.MenuItem_File_Open.Text = "&Open..."
		'
		'MenuItem_File_OpenDefault
		'
		Me.MenuItem_File_OpenDefault.Enabled = False
		Me.MenuItem_File_OpenDefault.Index = 2
		Me.MenuItem_File_OpenDefault.Text = "Open Default &Quote"
		'
		'MenuItem_File_Close
		'
		Me.MenuItem_File_Close.Enabled = False
		Me.MenuItem_File_Close.Index = 3
		Me.MenuItem_File_Close.Text = "&Close"
		'
		'MenuItem_File_Separator1
		'
		Me.MenuItem_File_Separator1.Index = 4
		Me.MenuItem_File_Separator1.Text = "-"
		'
		'MenuItem_File_Save
		'
		Me.MenuItem_File_Save.Enabled = False
		Me.MenuItem_File_Save.Index = 5
		Me.MenuItem_File_Save.Shortcut = System.Windows.Forms.Shortcut.CtrlS
		Me.MenuItem_File_Save.Text = "&Save"
		'
		'MenuItem_File_SaveAs
		'
		Me.MenuItem_File_SaveAs.Enabled = False
		Me.MenuItem_File_SaveAs.Index = 6
		Me.MenuItem_File_SaveAs.Text = "S&ave As..."
		'
		'MenuItem_File_SaveAsDefault
		'
		Me.MenuItem_File_SaveAsDefault.Enabled = False
		Me.MenuItem_File_SaveAsDefault.Index = 7
		Me.MenuItem_File_SaveAsDefault.Text = "Save As &Default Quote"
		'
		'MenuItem_File_Separator2
		'
		Me.MenuItem_File_Separator2.Index = 8
		Me.MenuItem_File_Separator2.Text = "-"
		'
		'MenuItem_File_PrintPreview
		'
		Me.MenuItem_File_PrintPreview.Enabled = False
		Me.MenuItem_File_PrintPreview.Index = 9
		Me.MenuItem_File_PrintPreview.Text = "Print Pre&view"
		'
		'MenuItem_File_Print
		'
		Me.MenuItem_File_Print.Enabled = False
		Me.MenuItem_File_Print.Index = 10
		Me.MenuItem_File_Print.Shortcut = System.Windows.Forms.Shortcut.CtrlP
		Me.MenuItem_File_Print.Text = "&Print..."
		Me.MenuItem_File_Print.Visible = False
		'
		'MenuItem_File_MRUSeparator
		'
		Me.MenuItem_File_MRUSeparator.Index = 11
		Me.MenuItem_File_MRUSeparator.Text = "-"
		Me.MenuItem_File_MRUSeparator.Visible = False
		'
		'MenuItem_File_MRU1
		'
		Me.MenuItem_File_MRU1.Index = 12
		Me.MenuItem_File_MRU1.Text = ""
		Me.MenuItem_File_MRU1.Visible = False
		'
		'MenuItem_File_MRU2
		'
		Me.MenuItem_File_MRU2.Index = 13
		Me.MenuItem_File_MRU2.Text = ""
		Me.MenuItem_File_MRU2.Visible = False
		'
		'MenuItem_File_MRU3
		'
		Me.MenuItem_File_MRU3.Index = 14
		Me.MenuItem_File_MRU3.Text = ""
		Me.MenuItem_File_MRU3.Visible = False
		'
		'MenuItem_File_MRU4
		'
		Me.MenuItem_File_MRU4.Index = 15
		Me.MenuItem_File_MRU4.Text = ""
		Me.MenuItem_File_MRU4.Visible = False
		'
		'MenuItem_File_Separator3
		'
		Me.MenuItem_File_Separator3.Index = 16
		Me.MenuItem_File_Separator3.Text = "-"
		'
		'MenuItem_File_Exit
		'
		Me.MenuItem_File_Exit.Index = 17
		Me.MenuItem_File_Exit.Text = "E&xit"
		'
		'MenuItem_Edit
		'
		Me.MenuItem_Edit.Index = 1
		Me.MenuItem_Edit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Edit_Quote})
		Me.MenuItem_Edit.Text = "&Edit"
		'
		'MenuItem_Edit_Quote
		'
		Me.MenuItem_Edit_Quote.Enabled = False
		Me.MenuItem_Edit_Quote.Index = 0
		Me.MenuItem_Edit_Quote.Text = "&Quote"
		'
		'MenuItem_View
		'
		Me.MenuItem_View.Index = 2
		Me.MenuItem_View.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_View_Quote, Me.MenuItem_View_Matrix, Me.MenuItem_View_Proposal})
		Me.MenuItem_View.Text = "&View"
		'
		'MenuItem_View_Quote
		'
		Me.MenuItem_View_Quote.Index = 0
		Me.MenuItem_View_Quote.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
		Me.MenuItem_View_Quote.Text = "&Single Plan"
		'
		'MenuItem_View_Matrix
		'
		Me.MenuItem_View_Matrix.Index = 1
		Me.MenuItem_View_Matrix.Shortcut = System.Windows.Forms.Shortcut.CtrlM
		Me.MenuItem_View_Matrix.Text = "&All Plans"
		'
		'MenuItem_View_Proposal
		'
		Me.MenuItem_View_Proposal.Index = 2
		Me.MenuItem_View_Proposal.Shortcut = System.Windows.Forms.Shortcut.CtrlA
		Me.MenuItem_View_Proposal.Text = "&Proposal"
		'
		'MenuItem_Tools
		'
		Me.MenuItem_Tools.Index = 3
		Me.MenuItem_Tools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Tools_DocumentLibrary, Me.MenuItem_Tools_Separator1, Me.MenuItem_Tools_HSA_SmartTool, Me.MenuItem_Tools_Separator2, Me.MenuItem_Tools_MyCoverLetters, Me.MenuItem_Tools_MySavedQuotes, Me.MenuItem_Tools_Separator3, Me.MenuItem_Tools_Email, Me.MenuItem_Tools_Separator4, Me.MenuItem_Tools_AgentRegistration, Me.MenuItem_Tools_Separator5, Me.MenuItem_Tools_Options})
		Me.MenuItem_Tools.Text = "&Tools"
		'
		'MenuItem_Tools_DocumentLibrary
		'
		Me.MenuItem_Tools_DocumentLibrary.Index = 0
		Me.MenuItem_Tools_DocumentLibrary.Text = "&Document Library"
		'
		'MenuItem_Tools_Separator1
		'
		Me.MenuItem_Tools_Separator1.Index = 1
		Me.MenuItem_Tools_Separator1.Text = "-"
		Me.MenuItem_Tools_Separator1.Visible = False
		'
		'MenuItem_Tools_HSA_SmartTool
		'
		Me.MenuItem_Tools_HSA_SmartTool.Index = 2
		Me.MenuItem_Tools_HSA_SmartTool.Text = "HSA SmartTool"
		Me.MenuItem_Tools_HSA_SmartTool.Visible = False
		'
		'MenuItem_Tools_Separator2
		'
		Me.MenuItem_Tools_Separator2.Index = 3
		Me.MenuItem_Tools_Separator2.Text = "-"
		'
		'MenuItem_Tools_MyCoverLetters
		'
		Me.MenuItem_Tools_MyCoverLetters.Index = 4
		Me.MenuItem_Tools_MyCoverLetters.Text = "My Cover &Letters"
		'
		'MenuItem_Tools_MySavedQuotes
		'
		Me.MenuItem_Tools_MySavedQuotes.Index = 5
		Me.MenuItem_Tools_MySavedQuotes.Text = "My Saved &Quotes"
		'
		'MenuItem_Tools_Separator3
		'
		Me.MenuItem_Tools_Separator3.Index = 6
		Me.MenuItem_Tools_Separator3.Text = "-"
		Me.MenuItem_Tools_Separator3.Visible = False
		'
		'MenuItem_Tools_Email
		'
		Me.MenuItem_Tools_Email.Index = 7
		Me.MenuItem_Tools_Email.Text = "Send &E-mail"
		Me.MenuItem_Tools_Email.Visible = False
		'
		'MenuItem_Tools_Separator4
		'
		Me.MenuItem_Tools_Separator4.Index = 8
		Me.MenuItem_Tools_Separator4.Text = "-"
		'
		'MenuItem_Tools_AgentRegistration
		'
		Me.MenuItem_Tools_AgentRegistration.Index = 9
		Me.MenuItem_Tools_AgentRegistration.Text = "&Registration"
		'
		'MenuItem_Tools_Separator5
		'
		Me.MenuItem_Tools_Separator5.Index = 10
		Me.MenuItem_Tools_Separator5.Text = "-"
		'
		'MenuItem_Tools_Options
		'
		Me.MenuItem_Tools_Options.Index = 11
		Me.MenuItem_Tools_Options.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Tools_Options_PromptToSaveQuote, Me.MenuItem_Tools_Options_Separator1, Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice, Me.MenuItem_Tools_Options_Separator2, Me.MenuItem_Tools_Options_CheckForUpdates})
		Me.MenuItem_Tools_Options.Text = "&Options"
		'
		'MenuItem_Tools_Options_PromptToSaveQuote
		'
		Me.MenuItem_Tools_Options_PromptToSaveQuote.Checked = True
		Me.MenuItem_Tools_Options_PromptToSaveQuote.Index = 0
		Me.MenuItem_Tools_Options_PromptToSaveQuote.Text = "Prompt to Save Quote"
		'
		'MenuItem_Tools_Options_Separator1
		'
		Me.MenuItem_Tools_Options_Separator1.Index = 1
		Me.MenuItem_Tools_Options_Separator1.Text = "-"
		Me.MenuItem_Tools_Options_Separator1.Visible = False
		'
		'MenuItem_Tools_Options_ShowTheEffectiveDateNotice
		'
		Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Checked = True
		Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Index = 2
		Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Text = "Show Effective Date Notice"
		Me.MenuItem_Tools_Options_ShowTheEffectiveDateNotice.Visible = False
		'
		'MenuItem_Tools_Options_Separator2
		'
		Me.MenuItem_Tools_Options_Separator2.Index = 3
		Me.MenuItem_Tools_Options_Separator2.Text = "-"
		Me.MenuItem_Tools_Options_Separator2.Visible = False
		'
		'MenuItem_Tools_Options_CheckForUpdates
		'
		Me.MenuItem_Tools_Options_CheckForUpdates.Checked = True
		Me.MenuItem_Tools_Options_CheckForUpdates.Index = 4
		Me.MenuItem_Tools_Options_CheckForUpdates.Text = "On Startup, Check for Updates"
		'
		'MenuItem_Help
		'
		Me.MenuItem_Help.Index = 4
		Me.MenuItem_Help.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Help_UserGuide, Me.MenuItem_Help_TroubleshootingGuide, Me.MenuItem_Help_Separator1, Me.MenuItem_Help_CheckForUpdates, Me.MenuItem_Help_Separator2, Me.MenuItem_Help_AboutWelneTra})
		Me.MenuItem_Help.Text = "&Help"
		'
		'MenuItem_Help_UserGuide
		'
		Me.MenuItem_Help_UserGuide.Index = 0
		Me.MenuItem_Help_UserGuide.Text = "&User Guide"
		Me.MenuItem_Help_UserGuide.Visible = False
		'
		'MenuItem_Help_TroubleshootingGuide
		'
		Me.MenuItem_Help_TroubleshootingGuide.Index = 1
		Me.MenuItem_Help_TroubleshootingGuide.Text = "&Troubleshooting Guide"
		Me.MenuItem_Help_TroubleshootingGuide.Visible = False
		'
		'MenuItem_Help_Separator1
		'
		Me.MenuItem_Help_Separator1.Index = 2
		Me.MenuItem_Help_Separator1.Text = "-"
		Me.MenuItem_Help_Separator1.Visible = False
		'
		'MenuItem_Help_CheckForUpdates
		'
		Me.MenuItem_Help_CheckForUpdates.Index = 3
		Me.MenuItem_Help_CheckForUpdates.Text = "Check for &Updates"
		'
		'MenuItem_Help_Separator2
		'
		Me.MenuItem_Help_Separator2.Index = 4
		Me.MenuItem_Help_Separator2.Text = "-"
		'
		'MenuItem_Help_AboutWelneTra
		'
		Me.MenuItem_Help_AboutWelneTra.Index = 5
		Me.MenuItem_Help_AboutWelneTra.Shortcut = System.Windows.Forms.Shortcut.F12
		Me.MenuItem_Help_AboutWelneTra.Text = "&About WelneTra"
		'
		'StatusBar
		'
		Me.StatusBar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.StatusBar.Location = New System.Drawing.Point(0, 573)
		Me.StatusBar.Name = "StatusBar"
		Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel_Image, Me.StatusBarPanel_Help})
		Me.StatusBar.ShowPanels = True
		Me.StatusBar.Size = New System.Drawing.Size(792, 22)
		Me.StatusBar.TabIndex = 24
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
		Me.StatusBarPanel_Help.Name = "StatusBarPanel_Help"
		Me.StatusBarPanel_Help.Text = "Ready"
		Me.StatusBarPanel_Help.Width = 774
		'
		'ColumnModel_Quote
		'
		Me.ColumnModel_Quote.Columns.AddRange(New XPTable.Models.Column() {Me.TextColumn_Quote_Description, Me.TextColumn_Quote_Primary, Me.TextColumn_Quote_Spouse, Me.TextColumn_Quote_Dependents, Me.TextColumn_Quote_Total})
		'
		'TextColumn_Quote_Description
		'
		Me.TextColumn_Quote_Description.Editable = False
		Me.TextColumn_Quote_Description.Sortable = False
		Me.TextColumn_Quote_Description.Text = "Premiums"
		Me.TextColumn_Quote_Description.Width = 300
		'
		'TextColumn_Quote_Primary
		'
		Me.TextColumn_Quote_Primary.Alignment = XPTable.Models.ColumnAlignment.Right
		Me.TextColumn_Quote_Primary.Editable = False
		Me.TextColumn_Quote_Primary.Sortable = False
		Me.TextColumn_Quote_Primary.Text = "Primary"
		Me.TextColumn_Quote_Primary.Width = 50
		'
		'TextColumn_Quote_Spouse
		'
		Me.TextColumn_Quote_Spouse.Alignment = XPTable.Models.ColumnAlignment.Right
		Me.TextColumn_Quote_Spouse.Editable = False
		Me.TextColumn_Quote_Spouse.Sortable = False
		Me.TextColumn_Quote_Spouse.Text = "Spouse"
		Me.TextColumn_Quote_Spouse.Width = 50
		'
		'TextColumn_Quote_Dependents
		'
		Me.TextColumn_Quote_Dependents.Alignment = XPTable.Models.ColumnAlignment.Right
		Me.TextColumn_Quote_Dependents.Editable = False
		Me.TextColumn_Quote_Dependents.Sortable = False
		Me.TextColumn_Quote_Dependents.Text = "Dependent(s)"
		Me.TextColumn_Quote_Dependents.Width = 80
		'
		'TextColumn_Quote_Total
		'
		Me.TextColumn_Quote_Total.Alignment = XPTable.Models.ColumnAlignment.Right
		Me.TextColumn_Quote_Total.Editable = False
		Me.TextColumn_Quote_Total.Sortable = False
		Me.TextColumn_Quote_Total.Text = "Total"
		Me.TextColumn_Quote_Total.Width = 55
		'
		'ContextMenu_Matrix
		'
		Me.ContextMenu_Matrix.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ContextMenu_Matrix_SelectAll, Me.ContextMenu_Matrix_SelectNone, Me.ContextMenu_Matrix_Separator1, Me.ContextMenu_Matrix_Refresh})
		'
		'ContextMenu_Matrix_SelectAll
		'
		Me.ContextMenu_Matrix_SelectAll.Index = 0
		Me.ContextMenu_Matrix_SelectAll.Text = "Select All Plans"
		'
		'ContextMenu_Matrix_SelectNone
		'
		Me.ContextMenu_Matrix_SelectNone.Index = 1
		Me.ContextMenu_Matrix_SelectNone.Text = "Deselect All Plans"
		'
		'ContextMenu_Matrix_Separator1
		'
		Me.ContextMenu_Matrix_Separator1.Index = 2
		Me.ContextMenu_Matrix_Separator1.Text = "-"
		'
		'ContextMenu_Matrix_Refresh
		'
		Me.ContextMenu_Matrix_Refresh.Index = 3
		Me.ContextMenu_Matrix_Refresh.Text = "&Refresh"
		'
		'ColumnModel_PO_Documents
		'
		Me.ColumnModel_PO_Documents.Columns.AddRange(New XPTable.Models.Column() {Me.CheckBoxColumn_PO_Column})
		'
		'CheckBoxColumn_PO_Column
		'
		Me.CheckBoxColumn_PO_Column.Text = "3. Documents/Forms (optional)"
		Me.CheckBoxColumn_PO_Column.Width = 288
		'
		'ImageList_16x16
		'
		Me.ImageList_16x16.ImageStream = CType(resources.GetObject("ImageList_16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList_16x16.TransparentColor = System.Drawing.Color.Lime
		Me.ImageList_16x16.Images.SetKeyName(0, "")
		Me.ImageList_16x16.Images.SetKeyName(1, "icon_new.bmp")
		Me.ImageList_16x16.Images.SetKeyName(2, "icon_open.bmp")
		Me.ImageList_16x16.Images.SetKeyName(3, "icon_save.bmp")
		Me.ImageList_16x16.Images.SetKeyName(4, "icon_print.bmp")
		Me.ImageList_16x16.Images.SetKeyName(5, "icon_preview.bmp")
		Me.ImageList_16x16.Images.SetKeyName(6, "icon_email.bmp")
		Me.ImageList_16x16.Images.SetKeyName(7, "icon_documentLibrary.bmp")
		Me.ImageList_16x16.Images.SetKeyName(8, "")
		Me.ImageList_16x16.Images.SetKeyName(9, "zensaNix_Icon2_16x16_lime.png")
		Me.ImageList_16x16.Images.SetKeyName(10, "")
		Me.ImageList_16x16.Images.SetKeyName(11, "icon_open_default.bmp")
		Me.ImageList_16x16.Images.SetKeyName(12, "icon_save_default.bmp")
		Me.ImageList_16x16.Images.SetKeyName(13, "")
		Me.ImageList_16x16.Images.SetKeyName(14, "")
		Me.ImageList_16x16.Images.SetKeyName(15, "")
		Me.ImageList_16x16.Images.SetKeyName(16, "")
		Me.ImageList_16x16.Images.SetKeyName(17, "")
		Me.ImageList_16x16.Images.SetKeyName(18, "")
		'
		'Panel_Workspace_Inactive
		'
		Me.Panel_Workspace_Inactive.AllowDrop = True
		Me.Panel_Workspace_Inactive.BackColor = System.Drawing.SystemColors.AppWorkspace
		Me.Panel_Workspace_Inactive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel_Workspace_Inactive.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel_Workspace_Inactive.Location = New System.Drawing.Point(0, 28)
		Me.Panel_Workspace_Inactive.Name = "Panel_Workspace_Inactive"
		Me.Panel_Workspace_Inactive.Size = New System.Drawing.Size(792, 545)
		Me.Panel_Workspace_Inactive.TabIndex = 0
		Me.Panel_Workspace_Inactive.Tag = ""
		'
		'Panel_Workspace_Active
		'
		Me.Panel_Workspace_Active.AllowDrop = True
		Me.Panel_Workspace_Active.BackColor = System.Drawing.SystemColors.Control
		Me.Panel_Workspace_Active.Controls.Add(Me.Panel_NetworkInfo)
		Me.Panel_Workspace_Active.Controls.Add(Me.Panel_DepRateUp)
		Me.Panel_Workspace_Active.Controls.Add(Me.GroupBox_CO_Benefits)
		Me.Panel_Workspace_Active.Controls.Add(Me.GroupBox_GA_Benefits)
		Me.Panel_Workspace_Active.Controls.Add(Me.GroupBox_MS_Benefits)
		Me.Panel_Workspace_Active.Controls.Add(Me.GroupBox_TX_Benefits)
		Me.Panel_Workspace_Active.Controls.Add(Me.CheckBox_PD_Lock)
		Me.Panel_Workspace_Active.Controls.Add(Me.GroupBox_OptionalBenefits)
		Me.Panel_Workspace_Active.Controls.Add(Me.GroupBox_PlanDetails)
		Me.Panel_Workspace_Active.Controls.Add(Me.TabControl_BQCQ)
		Me.Panel_Workspace_Active.Controls.Add(Me.TabControl_QMA)
		Me.Panel_Workspace_Active.Controls.Add(Me.GroupBox_ZipState)
		Me.Panel_Workspace_Active.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel_Workspace_Active.Location = New System.Drawing.Point(0, 28)
		Me.Panel_Workspace_Active.Name = "Panel_Workspace_Active"
		Me.Panel_Workspace_Active.Size = New System.Drawing.Size(792, 545)
		Me.Panel_Workspace_Active.TabIndex = 25
		Me.Panel_Workspace_Active.Tag = ""
		'
		'GroupBox_MS_Benefits
		'
		Me.GroupBox_MS_Benefits.Controls.Add(Me.ComboBox_MS_MAM)
		Me.GroupBox_MS_Benefits.Controls.Add(Me.ComboBox_MS_MIL)
		Me.GroupBox_MS_Benefits.Controls.Add(Me.Label_MS_MIL)
		Me.GroupBox_MS_Benefits.Controls.Add(Me.Label_MS_MAM)
		Me.GroupBox_MS_Benefits.Controls.Add(Me.ComboBox_MS_DSM)
		Me.GroupBox_MS_Benefits.Controls.Add(Me.ComboBox_MS_DAN)
		Me.GroupBox_MS_Benefits.Controls.Add(Me.Label_MS_DSM)
		Me.GroupBox_MS_Benefits.Controls.Add(Me.Label_MS_DAN)
		Me.GroupBox_MS_Benefits.Controls.Add(Me.ComboBox_MS_CIM)
		Me.GroupBox_MS_Benefits.Controls.Add(Me.Label_MS_CIM)
		Me.GroupBox_MS_Benefits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox_MS_Benefits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
		Me.GroupBox_MS_Benefits.Location = New System.Drawing.Point(265, 214)
		Me.GroupBox_MS_Benefits.Name = "GroupBox_MS_Benefits"
		Me.GroupBox_MS_Benefits.Size = New System.Drawing.Size(520, 64)
		Me.GroupBox_MS_Benefits.TabIndex = 12
		Me.GroupBox_MS_Benefits.TabStop = False
		Me.GroupBox_MS_Benefits.Text = "Mississippi Benefits"
		Me.GroupBox_MS_Benefits.Visible = False
		'
		'ComboBox_MS_MAM
		'
		Me.ComboBox_MS_MAM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_MS_MAM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ComboBox_MS_MAM.Location = New System.Drawing.Point(358, 32)
		Me.ComboBox_MS_MAM.MaxDropDownItems = 2
		Me.ComboBox_MS_MAM.Name = "ComboBox_MS_MAM"
		Me.ComboBox_MS_MAM.Size = New System.Drawing.Size(60, 22)
		Me.ComboBox_MS_MAM.TabIndex = 44
		'
		'ComboBox_MS_MIL
		'
		Me.ComboBox_MS_MIL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_MS_MIL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ComboBox_MS_MIL.Location = New System.Drawing.Point(450, 32)
		Me.ComboBox_MS_MIL.MaxDropDownItems = 2
		Me.ComboBox_MS_MIL.Name = "ComboBox_MS_MIL"
		Me.ComboBox_MS_MIL.Size = New System.Drawing.Size(60, 22)
		Me.ComboBox_MS_MIL.TabIndex = 45
		'
		'Label_MS_MIL
		'
		Me.Label_MS_MIL.AutoSize = True
		Me.Label_MS_MIL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label_MS_MIL.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_MS_MIL.Location = New System.Drawing.Point(446, 16)
		Me.Label_MS_MIL.Name = "Label_MS_MIL"
		Me.Label_MS_MIL.Size = New System.Drawing.Size(71, 14)
		Me.Label_MS_MIL.TabIndex = 24
		Me.Label_MS_MIL.Text = "Mental Illness"
		'
		'Label_MS_MAM
		'
		Me.Label_MS_MAM.AutoSize = True
		Me.Label_MS_MAM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label_MS_MAM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_MS_MAM.Location = New System.Drawing.Point(350, 16)
		Me.Label_MS_MAM.Name = "Label_MS_MAM"
		Me.Label_MS_MAM.Size = New System.Drawing.Size(77, 14)
		Me.Label_MS_MAM.TabIndex = 45
		Me.Label_MS_MAM.Text = "Mammography"
		Me.Label_MS_MAM.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'ComboBox_MS_DSM
		'
		Me.ComboBox_MS_DSM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_MS_DSM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ComboBox_MS_DSM.Location = New System.Drawing.Point(260, 32)
		Me.ComboBox_MS_DSM.MaxDropDownItems = 2
		Me.ComboBox_MS_DSM.Name = "ComboBox_MS_DSM"
		Me.ComboBox_MS_DSM.Size = New System.Drawing.Size(60, 22)
		Me.ComboBox_MS_DSM.TabIndex = 43
		'
		'ComboBox_MS_DAN
		'
		Me.ComboBox_MS_DAN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_MS_DAN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ComboBox_MS_DAN.Location = New System.Drawing.Point(148, 32)
		Me.ComboBox_MS_DAN.MaxDropDownItems = 2
		Me.ComboBox_MS_DAN.Name = "ComboBox_MS_DAN"
		Me.ComboBox_MS_DAN.Size = New System.Drawing.Size(60, 22)
		Me.ComboBox_MS_DAN.TabIndex = 42
		'
		'Label_MS_DSM
		'
		Me.Label_MS_DSM.AutoSize = True
		Me.Label_MS_DSM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label_MS_DSM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_MS_DSM.Location = New System.Drawing.Point(239, 16)
		Me.Label_MS_DSM.Name = "Label_MS_DSM"
		Me.Label_MS_DSM.Size = New System.Drawing.Size(100, 14)
		Me.Label_MS_DSM.TabIndex = 19
		Me.Label_MS_DSM.Text = "Diabetes Treatment"
		'
		'Label_MS_DAN
		'
		Me.Label_MS_DAN.AutoSize = True
		Me.Label_MS_DAN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label_MS_DAN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_MS_DAN.Location = New System.Drawing.Point(133, 16)
		Me.Label_MS_DAN.Name = "Label_MS_DAN"
		Me.Label_MS_DAN.Size = New System.Drawing.Size(95, 14)
		Me.Label_MS_DAN.TabIndex = 21
		Me.Label_MS_DAN.Text = "Dental Anesthesia"
		'
		'ComboBox_MS_CIM
		'
		Me.ComboBox_MS_CIM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_MS_CIM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ComboBox_MS_CIM.Location = New System.Drawing.Point(35, 32)
		Me.ComboBox_MS_CIM.MaxDropDownItems = 2
		Me.ComboBox_MS_CIM.Name = "ComboBox_MS_CIM"
		Me.ComboBox_MS_CIM.Size = New System.Drawing.Size(60, 22)
		Me.ComboBox_MS_CIM.TabIndex = 41
		'
		'Label_MS_CIM
		'
		Me.Label_MS_CIM.AutoSize = True
		Me.Label_MS_CIM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label_MS_CIM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_MS_CIM.Location = New System.Drawing.Point(6, 16)
		Me.Label_MS_CIM.Name = "Label_MS_CIM"
		Me.Label_MS_CIM.Size = New System.Drawing.Size(124, 14)
		Me.Label_MS_CIM.TabIndex = 20
		Me.Label_MS_CIM.Text = "Childhood Immunizations"
		'
		'Panel_NetworkInfo
		'
		Me.Panel_NetworkInfo.BackColor = System.Drawing.SystemColors.Info
		Me.Panel_NetworkInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel_NetworkInfo.Controls.Add(Me.Label_NetworkName)
		Me.Panel_NetworkInfo.Controls.Add(Me.LinkLabel_NetworkURL)
		Me.Panel_NetworkInfo.Controls.Add(Me.Label_NetworkLabel)
		Me.Panel_NetworkInfo.Controls.Add(Me.Label_NetworkURL)
		Me.Panel_NetworkInfo.Location = New System.Drawing.Point(16, 224)
		Me.Panel_NetworkInfo.Name = "Panel_NetworkInfo"
		Me.Panel_NetworkInfo.Size = New System.Drawing.Size(350, 48)
		Me.Panel_NetworkInfo.TabIndex = 15
		Me.Panel_NetworkInfo.Visible = False
		'
		'Label_NetworkName
		'
		Me.Label_NetworkName.BackColor = System.Drawing.Color.LightYellow
		Me.Label_NetworkName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label_NetworkName.Location = New System.Drawing.Point(64, 4)
		Me.Label_NetworkName.Name = "Label_NetworkName"
		Me.Label_NetworkName.Size = New System.Drawing.Size(280, 16)
		Me.Label_NetworkName.TabIndex = 2
		Me.Label_NetworkName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'LinkLabel_NetworkURL
		'
		Me.LinkLabel_NetworkURL.BackColor = System.Drawing.Color.LightYellow
		Me.LinkLabel_NetworkURL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LinkLabel_NetworkURL.Location = New System.Drawing.Point(64, 24)
		Me.LinkLabel_NetworkURL.Name = "LinkLabel_NetworkURL"
		Me.LinkLabel_NetworkURL.Size = New System.Drawing.Size(280, 16)
		Me.LinkLabel_NetworkURL.TabIndex = 4
		Me.LinkLabel_NetworkURL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label_NetworkLabel
		'
		Me.Label_NetworkLabel.Location = New System.Drawing.Point(-5, 4)
		Me.Label_NetworkLabel.Name = "Label_NetworkLabel"
		Me.Label_NetworkLabel.Size = New System.Drawing.Size(65, 16)
		Me.Label_NetworkLabel.TabIndex = 1
		Me.Label_NetworkLabel.Text = "Network:"
		Me.Label_NetworkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label_NetworkURL
		'
		Me.Label_NetworkURL.Location = New System.Drawing.Point(0, 24)
		Me.Label_NetworkURL.Name = "Label_NetworkURL"
		Me.Label_NetworkURL.Size = New System.Drawing.Size(60, 16)
		Me.Label_NetworkURL.TabIndex = 3
		Me.Label_NetworkURL.Text = "Web Site:"
		Me.Label_NetworkURL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Panel_DepRateUp
		'
		Me.Panel_DepRateUp.BackColor = System.Drawing.Color.AliceBlue
		Me.Panel_DepRateUp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel_DepRateUp.Controls.Add(Me.Button_BQ_DepRateUp_Close)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp10)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp9)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp8)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp7)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp6)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp10n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp10p)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp9n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp9p)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp8n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp8p)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp7n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp7p)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp6n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp6p)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp5n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp5p)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp5)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp4n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp4p)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp4)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp3n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp3p)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp3)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp2n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp2p)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp2)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp1n)
		Me.Panel_DepRateUp.Controls.Add(Me.Label_BQ_DepRateUp1p)
		Me.Panel_DepRateUp.Controls.Add(Me.TextBox_BQ_DepRateUp1)
		Me.Panel_DepRateUp.Location = New System.Drawing.Point(692, 113)
		Me.Panel_DepRateUp.Name = "Panel_DepRateUp"
		Me.Panel_DepRateUp.Size = New System.Drawing.Size(88, 310)
		Me.Panel_DepRateUp.TabIndex = 11
		Me.Panel_DepRateUp.Visible = False
		'
		'Button_BQ_DepRateUp_Close
		'
		Me.Button_BQ_DepRateUp_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_BQ_DepRateUp_Close.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Button_BQ_DepRateUp_Close.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Button_BQ_DepRateUp_Close.Location = New System.Drawing.Point(6, 282)
		Me.Button_BQ_DepRateUp_Close.Name = "Button_BQ_DepRateUp_Close"
		Me.Button_BQ_DepRateUp_Close.Size = New System.Drawing.Size(75, 18)
		Me.Button_BQ_DepRateUp_Close.TabIndex = 11
		Me.Button_BQ_DepRateUp_Close.Text = "Close"
		'
		'TextBox_BQ_DepRateUp10
		'
		Me.TextBox_BQ_DepRateUp10.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox_BQ_DepRateUp10.Enabled = False
		Me.TextBox_BQ_DepRateUp10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox_BQ_DepRateUp10.Location = New System.Drawing.Point(33, 253)
		Me.TextBox_BQ_DepRateUp10.MaxLength = 3
		Me.TextBox_BQ_DepRateUp10.Name = "TextBox_BQ_DepRateUp10"
		Me.TextBox_BQ_DepRateUp10.Size = New System.Drawing.Size(32, 20)
		Me.TextBox_BQ_DepRateUp10.TabIndex = 10
		InitializeComponentPart2()
		InitializeComponentPart3()
		InitializeComponentPart4()
	End Sub

#End Region

End Class
