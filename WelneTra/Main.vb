' Holds the control and state fields of the Main window, a Form declared Partial so its members
' can be spread over several declarations of one class. Menus, a status bar, three XPTable grids
' with their models, input panels and a web browser are declared Friend WithEvents. Any method of
' Main can handle their events through a Handles clause, and other classes in the assembly can
' reach them directly. The fields after the controls are state that every method shares on the
' same instance. Each reference field starts as Nothing, so it has to be assigned before any
' method dereferences it.
Imports WelneTra.Main
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Threading
Imports System.IO
Imports System.Windows.Forms
Imports XPTable.Models

#Region "Public Class Main : Inherits Form"

Partial Public Class Main
    Inherits Form

#Region "Declarations"

#Region "Components"

    ''' <summary>
    ''' This is the IContainer that Windows Forms designer code uses to track components that are
    ''' not controls, so they are disposed with the form. It stays Nothing until it is assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' MainMenu and MenuItem are the older Windows Forms menu classes. A MainMenu appears only
    ''' after it is assigned to the form's Menu property.
    ''' </summary>
    Friend WithEvents MainMenu As MainMenu

    ''' <summary>
    ''' Reassigning any WithEvents field detaches Handles-bound handlers from the old object and
    ''' attaches them to the new one. Replacing a control through its field therefore keeps its
    ''' event wiring.
    ''' </summary>
    Friend WithEvents MenuItem_Help As MenuItem
    Friend WithEvents MenuItem_File_Exit As MenuItem
    Friend WithEvents MenuItem_Help_UserGuide As MenuItem
    Friend WithEvents MenuItem_Help_TroubleshootingGuide As MenuItem
    Friend WithEvents MenuItem_Help_CheckForUpdates As MenuItem
    Friend WithEvents MenuItem_Help_AboutWelneTra As MenuItem
    ''' <summary>
    ''' In this menu model, a separator is an ordinary MenuItem whose Text is a single hyphen. That
    ''' is why separators need fields of the same type as clickable items.
    ''' </summary>
    Friend WithEvents MenuItem_Help_Separator1 As MenuItem
    Friend WithEvents MenuItem_Help_Separator2 As MenuItem

    Friend WithEvents ImageList_16x16 As ImageList


    ''' <summary>
    ''' The legacy StatusBar draws its StatusBarPanel objects only while ShowPanels is True.
    ''' Otherwise it shows only its own Text.
    ''' </summary>
    Friend WithEvents StatusBar As StatusBar
    Friend WithEvents StatusBarPanel_Image As StatusBarPanel
    Friend WithEvents StatusBarPanel_Help As StatusBarPanel

#End Region

#Region "MainMenu"
    ' Tools
    Friend WithEvents MenuItem_Tools As MenuItem
    Friend WithEvents MenuItem_Tools_DocumentLibrary As MenuItem
    ' File
    Friend WithEvents MenuItem_File_New As MenuItem
    Friend WithEvents MenuItem_File_Open As MenuItem
    Friend WithEvents MenuItem_File_Save As MenuItem
    Friend WithEvents MenuItem_File_Print As MenuItem
    ' View
    Friend WithEvents MenuItem_View As MenuItem
    ' File
    Friend WithEvents MenuItem_File_Separator1 As MenuItem
    ' File - MRU Files
    Friend WithEvents MenuItem_File_MRU4 As MenuItem
    ''' <summary>
    ''' Four fixed MRU items and their own separator are declared, numbered from 4 down to 1. The
    ''' mruList field further down is an untyped ArrayList, so each entry read from it needs a cast.
    ''' </summary>
    Friend WithEvents MenuItem_File_MRU3 As MenuItem
    Friend WithEvents MenuItem_File_MRU2 As MenuItem
    Friend WithEvents MenuItem_File_MRU1 As MenuItem
    Friend WithEvents MenuItem_File_MRUSeparator As MenuItem
    ' Tools
    Friend WithEvents MenuItem_Tools_MySavedQuotes As MenuItem
    ' File
    Friend WithEvents MenuItem_File_Close As MenuItem
    Friend WithEvents MenuItem_File_PrintPreview As MenuItem

#End Region

#Region "Table_Quote"

    ''' <summary>
    ''' XPTable keeps a grid's columns in a ColumnModel and its rows in a TableModel, and both are
    ''' set as properties of a Table. Each of the three grids here has its own pair.
    ''' </summary>
    Friend WithEvents ColumnModel_Quote As ColumnModel
    Friend WithEvents TableModel_Quote As TableModel

    Friend WithEvents MenuItem_Tools_Email As MenuItem
    ''' <summary>
    ''' XPTable lines up cells with columns by position, so the Nth cell of each row in
    ''' TableModel_Quote falls under the Nth of these five columns, in the order they sit in
    ''' ColumnModel_Quote.
    ''' </summary>
    Friend WithEvents TextColumn_Quote_Description As TextColumn
    Friend WithEvents TextColumn_Quote_Primary As TextColumn
    Friend WithEvents TextColumn_Quote_Spouse As TextColumn
    Friend WithEvents TextColumn_Quote_Dependents As TextColumn
    Friend WithEvents TextColumn_Quote_Total As TextColumn

#End Region

#Region "Table_Matrix"

    Friend WithEvents ColumnModel_Matrix As ColumnModel
    Friend WithEvents TableModel_Matrix As TableModel
    ''' <summary>
    ''' A ContextMenu appears on right-click only when it is assigned to a control's ContextMenu
    ''' property, or when it is shown explicitly with Show.
    ''' </summary>
    Friend WithEvents ContextMenu_Matrix As ContextMenu
    Friend WithEvents MenuItem_Tools_AgentRegistration As MenuItem

#End Region

#Region "Table_PO_Documents"

    Friend WithEvents ColumnModel_PO_Documents As ColumnModel
    Friend WithEvents TableModel_PO_Documents As TableModel
    ''' <summary>
    ''' A CheckBoxColumn draws a check box in each cell. The checked state is stored per cell in the
    ''' row, not in the column.
    ''' </summary>
    Friend WithEvents CheckBoxColumn_PO_Column As CheckBoxColumn

#End Region

    Friend WithEvents MenuItem_Tools_Separator1 As MenuItem

    Friend WithEvents MenuItem_Tools_MyCoverLetters As MenuItem
    Friend WithEvents MenuItem_File_Separator2 As MenuItem
    Friend WithEvents ContextMenu_DragDrop As ContextMenu
    Friend WithEvents ContextMenu_Matrix_Refresh As MenuItem
    Friend WithEvents ContextMenu_DragDrop_Open As MenuItem
    Friend WithEvents ContextMenu_DragDrop_Copy As MenuItem
    Friend WithEvents ContextMenu_DragDrop_Cancel As MenuItem
    Friend WithEvents ContextMenu_DragDrop_Separator1 As MenuItem

#Region "Panel_Workspace_Inactive"

    ''' <summary>
    ''' Panel_Workspace_Inactive, Panel_Workspace_Active and, further down,
    ''' Panel_Workspace_PDFViewer are separate containers. Hiding or showing one hides or shows
    ''' every control placed inside it.
    ''' </summary>
    Friend WithEvents Panel_Workspace_Inactive As Panel
    Friend WithEvents Panel_Workspace_Active As Panel

#Region "GroupBox_BQCQ"

    ''' <summary>
    ''' Each benefit group pairs a Label and a ComboBox with the same suffix, for example
    ''' Label_GA_BMM with ComboBox_GA_BMM. Every combo box in the TX, GA and MS groups has such a
    ''' label, and renaming one side should rename the other.
    ''' </summary>
    Friend WithEvents GroupBox_TX_Benefits As GroupBox
    Friend WithEvents Label_TX_SMB As Label
    Friend WithEvents ComboBox_TX_SMB As ComboBox

    Friend WithEvents GroupBox_GA_Benefits As GroupBox
    Friend WithEvents Label_GA_BMM As Label
    Friend WithEvents Label_GA_MOB As Label
    Friend WithEvents Label_GA_MDB As Label
    Friend WithEvents Label_GA_HHT As Label
    Friend WithEvents Label_GA_BMT As Label
    Friend WithEvents ComboBox_GA_BMM As ComboBox
    Friend WithEvents ComboBox_GA_MOB As ComboBox
    Friend WithEvents ComboBox_GA_MDB As ComboBox
    Friend WithEvents ComboBox_GA_HHT As ComboBox
    Friend WithEvents ComboBox_GA_BMT As ComboBox

    Friend WithEvents GroupBox_MS_Benefits As GroupBox
    Friend WithEvents Label_MS_DSM As Label
    Friend WithEvents Label_MS_MAM As Label
    Friend WithEvents Label_MS_MIL As Label
    Friend WithEvents Label_MS_DAN As Label
    Friend WithEvents Label_MS_CIM As Label
    Friend WithEvents ComboBox_MS_DSM As ComboBox
    Friend WithEvents ComboBox_MS_MAM As ComboBox
    Friend WithEvents ComboBox_MS_MIL As ComboBox
    Friend WithEvents ComboBox_MS_DAN As ComboBox
    Friend WithEvents ComboBox_MS_CIM As ComboBox

    ''' <summary>
    ''' Three OB combo boxes are declared here. RateGuarantee, DrCopay and RxBenefit are declared
    ''' further down with the same OB prefix and belong with them.
    ''' </summary>
    Friend WithEvents GroupBox_OptionalBenefits As GroupBox
    Friend WithEvents ComboBox_OB_LifeInsurance As ComboBox
    Friend WithEvents Label_OB_LifeInsurance As Label
    Friend WithEvents ComboBox_OB_Maternity As ComboBox
    Friend WithEvents ComboBox_OB_SupplementalAccident As ComboBox
    Friend WithEvents Label_OB_Maternity As Label
    Friend WithEvents Label_OB_SupplementalAccident As Label

#End Region

#Region "GroupBox_PlanDetails"

    Friend WithEvents GroupBox_ZipState As GroupBox
    Friend WithEvents Label_State_Description As Label
    Friend WithEvents TextBox_Zip As TextBox
    Friend WithEvents Label_Zip As Label
    Friend WithEvents Label_State As Label
    Friend WithEvents TextBox_State As TextBox

    Friend WithEvents GroupBox_PlanDetails As GroupBox
    Friend WithEvents Button_PD_Plan As Button
    Friend WithEvents ComboBox_EffectiveDate As ComboBox
    Friend WithEvents Label_PD_LifetimeMaximum As Label
    Friend WithEvents ComboBox_PD_HSA_DeductibleCoinsurance As ComboBox
    Friend WithEvents ComboBox_PD_LifetimeMaximum As ComboBox
    Friend WithEvents ComboBox_PD_MM_Coinsurance As ComboBox
    Friend WithEvents Label_PD_Deductible As Label
    Friend WithEvents ComboBox_PD_MM_Deductible As ComboBox
    Friend WithEvents ComboBox_PD_Plan As ComboBox
    Friend WithEvents Label_EffectiveDate As Label

#End Region

#Region "GroupBox_BQCQ"

    ''' <summary>
    ''' A TabControl shows one TabPage at a time, but controls on the hidden page still exist and
    ''' keep their values. Code can read either page's fields whichever tab is selected.
    ''' </summary>
    Friend WithEvents TabControl_BQCQ As TabControl

#Region "Tab_BQ"

    Friend WithEvents TabPage_BQCQ_BasicQuote As TabPage

    Friend WithEvents TextBox_BQ_DepCnt As TextBox
    Friend WithEvents ComboBox_BQ_SpsType As ComboBox
    Friend WithEvents ComboBox_BQ_AppType As ComboBox
    Friend WithEvents Label_BQ_Type As Label

    ''' <summary>
    ''' A DateTimePicker's Value is a DateTime and is never Nothing. TextBox_BQ_AppAge and
    ''' TextBox_BQ_SpsAge, by contrast, hold free text that may be empty.
    ''' </summary>
    Friend WithEvents DateTimePicker_BQ_SpsDob As DateTimePicker
    Friend WithEvents Label_BQ_DateOfBirth As Label
    Friend WithEvents Label_BQ_SpsRateUp As Label
    Friend WithEvents Label_BQ_AppRateUp As Label
    Friend WithEvents Label_BQ_RateUp As Label

    Friend WithEvents ComboBox_BQ_SpsTob As ComboBox
    Friend WithEvents ComboBox_BQ_AppTob As ComboBox
    Friend WithEvents Label_BQ_Tobacco As Label

    Friend WithEvents ComboBox_BQ_SpsSex As ComboBox
    Friend WithEvents Label_BQ_Gender As Label
    Friend WithEvents ComboBox_BQ_AppSex As ComboBox
    Friend WithEvents Label_BQ_Age As Label
    Friend WithEvents Label_BQ_SpsSex As Label
    Friend WithEvents Label_BQ_AppSex As Label

    Friend WithEvents DateTimePicker_BQ_AppDob As DateTimePicker

    ''' <summary>
    ''' TextBox.Text is a String, so any numeric use of these ages or rate-ups needs parsing. That
    ''' parsing has to cope with an empty box or non-digit input.
    ''' </summary>
    Friend WithEvents TextBox_BQ_AppAge As TextBox
    Friend WithEvents TextBox_BQ_SpsAge As TextBox

    Friend WithEvents TextBox_BQ_AppRateUp As TextBox
    Friend WithEvents TextBox_BQ_SpsRateUp As TextBox

#End Region

#Region "Tab_CQ"

    Friend WithEvents TabPage_BQCQ_ChildQuote As TabPage
    Friend WithEvents ComboBox_CQ_DepType As ComboBox
    Friend WithEvents Label_CQ_DepRateUpP As Label

    Friend WithEvents ComboBox_CQ_DepTob As ComboBox
    Friend WithEvents ComboBox_CQ_DepSex As ComboBox

    Friend WithEvents TextBox_CQ_DepRateUp As TextBox

#End Region

#End Region

#Region "TabControl_QMA"

    Friend WithEvents TabControl_QMA As TabControl

#Region "Tab_Quote"

    Friend WithEvents TabPage_QMA_Quote As TabPage
    ''' <summary>
    ''' Table_Quote and Table_Matrix are the same type. The Imports of XPTable.Models lets the first
    ''' be written unqualified.
    ''' </summary>
    Friend WithEvents Table_Quote As Table

#End Region

#Region "Tab_Matrix"

    Friend WithEvents TabPage_QMA_Matrix As TabPage
    Friend WithEvents Table_Matrix As XPTable.Models.Table

#End Region

#Region "Tab_Applicant"

    ''' <summary>
    ''' Three separate text boxes share the CI_Phone prefix, so reading, validating or clearing that
    ''' value has to touch all three.
    ''' </summary>
    Friend WithEvents TextBox_CI_Phone_C As TextBox
    Friend WithEvents TextBox_CI_Phone_A As TextBox
    Friend WithEvents TextBox_CI_Phone_B As TextBox
    Friend WithEvents Label_CI_Dash As Label
    Friend WithEvents Label_CI_Phone As Label

    Friend WithEvents Label_CI_LastName As Label

    Friend WithEvents Label_CI_MiddleInitial As Label
    Friend WithEvents Label_CI_Email As Label

    Friend WithEvents TextBox_CI_MiddleInitial As TextBox
    Friend WithEvents Label_CI_Address As Label
    Friend WithEvents TextBox_CI_Zip As TextBox
    Friend WithEvents Label_CI_State As Label

    Friend WithEvents TextBox_CI_LastName As TextBox
    Friend WithEvents Label_CI_FirstName As Label
    Friend WithEvents Label_CI_City As Label

#End Region

#End Region

#Region "ToolBar"

#End Region

#Region "Panel_Workspace_Active"


#Region "GroupBox_BQCQ"

#End Region

#Region "ToolBar"

#End Region


    Friend WithEvents MenuItem_View_Quote As MenuItem
    Friend WithEvents MenuItem_View_Matrix As MenuItem
    Friend WithEvents ComboBox_PD_PPO As ComboBox
    Friend WithEvents Label_PD_Network As Label
    Friend WithEvents MenuItem_Tools_HSA_SmartTool As MenuItem
    Friend WithEvents MenuItem_Tools_Separator3 As MenuItem
    Friend WithEvents MenuItem_Tools_Separator4 As MenuItem
    Friend WithEvents MenuItem_Tools_Separator5 As MenuItem
    Friend WithEvents Panel_NetworkInfo As Panel
    Friend WithEvents Label_NetworkName As Label
    ''' <summary>
    ''' A LinkLabel only raises LinkClicked when clicked. It opens nothing by itself, so its link
    ''' acts only through a handler.
    ''' </summary>
    Friend WithEvents LinkLabel_NetworkURL As LinkLabel
    Friend WithEvents Label_NetworkLabel As Label
    Friend WithEvents Label_NetworkURL As Label
    Friend WithEvents MenuItem_Tools_Separator2 As MenuItem
    ''' <summary>
    ''' Both System.Threading and System.Windows.Forms are imported and each defines a Timer, so an
    ''' unqualified Timer would be ambiguous. The Forms timer raises Tick on the UI thread, so its
    ''' handler can touch controls without Invoke.
    ''' </summary>
    Friend WithEvents Timer_NetworkProperties As System.Windows.Forms.Timer
    Friend WithEvents MenuItem_Tools_Options_Separator2 As MenuItem
    Friend WithEvents MenuItem_Tools_Options_Separator1 As MenuItem
    Friend WithEvents Button_PD_NetworkInfo As Button
    Friend WithEvents Button_PD_SmartTool As Button
    ''' <summary>
    ''' An ImageList resizes every image it holds to its ImageSize. The 14x14 and 16x16 lists
    ''' therefore have to be kept apart, and an index is only meaningful for its own list.
    ''' </summary>
    Friend WithEvents ImageList_14x14 As ImageList
    Friend WithEvents ComboBox_PD_Association As ComboBox
    Friend WithEvents Label_PD_Association As Label
    Friend WithEvents ComboBox_OB_RateGuarantee As ComboBox
    Friend WithEvents Label_OB_RateGuarantee As Label
    Friend WithEvents ComboBox_OB_DrCopay As ComboBox
    Friend WithEvents Label_OB_DrCopay As Label
    Friend WithEvents ComboBox_IMO_Override As ComboBox
    Friend WithEvents Label_IMO_Override As Label
    Friend WithEvents Label_CQ_DepSex As Label
    Friend WithEvents ComboBox_OB_RxBenefit As ComboBox
    Friend WithEvents Label_OB_RxBenefit As Label

    Friend WithEvents MenuItem_File As MenuItem
    Friend WithEvents Button_PO_PreviewProposal As Button
    Friend WithEvents Button_BQ_DepRateUp_Open As Button
    Friend WithEvents Panel_DepRateUp As Panel
    ''' <summary>
    ''' Ten numbered sets, from 10 down to 1, each hold an n label, a p label and a TextBox, and
    ''' they sit in Panel_DepRateUp with the open and close buttons. That makes 10 text boxes and 20
    ''' labels to keep in step whenever one is renamed or added.
    ''' </summary>
    Friend WithEvents Label_BQ_DepRateUp10n As Label
    Friend WithEvents Label_BQ_DepRateUp10p As Label
    Friend WithEvents TextBox_BQ_DepRateUp10 As TextBox
    Friend WithEvents Label_BQ_DepRateUp9n As Label
    Friend WithEvents Label_BQ_DepRateUp9p As Label
    Friend WithEvents TextBox_BQ_DepRateUp9 As TextBox
    Friend WithEvents Label_BQ_DepRateUp8n As Label
    Friend WithEvents Label_BQ_DepRateUp8p As Label
    Friend WithEvents TextBox_BQ_DepRateUp8 As TextBox
    Friend WithEvents Label_BQ_DepRateUp7n As Label
    Friend WithEvents Label_BQ_DepRateUp7p As Label
    Friend WithEvents TextBox_BQ_DepRateUp7 As TextBox
    Friend WithEvents Label_BQ_DepRateUp6n As Label
    Friend WithEvents Label_BQ_DepRateUp6p As Label
    Friend WithEvents TextBox_BQ_DepRateUp6 As TextBox
    Friend WithEvents Label_BQ_DepRateUp5n As Label
    Friend WithEvents Label_BQ_DepRateUp5p As Label
    Friend WithEvents TextBox_BQ_DepRateUp5 As TextBox
    Friend WithEvents Label_BQ_DepRateUp4n As Label
    Friend WithEvents Label_BQ_DepRateUp4p As Label
    Friend WithEvents TextBox_BQ_DepRateUp4 As TextBox
    Friend WithEvents Label_BQ_DepRateUp3n As Label
    Friend WithEvents Label_BQ_DepRateUp3p As Label
    Friend WithEvents TextBox_BQ_DepRateUp3 As TextBox
    Friend WithEvents Label_BQ_DepRateUp2n As Label
    Friend WithEvents Label_BQ_DepRateUp2p As Label
    Friend WithEvents TextBox_BQ_DepRateUp2 As TextBox
    Friend WithEvents Label_BQ_DepRateUp1n As Label
    Friend WithEvents Label_BQ_DepRateUp1p As Label
    Friend WithEvents TextBox_BQ_DepRateUp1 As TextBox
    Friend WithEvents Button_BQ_DepRateUp_Close As Button
    Friend WithEvents Label_CQ_DepRateUp As Label
    ''' <summary>
    ''' The WebBrowser control wraps the system browser and must run on a single-threaded apartment
    ''' thread.
    ''' </summary>
    Friend WithEvents WebBrowser As WebBrowser
    Friend WithEvents Panel_Workspace_PDFViewer As Panel
    Friend WithEvents GroupBox_CO_Benefits As GroupBox
    Friend WithEvents ComboBox_CO_HHC As ComboBox
    Friend WithEvents Label_CO_HHC As Label
    ''' <summary>
    ''' A legacy MenuItem does not toggle its Checked property when clicked. Any on/off state this
    ''' option shows has to be set in code.
    ''' </summary>
    Friend WithEvents MenuItem_Tools_Options_ShowTheEffectiveDateNotice As MenuItem

#End Region

#End Region

    ''' <summary>
    ''' Because this field is ReadOnly, only an initializer or constructor of Main can assign it.
    ''' Other code in the assembly can read it but not change it, and without an assignment it stays
    ''' False.
    ''' </summary>
    Friend ReadOnly administrativeOverride As Boolean
    Friend calculatorVersion As String
    Private documentLibrary As DocumentLibrary
    ''' <summary>
    ''' Hashtable keys and values are Object, and the indexer returns Nothing for a missing key
    ''' instead of throwing. A lookup result therefore has to be checked before use, and the same
    ''' holds for proposalForms and both matrixPlans tables.
    ''' </summary>
    Friend documentLookUp As Hashtable
    ''' <summary>
    ''' Keeping the DragEventArgs in a field lets code read the dropped Data after the drag event
    ''' has returned. Setting its Effect at that point no longer changes the outcome of the drop.
    ''' </summary>
    Private dragAndDrop As System.Windows.Forms.DragEventArgs
    Private errors As Errors
    Private help As Help
    Friend IMO As IMO
    Private initializing As Boolean
    Private matrixPlansAvailable As Hashtable
    Private matrixPlansSelected As Hashtable
    Private mode As ApplicationMode
    Private mruList As ArrayList
    Private myCoverLetters As MyCoverLetters
    Private mySavedQuotes As MySavedQuotes
    ''' <summary>
    ''' ReadOnly fixes which Parameters object this field points to once construction ends. The
    ''' object itself can still change through its own members.
    ''' </summary>
    Private ReadOnly parameters As Parameters
    Private previewDialog As PreviewDialog
    Friend proposalForms As Hashtable
    Friend quote As Quote
    ''' <summary>
    ''' quotesDatabase and ratesDatabase share the Database type. Only quotesDatabase is Friend, so
    ''' ratesDatabase is reachable only from within Main.
    ''' </summary>
    Friend quotesDatabase As Database
    Private quoteSignature As String
    Friend rateCalculator As Rates
    Private ratesDatabase As Database
    Friend registry As Registry
    ''' <summary>
    ''' A Mutex is owned by the thread that acquired it. ReleaseMutex throws if it is called from
    ''' any other thread.
    ''' </summary>
    Private SIM As Mutex
    Private splashScreen As SplashScreen

#End Region

End Class

#End Region
