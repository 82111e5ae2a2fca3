' Holds the main form's event handlers for the View menu, the toolbar, matrix cell double-clicks
' and required-field focus colouring, plus the routines that reset the form to a fresh quote,
' build a plan's deductible-by-coinsurance table for the matrix, show the administrative IMO
' override and compare version strings. The handlers and routines share the form's quote object,
' the parameters lists, the registry proposal options and the initializing flag. Bulk programmatic
' changes raise initializing first and lower it when done. The matrix double-click and
' InitializeFields both move the form back to the quote tab, setting the View menu checks by hand
' to match.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices
Imports XPTable.Editors
Imports XPTable.Models
Imports WelneTra.Database
Imports WelneTra.Errors
Imports WelneTra.Plans
Imports WelneTra.Registry

Partial Public Class Main
    Inherits Form

#Region "Menu Item Event Procedures"

    ''' <summary>
    ''' One handler serves all three View items. It works like a radio group: every check is
    ''' cleared, then only the clicked item is checked. The matching tab is selected, with 0 for
    ''' quote, 1 for matrix and 2 for proposal.
    ''' </summary>
    Private Sub Click_MenuItem_View(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_View_Proposal.Click, MenuItem_View_Quote.Click, MenuItem_View_Matrix.Click
        ' reset all checkmarks for the View options
        MenuItem_View_Proposal.Checked = False
        MenuItem_View_Matrix.Checked = False
        MenuItem_View_Quote.Checked = False

        ' set the checkmark on the view we select
        Dim view As System.Windows.Forms.MenuItem = CType(sender, MenuItem)

        If view Is MenuItem_View_Proposal Then
            ' show the proposal
            TabControl_QMA.SelectedIndex = 2
            MenuItem_View_Proposal.Checked = True
        ElseIf view Is MenuItem_View_Matrix Then
            ' show the matrix
            TabControl_QMA.SelectedIndex = 1
            MenuItem_View_Matrix.Checked = True
        ElseIf view Is MenuItem_View_Quote Then
            ' show the quote
            TabControl_QMA.SelectedIndex = 0
            MenuItem_View_Quote.Checked = True
        End If
    End Sub

#End Region

#Region "ToolBar Button Event Procedures"

    ''' <summary>
    ''' Buttons are told apart by their Tag text, so each button must have a Tag set. A tag with no
    ''' matching Case does nothing.
    ''' </summary>
    Private Sub Click_ToolBar_Button(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Select Case e.Button.Tag.ToString
            Case "DocumentLibrary"
                OpenDocumentLibrary(Nothing)

            Case "MySavedQuotes"
                OpenMySavedQuotes()

            Case "New"
                QuoteNew()

            Case "Open"
                QuoteOpen(0, False)

            Case "OpenDefault"
                ' Opens the quote id kept in the registry as the default, passing True where the
                ' plain Open button passes 0 and False.
                QuoteOpen(CInt(registry.DefaultQuote), True)

            Case "Print"
                QuotePrint()

            Case "PrintPreview"
                QuotePrintPreview()

            Case "Save"
                QuoteSave(SaveAs.None)

            Case "SaveAsDefault"
                ' Both save buttons share QuoteSave; only the SaveAs value tells them apart.
                QuoteSave(SaveAs.SaveAsDefault)
        End Select
    End Sub

#End Region

#Region "Table Event Procedures"

    ''' <summary>
    ''' Matrix cells carry a tag of the form planId-coinsurance-deductible. For example,
    ''' "12-80-1000" gives plan 12, coinsurance 80 and deductible 1000. Cells with no tag, or whose
    ''' tag does not split into exactly three parts, are ignored.
    ''' </summary>
    Private Sub DoubleClick_Table_Matrix_Cell(ByVal sender As System.Object, ByVal e As XPTable.Events.CellMouseEventArgs) Handles Table_Matrix.CellDoubleClick
        If e.Cell.Tag = Nothing Then Exit Sub

        Dim planSpecs As Array = e.Cell.Tag.Split("-"c)

        If planSpecs.Length = 3 Then
            ' Click_MenuItem_View is not called here, so the View checks are set by hand to match
            ' the quote tab selected below.
            MenuItem_View_Proposal.Checked = False
            MenuItem_View_Matrix.Checked = False
            MenuItem_View_Quote.Checked = True
            ' The flag is raised only around the tab switch, so that programmatic change is
            ' flagged while the quote updates that follow are not.
            initializing = True
            TabControl_QMA.SelectedIndex = 0
            initializing = False
            ' Coinsurance and deductible are written before the plan id, and UpdatePlan runs only
            ' after all three values from the cell are in the quote.
            UpdateQuote("coinsurance", CStr(planSpecs(1)), True)
            UpdateQuote("deductible", CStr(planSpecs(2)), True)
            UpdateQuote("planId", CStr(planSpecs(0)), True)
            UpdatePlan()
        End If
    End Sub

#End Region

#Region "ComboBox GotFocus Event Procedures"

    Private Sub GotFocus_Required_ComboBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CQ_DepSex.GotFocus

        Dim object1 As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
        ' The focus colour comes from parameters. Only the dependent-sex box also pushes the
        ' child-quote help text into the status area.
        object1.BackColor = parameters.backColorGotFocus

        If object1 Is ComboBox_CQ_DepSex Then
            UpdateStatusHelp("CHILDQUOTE", "")
        End If

    End Sub

    Private Sub GotFocus_Required_TextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_BQ_DepCnt.GotFocus, TextBox_Zip.GotFocus, TextBox_BQ_AppAge.GotFocus, TextBox_CI_FirstName.GotFocus, TextBox_CI_LastName.GotFocus

        Dim object1 As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)

        ' If we are on the basic quote tab, and we click on the dependent count, we want to
        ' retain the private member.
        If TabControl_BQCQ.SelectedIndex = 0 And object1 Is TextBox_BQ_DepCnt Then
            Exit Sub
        End If

        object1.BackColor = parameters.backColorGotFocus
    End Sub

#End Region

    ''' <summary>Disables the plan option fields and clears the quote and matrix tables</summary>
    Private Sub DisablePlanOptions()
        ' Only the plan controls are disabled here; their data sources are left alone.
        ' InitializeFields clears those sources itself after calling this.
        ComboBox_PD_HSA_DeductibleCoinsurance.Enabled = False
        ComboBox_PD_MM_Coinsurance.Enabled = False
        ComboBox_PD_MM_Deductible.Enabled = False
        ComboBox_PD_LifetimeMaximum.Enabled = False
        ComboBox_PD_Plan.Enabled = False
        ComboBox_PD_PPO.Enabled = False
        Button_PD_NetworkInfo.Enabled = False
        ComboBox_PD_Association.Enabled = False
        TableModel_Matrix.Rows.Clear()
        TableModel_Quote.Rows.Clear()
    End Sub

    ''' <summary>Asks to save the current quote before exiting</summary>
    Private Function ExitMain() As Boolean
        ' The prompt appears only when a quote exists, the workspace is showing and the quote is
        ' dirty. AndAlso keeps IsDirty from being read when quote is Nothing.
        If Not quote Is Nothing And Panel_Workspace_Active.Visible AndAlso quote.IsDirty Then
            ' A saved quote is named in the prompt by its description, while a new one gets a
            ' generic question.
            If Not quote.IsNew Then
                Select Case MessageBox.Show("Do you want to save the changes to " & quote.GetDescription & "?", "WelneTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        ' For a quote that was saved before, Yes saves and then exits without
                        ' checking the result.
                        QuoteSave(SaveAs.None)
                    Case DialogResult.Cancel
                        Return False
                End Select
            Else
                Select Case MessageBox.Show("Do you want to save the current quote?", "WelneTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        QuoteSave(SaveAs.None)
                        ' For a new quote, a save that leaves it still dirty refuses the exit, so
                        ' unsaved work is not dropped.
                        If quote.IsDirty Then
                            Return False
                        End If
                    Case DialogResult.Cancel
                        Return False
                End Select
            End If
        End If

        ' CleanUp runs only on the paths that go on to exit; the Cancel paths return before
        ' reaching it.
        CleanUp()
        Return True
    End Function

    ''' <summary>Builds the matrix deductibles for each coinsurance of a plan</summary>
    Private Function GetMatrixPlanDeductiblesByCoinsurance(ByVal planId As String) As Hashtable
        ' The returned table maps each coinsurance value to an inner table of deductible values,
        ' and every inner value is a 0.0F placeholder. Hashtable.Add throws on a repeated key, so
        ' the option lists must not repeat a value or a pair.
        Dim coinsuranceOptions As ArrayList
        Dim deductiblesByCoinsurance As New Hashtable
        Dim deductibleOptions As ArrayList
        Dim deductibleAndCoinsuranceOptions As ArrayList
        Dim planSpecs As Array
        Dim deductibles As Hashtable
        Dim category As PlanCategory = parameters.GetPlanCategory(Convert.ToInt32(planId))
        ' HSA and HSA_PPO plans list deductible and coinsurance as linked pairs rather than as two
        ' independent lists.
        Dim isCombined As Boolean = category = PlanCategory.HSA Or category = PlanCategory.HSA_PPO

        If isCombined Then
            deductibleAndCoinsuranceOptions = Plans.GetDeductibleAndCoinsuranceOptions(ratesDatabase, Me.IMO, TextBox_State.Text, Convert.ToInt32(planId), "-"c)
            deductibles = New Hashtable

            For Each deductibleAndCoinsurance As Parameter In deductibleAndCoinsuranceOptions
                ' Each combined option's value reads deductible-coinsurance. For example,
                ' "2500-80" adds deductible "2500" under coinsurance "80", so only pairs that are
                ' really offered appear.
                planSpecs = deductibleAndCoinsurance.ValueMember.Split("-"c)

                ' The first pair seen for a coinsurance creates its inner table; later pairs with
                ' the same coinsurance add to it.
                If Not deductiblesByCoinsurance.ContainsKey(planSpecs(1)) Then
                    deductiblesByCoinsurance.Add(planSpecs(1), New Hashtable)
                End If

                deductiblesByCoinsurance(planSpecs(1)).Add(planSpecs(0), 0.0F)
            Next
        Else
            coinsuranceOptions = Plans.GetCoinsuranceOptions(ratesDatabase, Me.IMO, TextBox_State.Text, Convert.ToInt32(planId))
            deductibleOptions = Plans.GetDeductibleOptions(ratesDatabase, Me.IMO, TextBox_State.Text, Convert.ToInt32(planId))

            ' Other plans take the full cross product. For example, coinsurances 80 and 70 with
            ' deductibles 500, 1000 and 2500 give two inner tables of three entries each.
            For Each coinsurance As Parameter In coinsuranceOptions
                ' A fresh inner table is made for every coinsurance, so no two coinsurances share
                ' one deductible table.
                deductibles = New Hashtable

                For Each deductible As Parameter In deductibleOptions
                    deductibles.Add(deductible.ValueMember, 0.0F)
                Next

                deductiblesByCoinsurance.Add(coinsurance.ValueMember, deductibles)
            Next
        End If

        Return deductiblesByCoinsurance
    End Function

    ''' <summary>Initialize all of the administrative override fields</summary>
    Private Sub InitializeAdministrativeOverride()
        initializing = True

        ' The override list holds the IMO enum names, and the current IMO is selected by its name,
        ' so both must come from the same enum. Only the IMOs the parameters hold lists for are
        ' offered: the enum also names IMOs this program has no plans or associations for.
        ComboBox_IMO_Override.DataSource = Array.FindAll([Enum].GetNames(GetType(IMO)), Function(name) parameters.drCopay.ContainsKey(name))
        ' The current IMO is selected by its enum name, the same text the list holds.
        ComboBox_IMO_Override.SelectedItem = Me.IMO.ToString
        ComboBox_IMO_Override.Visible = True
        Label_IMO_Override.Visible = True

        initializing = False
    End Sub

    ''' <summary>Resets the input data fields by clearing them</summary>
    Private Sub InitializeFields()
        ' Everything below changes controls programmatically, so the flag stays raised until the
        ' end, and the quote signature is cleared along with the old quote.
        initializing = True
        quoteSignature = ""

        ' start off with a brand new quote object
        quote = New Quote(calculatorVersion)

        TextBox_BQ_AppAge.Text = ""
        ' Both date-of-birth pickers start at January 1 of the current year, set through their
        ' text.
        DateTimePicker_BQ_AppDob.Text = String.Format("01/01/{0}", DateTime.Today.Year)
        DateTimePicker_BQ_SpsDob.Text = String.Format("01/01/{0}", DateTime.Today.Year)
        TextBox_BQ_SpsAge.Text = ""
        TextBox_BQ_DepCnt.Text = ""

        ' clear the rateups on the quote
        TextBox_BQ_AppRateUp.Text = ""
        TextBox_BQ_SpsRateUp.Text = ""
        TextBox_CQ_DepRateUp.Text = ""

        TextBox_BQ_DepRateUp1.Text = ""
        TextBox_BQ_DepRateUp2.Text = ""
        TextBox_BQ_DepRateUp3.Text = ""
        TextBox_BQ_DepRateUp4.Text = ""
        TextBox_BQ_DepRateUp5.Text = ""
        TextBox_BQ_DepRateUp6.Text = ""
        TextBox_BQ_DepRateUp7.Text = ""
        TextBox_BQ_DepRateUp8.Text = ""
        TextBox_BQ_DepRateUp9.Text = ""
        TextBox_BQ_DepRateUp10.Text = ""
        Button_BQ_DepRateUp_Open.Enabled = False
        Panel_DepRateUp.Visible = False

        ' Each combo gets its own shallow copy of the shared list. Controls bound to the same list
        ' instance on one BindingContext would share a current position, so choosing the
        ' applicant's sex would also move the dependent's.
        ComboBox_BQ_AppSex.DataSource = parameters.sexRequired.Clone
        ComboBox_BQ_AppSex.DisplayMember = "DisplayMember"
        ComboBox_BQ_AppSex.ValueMember = "ValueMember"

        ComboBox_BQ_SpsSex.DataSource = parameters.sexOptional.Clone
        ComboBox_BQ_SpsSex.DisplayMember = "DisplayMember"
        ComboBox_BQ_SpsSex.ValueMember = "ValueMember"

        ComboBox_CQ_DepSex.DataSource = parameters.sexRequired.Clone
        ComboBox_CQ_DepSex.DisplayMember = "DisplayMember"
        ComboBox_CQ_DepSex.ValueMember = "ValueMember"

        ComboBox_BQ_AppTob.DataSource = parameters.tob.Clone
        ComboBox_BQ_AppTob.DisplayMember = "DisplayMember"
        ComboBox_BQ_AppTob.ValueMember = "ValueMember"

        ComboBox_BQ_SpsTob.DataSource = parameters.tob.Clone
        ComboBox_BQ_SpsTob.DisplayMember = "DisplayMember"
        ComboBox_BQ_SpsTob.ValueMember = "ValueMember"

        ComboBox_CQ_DepTob.DataSource = parameters.tob.Clone
        ComboBox_CQ_DepTob.DisplayMember = "DisplayMember"
        ComboBox_CQ_DepTob.ValueMember = "ValueMember"

        ' Restores the white back colour that the GotFocus handler leaves in place for the
        ' dependent count on the basic tab.
        TextBox_BQ_DepCnt.BackColor = Color.White
        ComboBox_BQ_AppType.Enabled = True
        ComboBox_BQ_AppType.DataSource = parameters.type.Clone
        ComboBox_BQ_AppType.DisplayMember = "DisplayMember"
        ComboBox_BQ_AppType.ValueMember = "ValueMember"

        ComboBox_BQ_SpsType.Enabled = True
        ComboBox_BQ_SpsType.DataSource = parameters.type.Clone
        ComboBox_BQ_SpsType.DisplayMember = "DisplayMember"
        ComboBox_BQ_SpsType.ValueMember = "ValueMember"

        ComboBox_OB_LifeInsurance.Enabled = True
        ComboBox_OB_LifeInsurance.DataSource = parameters.lifeInsurance.Clone
        ComboBox_OB_LifeInsurance.DisplayMember = "DisplayMember"
        ComboBox_OB_LifeInsurance.ValueMember = "ValueMember"

        ComboBox_OB_LifeInsurance.Enabled = True

        ComboBox_OB_Maternity.Enabled = True
        ComboBox_OB_Maternity.DataSource = parameters.maternity.Clone
        ComboBox_OB_Maternity.DisplayMember = "DisplayMember"
        ComboBox_OB_Maternity.ValueMember = "ValueMember"

        ComboBox_OB_SupplementalAccident.Enabled = True
        ComboBox_OB_SupplementalAccident.DataSource = parameters.supplementalAccident.Clone
        ComboBox_OB_SupplementalAccident.DisplayMember = "DisplayMember"
        ComboBox_OB_SupplementalAccident.ValueMember = "ValueMember"

        ' After the plan controls are disabled, zip and state are cleared, because the plan
        ' options that follow depend on the state.
        DisablePlanOptions()
        TextBox_Zip.Text = ""
        Label_State_Description.Text = ""
        TextBox_State.Text = ""

        ComboBox_PD_HSA_DeductibleCoinsurance.DataSource = Nothing
        ComboBox_PD_MM_Coinsurance.DataSource = Nothing
        ComboBox_PD_MM_Deductible.DataSource = Nothing

        ' The effective-date list depends on whether the administrative override is on.
        ComboBox_EffectiveDate.DataSource = parameters.GetEffectiveDates(Me.administrativeOverride)
        ComboBox_EffectiveDate.DisplayMember = "DisplayMember"
        ComboBox_EffectiveDate.ValueMember = "ValueMember"

        ' The default date follows the day of the month: on the 1st it is today; from the 2nd to
        ' the 15th it is the 15th of this month; after the 15th it is the 1st of next month. For
        ' example, the 20th of March picks 04/01 of that year.
        If Date.Now.Day = 1 Then
            ComboBox_EffectiveDate.SelectedValue = Date.Now.ToString("MM/dd/yyyy")
        ElseIf Date.Now.Day <= 15 Then
            ComboBox_EffectiveDate.SelectedValue = Date.Now.ToString("MM/15/yyyy")
        Else
            ComboBox_EffectiveDate.SelectedValue = Date.Now.AddMonths(1).ToString("MM/01/yyyy")
        End If

        ' If the computed date is not one of the list's values, the selection stays Nothing and
        ' the first listed date is used. An empty list leaves nothing selected.
        If ComboBox_EffectiveDate.SelectedValue Is Nothing Then
            Dim effectiveDate As String = ""

            For Each effectiveDateParameter As Parameter In ComboBox_EffectiveDate.DataSource
                effectiveDate = effectiveDateParameter.ValueMember
                Exit For
            Next
            If effectiveDate <> "" Then ComboBox_EffectiveDate.SelectedValue = effectiveDate
        End If

        ComboBox_PD_LifetimeMaximum.DataSource = parameters.lifetimeMaximum.Clone
        ComboBox_PD_LifetimeMaximum.DisplayMember = "DisplayMember"
        ComboBox_PD_LifetimeMaximum.ValueMember = "ValueMember"

        ComboBox_PD_Plan.DataSource = Nothing
        ComboBox_PD_PPO.DataSource = Nothing
        ComboBox_PD_Association.DataSource = Nothing

        ComboBox_OB_DrCopay.Enabled = True
        ' The doctor copay list is kept per IMO and looked up by the IMO's name.
        ' InitializeAdministrativeOverride offers only names that have an entry here.
        ComboBox_OB_DrCopay.DataSource = CType(parameters.drCopay(Me.IMO.ToString), ArrayList).Clone
        ComboBox_OB_DrCopay.DisplayMember = "DisplayMember"
        ComboBox_OB_DrCopay.ValueMember = "ValueMember"

        ComboBox_OB_RateGuarantee.Enabled = True
        ComboBox_OB_RateGuarantee.DataSource = parameters.rateGuarantee.Clone
        ComboBox_OB_RateGuarantee.DisplayMember = "DisplayMember"
        ComboBox_OB_RateGuarantee.ValueMember = "ValueMember"

        ComboBox_OB_RxBenefit.Enabled = True
        ComboBox_OB_RxBenefit.DataSource = parameters.rxBenefit.Clone
        ComboBox_OB_RxBenefit.DisplayMember = "DisplayMember"
        ComboBox_OB_RxBenefit.ValueMember = "ValueMember"

        ' Every state-specific benefit combo is bound, and then its state's group is hidden; there
        ' is one ToggleStateBenefits call each for CO, GA, MS and TX.
        ComboBox_CO_HHC.DataSource = parameters.state_CO_HHC.Clone
        ComboBox_CO_HHC.DisplayMember = "DisplayMember"
        ComboBox_CO_HHC.ValueMember = "ValueMember"
        ToggleStateBenefits("CO", ShowOrHide.Hide)

        ComboBox_GA_BMM.DataSource = parameters.state_GA_BMM.Clone
        ComboBox_GA_BMM.DisplayMember = "DisplayMember"
        ComboBox_GA_BMM.ValueMember = "ValueMember"

        ComboBox_GA_BMT.DataSource = parameters.state_GA_BMT.Clone
        ComboBox_GA_BMT.DisplayMember = "DisplayMember"
        ComboBox_GA_BMT.ValueMember = "ValueMember"

        ComboBox_GA_HHT.DataSource = parameters.state_GA_HHT.Clone
        ComboBox_GA_HHT.DisplayMember = "DisplayMember"
        ComboBox_GA_HHT.ValueMember = "ValueMember"

        ComboBox_GA_MDB.DataSource = parameters.state_GA_MDB.Clone
        ComboBox_GA_MDB.DisplayMember = "DisplayMember"
        ComboBox_GA_MDB.ValueMember = "ValueMember"

        ComboBox_GA_MOB.DataSource = parameters.state_GA_MOB.Clone
        ComboBox_GA_MOB.DisplayMember = "DisplayMember"
        ComboBox_GA_MOB.ValueMember = "ValueMember"
        ToggleStateBenefits("GA", ShowOrHide.Hide)

        ComboBox_MS_DSM.DataSource = parameters.state_MS_DSM.Clone
        ComboBox_MS_DSM.DisplayMember = "DisplayMember"
        ComboBox_MS_DSM.ValueMember = "ValueMember"

        ComboBox_MS_MAM.DataSource = parameters.state_MS_MAM.Clone
        ComboBox_MS_MAM.DisplayMember = "DisplayMember"
        ComboBox_MS_MAM.ValueMember = "ValueMember"

        ComboBox_MS_MIL.DataSource = parameters.state_MS_MIL.Clone
        ComboBox_MS_MIL.DisplayMember = "DisplayMember"
        ComboBox_MS_MIL.ValueMember = "ValueMember"

        ComboBox_MS_DAN.DataSource = parameters.state_MS_DAN.Clone
        ComboBox_MS_DAN.DisplayMember = "DisplayMember"
        ComboBox_MS_DAN.ValueMember = "ValueMember"

        ComboBox_MS_CIM.DataSource = parameters.state_MS_CIM.Clone
        ComboBox_MS_CIM.DisplayMember = "DisplayMember"
        ComboBox_MS_CIM.ValueMember = "ValueMember"
        ToggleStateBenefits("MS", ShowOrHide.Hide)

        ComboBox_TX_SMB.DataSource = parameters.state_TX_SMB.Clone
        ComboBox_TX_SMB.DisplayMember = "DisplayMember"
        ComboBox_TX_SMB.ValueMember = "ValueMember"
        ToggleStateBenefits("TX", ShowOrHide.Hide)

        TabControl_BQCQ.SelectedIndex = 0
        ' The dependents group box can sit on either quote tab, so it is moved back to the basic
        ' quote tab, and its count box gets tab index 7 there.
        TabPage_BQCQ_ChildQuote.Controls.Remove(GroupBox_BQCQ_Dependents)
        TabPage_BQCQ_BasicQuote.Controls.Add(GroupBox_BQCQ_Dependents)
        TextBox_BQ_DepCnt.TabIndex = 7

        ' The View checks are set by hand to match the quote tab selected next.
        MenuItem_View_Matrix.Checked = False
        MenuItem_View_Quote.Checked = True
        MenuItem_View_Proposal.Checked = False
        TabControl_QMA.SelectedIndex = 0

        ' initialize the list of matrix plans
        TableModel_Quote.Rows.Clear()
        TableModel_Matrix.Rows.Clear()

        ' Fresh tables drop any matrix plans that were available or selected for the previous
        ' quote.
        matrixPlansAvailable = New Hashtable
        matrixPlansSelected = New Hashtable

        ' initialize the proposal option elements
        Button_Cover2.Enabled = False
        TextBox_Cover2.Text = ""

        ' The registry's cover option "0", "1" or "2" picks one of the three cover radio buttons;
        ' any other value leaves them as they were.
        Select Case registry.ProposalOptions("proposalCover").ToString
            Case "0"
                RadioButton_Cover1.Checked = True
            Case "1"
                RadioButton_Cover2.Checked = True
                Button_Cover2.Enabled = True
                ' Only the file name after the last backslash is shown. For example, a stored path
                ' of C:\Letters\memo.rtf shows memo.rtf, and a path with no backslash is shown
                ' whole.
                TextBox_Cover2.Text = registry.ProposalOptions("proposalMemoFile").Substring(registry.ProposalOptions("proposalMemoFile").LastIndexOf("\") + 1)

                ' if the single quotes application is called, then there may not be a valid directory
                ' Setting the custom cover as such will allow the application to find it.
                If File.Exists(registry.ProposalOptions("proposalMemoFile")) = False Then
                    ShowError("140", "Could not find custom cover letter " & registry.ProposalOptions("proposalMemoFile") & vbNewLine & vbNewLine & "Please select an alternate cover letter.")
                    TabControl_QMA.SelectedIndex = 2
                    OpenCustomCoverLetter()
                Else
                    ' The letter's text goes into the quote with its file, as the letter picker does.
                    Dim letter As New RichTextBox
                    ' LoadFile called with only a path reads the file as RTF. Only the plain text
                    ' is copied into the quote.
                    letter.LoadFile(registry.ProposalOptions("proposalMemoFile"))
                    UpdateQuote("proposalMemoText", letter.Text, True)
                End If

            Case "2"
                RadioButton_Cover3.Checked = True
        End Select

        Select Case registry.ProposalOptions("proposalQuote").ToString
            Case "0"
                RadioButton_Quote1.Checked = True
            Case "1"
                RadioButton_Quote2.Checked = True
            Case "2"
                RadioButton_Quote3.Checked = True
        End Select

        ' The registry's proposal choices are written into the new quote whichever cover case ran
        ' above.
        UpdateQuote("proposalCover", CStr(registry.ProposalOptions("proposalCover")), True)
        UpdateQuote("proposalQuote", CStr(registry.ProposalOptions("proposalQuote")), True)
        UpdateQuote("proposalMemoFile", CStr(registry.ProposalOptions("proposalMemoFile")), True)

        ' Per-quote proposal form and document lookup tables start empty.
        proposalForms = New Hashtable
        documentLookUp = New Hashtable

        ' The client contact fields are blanked last, just before the flag is lowered.
        ComboBox_CI_Salutation.SelectedItem = ""
        TextBox_CI_FirstName.Text = ""
        TextBox_CI_MiddleInitial.Text = ""
        TextBox_CI_LastName.Text = ""
        TextBox_CI_Address1.Text = ""
        TextBox_CI_Address2.Text = ""
        TextBox_CI_City.Text = ""
        TextBox_CI_State.Text = ""
        TextBox_CI_Zip.Text = ""
        TextBox_CI_Phone_A.Text = ""
        TextBox_CI_Phone_B.Text = ""
        TextBox_CI_Phone_C.Text = ""
        TextBox_CI_Email.Text = ""

        ' The flag is lowered first, and the quote is reset only after every field has been
        ' written.
        initializing = False

        quote.Reset()
    End Sub

#Region "DirectoryServices"

    ''' <summary>Checks that the current version is behind the update version</summary>
    Private Function IsApplicableUpdate(ByVal CurrentVersion As String, ByVal UpdateVersion As String) As Boolean
        Try
            ' Each version is read as major.minor.build with numeric parts. Parts after the third
            ' are ignored.
            Dim currentVersionElements() As String = CurrentVersion.Split("."c)
            Dim currentMajor As Integer = Convert.ToInt32(currentVersionElements(0))
            Dim currentMinor As Integer = Convert.ToInt32(currentVersionElements(1))
            Dim currentBuild As Integer = Convert.ToInt32(currentVersionElements(2))

            Dim updateVersionElements() As String = UpdateVersion.Split("."c)
            Dim updateMajor As Integer = Convert.ToInt32(updateVersionElements(0))
            Dim updateMinor As Integer = Convert.ToInt32(updateVersionElements(1))
            Dim updateBuild As Integer = Convert.ToInt32(updateVersionElements(2))

            ' In Visual Basic, And binds tighter than Or, so this reads as three alternatives. It
            ' compares numerically: "1.9.0" against "1.10.0" is True because 9 < 10, while equal
            ' versions, or "2.0.0" against "1.9.9", give False.
            If currentMajor < updateMajor Or currentMajor = updateMajor And currentMinor < updateMinor Or currentMajor = updateMajor And currentMinor = updateMinor And currentBuild < updateBuild Then
                Return True
            End If
        Catch ex As Exception
            ' A version with fewer than three parts, or a part that is not a number, throws while
            ' parsing, and the method answers False.
            Return False
        End Try

        Return False
    End Function

#End Region

End Class
