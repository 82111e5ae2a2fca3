' Loads a quote into the main form, and creates, opens, prints, previews and re-rates quotes.
' Opening a quote closes the current one through QuoteClose, resets the fields, has the quote
' object read itself, and then calls QuoteLoad to copy its values into the controls. The shared
' initializing flag is raised while controls are filled from the quote and lowered afterwards.
' Print and preview share one pipeline: write the selected effective date into the quote, rate it
' with rateCalculator, pick the cover and page from the selected tab, have quote.PreviewPDF write
' the cached file, and show that file. QuoteRun rebuilds the tables only when the quote's
' signature has changed since the last run.
Imports System.Windows.Forms.DialogResult
Imports WelneTra.Errors
Imports WelneTra.Parameters

Partial Public Class Main
    Inherits Form

#Region "Quote"

    ''' <summary>
    ''' Copies every field of the current quote into the form's controls. Each combo box follows the
    ''' same order: set the data source, then DisplayMember and ValueMember, and only then
    ''' SelectedValue, because the value lookup depends on ValueMember already being set.
    ''' </summary>
    Private Sub QuoteLoad()
        Dim ppoNetworks As ArrayList
        Dim associations As ArrayList

        ' Stays True for the whole load and is lowered only as the last step of this method.
        initializing = True

        ' Set userinterface components
        TextBox_BQ_AppAge.Text = quote.appAge.ToString
        ' Dates go into the pickers as MM/dd/yyyy text.
        DateTimePicker_BQ_AppDob.Text = quote.appDob.ToString("MM/dd/yyyy")
        TextBox_BQ_SpsAge.Text = quote.spsAge.ToString
        DateTimePicker_BQ_SpsDob.Text = quote.spsDob.ToString("MM/dd/yyyy")
        TextBox_BQ_DepCnt.Text = quote.depCnt.ToString
        ' The dependent rate-up button and the ten dependent rate-up boxes are touched only when
        ' there is at least one dependent; with a count of zero the boxes keep whatever text they
        ' already had.
        Button_BQ_DepRateUp_Open.Enabled = (quote.depCnt > 0)
        TextBox_BQ_AppRateUp.Text = quote.appRateUp.ToString
        TextBox_BQ_SpsRateUp.Text = quote.spsRateUp.ToString
        If quote.depCnt > 0 Then
            TextBox_BQ_DepRateUp1.Text = quote.depRateUp1.ToString
            TextBox_BQ_DepRateUp2.Text = quote.depRateUp2.ToString
            TextBox_BQ_DepRateUp3.Text = quote.depRateUp3.ToString
            TextBox_BQ_DepRateUp4.Text = quote.depRateUp4.ToString
            TextBox_BQ_DepRateUp5.Text = quote.depRateUp5.ToString
            TextBox_BQ_DepRateUp6.Text = quote.depRateUp6.ToString
            TextBox_BQ_DepRateUp7.Text = quote.depRateUp7.ToString
            TextBox_BQ_DepRateUp8.Text = quote.depRateUp8.ToString
            TextBox_BQ_DepRateUp9.Text = quote.depRateUp9.ToString
            TextBox_BQ_DepRateUp10.Text = quote.depRateUp10.ToString
        End If
        ' Each combo gets its own Clone of the parameter list. Combos bound to the same list
        ' object in WinForms share one binding position, so without the clone, picking a value in
        ' one combo would also move the others bound to that list.
        ComboBox_BQ_AppSex.DataSource = parameters.sexRequired.Clone
        ComboBox_BQ_AppSex.DisplayMember = "DisplayMember"
        ComboBox_BQ_AppSex.ValueMember = "ValueMember"
        ComboBox_BQ_AppSex.SelectedValue = quote.appSex
        ComboBox_BQ_SpsSex.DataSource = parameters.sexOptional.Clone
        ComboBox_BQ_SpsSex.DisplayMember = "DisplayMember"
        ComboBox_BQ_SpsSex.ValueMember = "ValueMember"
        ComboBox_BQ_SpsSex.SelectedValue = quote.spsSex
        ComboBox_CQ_DepSex.DataSource = parameters.sexRequired.Clone
        ComboBox_CQ_DepSex.DisplayMember = "DisplayMember"
        ComboBox_CQ_DepSex.ValueMember = "ValueMember"
        ComboBox_CQ_DepSex.SelectedValue = quote.depSex
        ' A spouse sex of "-" stands for no spouse, so the spouse age box is blanked rather than
        ' showing the stored age.
        If quote.spsSex = "-" Then TextBox_BQ_SpsAge.Text = ""
        ComboBox_BQ_AppTob.DataSource = parameters.tob.Clone
        ComboBox_BQ_AppTob.DisplayMember = "DisplayMember"
        ComboBox_BQ_AppTob.ValueMember = "ValueMember"
        ComboBox_BQ_AppTob.SelectedValue = quote.appTob
        ComboBox_BQ_SpsTob.DataSource = parameters.tob.Clone
        ComboBox_BQ_SpsTob.DisplayMember = "DisplayMember"
        ComboBox_BQ_SpsTob.ValueMember = "ValueMember"
        ComboBox_BQ_SpsTob.SelectedValue = quote.spsTob
        ComboBox_CQ_DepTob.DataSource = parameters.tob.Clone
        ComboBox_CQ_DepTob.DisplayMember = "DisplayMember"
        ComboBox_CQ_DepTob.ValueMember = "ValueMember"
        ComboBox_CQ_DepTob.SelectedValue = quote.depTob
        ComboBox_BQ_AppType.DataSource = parameters.type.Clone
        ComboBox_BQ_AppType.DisplayMember = "DisplayMember"
        ComboBox_BQ_AppType.ValueMember = "ValueMember"
        ComboBox_BQ_AppType.SelectedValue = quote.appType
        ComboBox_BQ_SpsType.DataSource = parameters.type.Clone
        ComboBox_BQ_SpsType.DisplayMember = "DisplayMember"
        ComboBox_BQ_SpsType.ValueMember = "ValueMember"
        ComboBox_BQ_SpsType.SelectedValue = quote.spsType
        ComboBox_OB_LifeInsurance.DataSource = parameters.lifeInsurance.Clone
        ComboBox_OB_LifeInsurance.DisplayMember = "DisplayMember"
        ComboBox_OB_LifeInsurance.ValueMember = "ValueMember"
        ComboBox_OB_LifeInsurance.SelectedValue = quote.lifeInsurance
        ComboBox_OB_Maternity.DataSource = parameters.maternity.Clone
        ComboBox_OB_Maternity.DisplayMember = "DisplayMember"
        ComboBox_OB_Maternity.ValueMember = "ValueMember"
        ComboBox_OB_Maternity.SelectedValue = quote.maternity
        ComboBox_OB_SupplementalAccident.DataSource = parameters.supplementalAccident.Clone
        ComboBox_OB_SupplementalAccident.DisplayMember = "DisplayMember"
        ComboBox_OB_SupplementalAccident.ValueMember = "ValueMember"
        ComboBox_OB_SupplementalAccident.SelectedValue = quote.supplementalAccident
        ' A child quote (1) relabels the dependents group, greys the count box, and disables life
        ' insurance and maternity. A male applicant with no spouse on a basic quote disables only
        ' maternity. Any other combination leaves these controls as they are.
        If quote.childQuote = 1 Then
            GroupBox_BQCQ_Dependents.Text = "Additional Children"
            TextBox_BQ_DepCnt.BackColor = parameters.backColorLostFocus
            ComboBox_OB_LifeInsurance.Enabled = False
            ComboBox_OB_Maternity.Enabled = False
        ElseIf quote.childQuote = 0 And quote.appSex = "M" And quote.spsSex = "-" Then
            GroupBox_BQCQ_Dependents.Text = "Children"
            TextBox_BQ_DepCnt.BackColor = Color.White
            ComboBox_OB_Maternity.Enabled = False
        End If
        TextBox_Zip.Text = quote.zip.ToString
        ' parameters.states is looked up by the state code, so the label reads as the code
        ' followed by " - " and the looked-up text.
        Label_State_Description.Text = quote.state & " - " & parameters.states(quote.state)
        TextBox_State.Text = quote.state
        ComboBox_PD_HSA_DeductibleCoinsurance.Enabled = True
        ComboBox_PD_MM_Coinsurance.Enabled = True
        ComboBox_PD_MM_Deductible.Enabled = True

        ' Set effective date and use the corresponding ppo networks
        ComboBox_EffectiveDate.DataSource = parameters.GetEffectiveDates(administrativeOverride)
        ComboBox_EffectiveDate.DisplayMember = "DisplayMember"
        ComboBox_EffectiveDate.ValueMember = "ValueMember"
        ComboBox_EffectiveDate.SelectedValue = quote.effectiveDate.ToString("MM/dd/yyyy")
        ' When the stored date is not among the offered dates, no item matches and SelectedValue
        ' stays Nothing. The loop then takes only the first offered date, and the result is
        ' written back to the quote. If the list is empty, effectiveDate0 stays "" and the
        ' selection is left unset.
        If ComboBox_EffectiveDate.SelectedValue Is Nothing Then
            Dim effectiveDateParameter As Parameter
            Dim effectiveDate0 As String = ""
            For Each effectiveDateParameter In CType(ComboBox_EffectiveDate.DataSource, IEnumerable)
                effectiveDate0 = effectiveDateParameter.ValueMember
                Exit For
            Next
            If effectiveDate0 <> "" Then ComboBox_EffectiveDate.SelectedValue = effectiveDate0
            UpdateQuote("effectiveDate", CStr(ComboBox_EffectiveDate.SelectedValue), True)
        End If

        ' Lifetime Max
        ComboBox_PD_LifetimeMaximum.DataSource = parameters.lifetimeMaximum.Clone
        ComboBox_PD_LifetimeMaximum.DisplayMember = "DisplayMember"
        ComboBox_PD_LifetimeMaximum.ValueMember = "ValueMember"
        ComboBox_PD_LifetimeMaximum.SelectedValue = quote.lifetimeMaximum.ToString

        ' Use the plan and ppo networks that are available in applicant zip area
        ComboBox_PD_Plan.Enabled = True
        ' A fresh list is filled by VerifyZip from the quote's zip and effective date. It runs
        ' after the effective-date fallback above, and since the list is new on every load it is
        ' bound without cloning.
        ppoNetworks = New ArrayList
        rateCalculator.VerifyZip(quote.zip, quote.effectiveDate, ppoNetworks)
        ComboBox_PD_PPO.DataSource = ppoNetworks
        ComboBox_PD_PPO.DisplayMember = "DisplayMember"
        ComboBox_PD_PPO.ValueMember = "ValueMember"
        ComboBox_PD_PPO.SelectedValue = quote.ppoNetwork

        ' Association
        If (quote.state = "CO" Or quote.state = "GA") Then
            associations = CType(CType(parameters.associationOptional.Item(IMO.ToString), ArrayList).Clone, ArrayList)
        Else
            associations = CType(CType(parameters.associationRequired.Item(IMO.ToString), ArrayList).Clone, ArrayList)
        End If
        ComboBox_PD_Association.DataSource = associations
        ComboBox_PD_Association.DisplayMember = "DisplayMember"
        ComboBox_PD_Association.ValueMember = "ValueMember"
        ComboBox_PD_Association.SelectedValue = quote.association

        ' Doctor's Visit Copay
        ComboBox_OB_DrCopay.DataSource = CType(parameters.drCopay.Item(IMO.ToString), ArrayList).Clone
        ComboBox_OB_DrCopay.DisplayMember = "DisplayMember"
        ComboBox_OB_DrCopay.ValueMember = "ValueMember"
        ComboBox_OB_DrCopay.SelectedValue = quote.drCopay

        ' Rate Guarantee
        ComboBox_OB_RateGuarantee.DataSource = parameters.rateGuarantee.Clone
        ComboBox_OB_RateGuarantee.DisplayMember = "DisplayMember"
        ComboBox_OB_RateGuarantee.ValueMember = "ValueMember"
        ' The numeric rate guarantee, like the lifetime maximum above, is matched by its string
        ' form.
        ComboBox_OB_RateGuarantee.SelectedValue = quote.rateGuarantee.ToString

        'Rx Benefit
        ComboBox_OB_RxBenefit.DataSource = parameters.rxBenefit.Clone
        ComboBox_OB_RxBenefit.DisplayMember = "DisplayMember"
        ComboBox_OB_RxBenefit.ValueMember = "ValueMember"
        ComboBox_OB_RxBenefit.SelectedValue = quote.rxBenefit

        ' State Specific Fields
        ComboBox_CO_HHC.DataSource = parameters.state_CO_HHC.Clone
        ComboBox_CO_HHC.DisplayMember = "DisplayMember"
        ComboBox_CO_HHC.ValueMember = "ValueMember"
        ComboBox_CO_HHC.SelectedValue = quote.state_CO_HHC

        ComboBox_GA_BMM.DataSource = parameters.state_GA_BMM.Clone
        ComboBox_GA_BMM.DisplayMember = "DisplayMember"
        ComboBox_GA_BMM.ValueMember = "ValueMember"
        ComboBox_GA_BMM.SelectedValue = quote.state_GA_BMM

        ComboBox_GA_BMT.DataSource = parameters.state_GA_BMT.Clone
        ComboBox_GA_BMT.DisplayMember = "DisplayMember"
        ComboBox_GA_BMT.ValueMember = "ValueMember"
        ComboBox_GA_BMT.SelectedValue = quote.state_GA_BMT

        ComboBox_GA_HHT.DataSource = parameters.state_GA_HHT.Clone
        ComboBox_GA_HHT.DisplayMember = "DisplayMember"
        ComboBox_GA_HHT.ValueMember = "ValueMember"
        ComboBox_GA_HHT.SelectedValue = quote.state_GA_HHT

        ComboBox_GA_MDB.DataSource = parameters.state_GA_MDB.Clone
        ComboBox_GA_MDB.DisplayMember = "DisplayMember"
        ComboBox_GA_MDB.ValueMember = "ValueMember"
        ComboBox_GA_MDB.SelectedValue = quote.state_GA_MDB

        ComboBox_GA_MOB.DataSource = parameters.state_GA_MOB.Clone
        ComboBox_GA_MOB.DisplayMember = "DisplayMember"
        ComboBox_GA_MOB.ValueMember = "ValueMember"
        ComboBox_GA_MOB.SelectedValue = quote.state_GA_MOB

        ComboBox_MS_DSM.DataSource = parameters.state_MS_DSM.Clone
        ComboBox_MS_DSM.DisplayMember = "DisplayMember"
        ComboBox_MS_DSM.ValueMember = "ValueMember"
        ComboBox_MS_DSM.SelectedValue = quote.state_MS_DSM

        ComboBox_MS_MAM.DataSource = parameters.state_MS_MAM.Clone
        ComboBox_MS_MAM.DisplayMember = "DisplayMember"
        ComboBox_MS_MAM.ValueMember = "ValueMember"
        ComboBox_MS_MAM.SelectedValue = quote.state_MS_MAM

        ComboBox_MS_MIL.DataSource = parameters.state_MS_MIL.Clone
        ComboBox_MS_MIL.DisplayMember = "DisplayMember"
        ComboBox_MS_MIL.ValueMember = "ValueMember"
        ComboBox_MS_MIL.SelectedValue = quote.state_MS_MIL

        ComboBox_MS_DAN.DataSource = parameters.state_MS_DAN.Clone
        ComboBox_MS_DAN.DisplayMember = "DisplayMember"
        ComboBox_MS_DAN.ValueMember = "ValueMember"
        ComboBox_MS_DAN.SelectedValue = quote.state_MS_DAN

        ComboBox_MS_CIM.DataSource = parameters.state_MS_CIM.Clone
        ComboBox_MS_CIM.DisplayMember = "DisplayMember"
        ComboBox_MS_CIM.ValueMember = "ValueMember"
        ComboBox_MS_CIM.SelectedValue = quote.state_MS_CIM

        ComboBox_TX_SMB.DataSource = parameters.state_TX_SMB.Clone
        ComboBox_TX_SMB.DisplayMember = "DisplayMember"
        ComboBox_TX_SMB.ValueMember = "ValueMember"
        ComboBox_TX_SMB.SelectedValue = quote.state_TX_SMB

        If quote.state = "CO" Or quote.state = "GA" Or quote.state = "MS" Or quote.state = "TX" Then
            ToggleStateBenefits(quote.state, ShowOrHide.Show)
        End If

        ' Additional Child
        TabControl_BQCQ.SelectedIndex = quote.childQuote
        Select Case quote.childQuote
            Case 0
                TabPage_BQCQ_ChildQuote.Controls.Remove(GroupBox_BQCQ_Dependents)
                TabPage_BQCQ_BasicQuote.Controls.Add(GroupBox_BQCQ_Dependents)
                TextBox_BQ_DepCnt.TabIndex = 7
            Case 1
                TabPage_BQCQ_BasicQuote.Controls.Remove(GroupBox_BQCQ_Dependents)
                TabPage_BQCQ_ChildQuote.Controls.Add(GroupBox_BQCQ_Dependents)
                TextBox_BQ_DepCnt.TabIndex = 18
        End Select

        initializing = False
    End Sub

    ''' <summary>
    ''' When the registry asks for a save prompt, QuoteClose must return True, and a False return
    ''' cancels the new quote. Otherwise the current quote, if there is one, is closed directly
    ''' without a prompt. Both paths then reset the fields, show the workspace and clear the
    ''' caption.
    ''' </summary>
    Private Sub QuoteNew()
        If registry.PromptToSaveQuote Then
            If Not QuoteClose() Then Exit Sub
            InitializeFields()
            SetWorkspace(ShowOrHide.Show, False)
            UpdateWindowCaption("")
        Else
            If Not quote Is Nothing Then quote.Close()
            InitializeFields()
            SetWorkspace(ShowOrHide.Show, False)
            UpdateWindowCaption("")
        End If
    End Sub

    ''' <summary>
    ''' A quoteId of 0 means the user picks the quote in a dialog; any other id is opened directly.
    ''' defaultQuote changes two things: a failed open clears the default with SetDefaultQuote(0),
    ''' and a successful open shows the editable workspace instead of a cached document.
    ''' </summary>
    Friend Sub QuoteOpen(Optional ByVal quoteId As Integer = 0, Optional ByVal defaultQuote As Boolean = False)
        Dim quoteDialog As OpenQuoteDialog
        Dim quoteCached As Boolean

        ' Open Dialog
        If quoteId = 0 Then
            quoteDialog = New OpenQuoteDialog(registry.SavedQuotesPath)
            ' The dialog is disposed on every exit path: cancel, a refused close, an open error,
            ' and right after the chosen id is read.
            AddOwnedForm(quoteDialog)
            If quoteDialog.ShowDialog = OK Then
                ' QuoteClose runs before InitializeFields, so refusing to close leaves the current
                ' quote and its fields untouched.
                If Not QuoteClose() Then quoteDialog.Dispose() : Exit Sub
                InitializeFields()
                Try
                    ' The id is read from the dialog before it is disposed.
                    quoteId = quoteDialog.quoteId
                    quoteDialog.Dispose()
                    quote.Open(quoteId, False)
                Catch ex As Exception
                    ' An open failure is reported with code 122 and the status is reset. At that
                    ' point the fields have already been reinitialized.
                    ShowError("122", ex.Message)
                    UpdateStatusHelp("READY", "")
                    quoteDialog.Dispose()
                    Exit Sub
                End Try
            Else
                quoteDialog.Dispose()
                Exit Sub
            End If

            ' Open Quote
        Else
            If Not QuoteClose() Then Exit Sub
            InitializeFields()
            Try
                quote.Open(quoteId, False)
            Catch ex As Exception
                If defaultQuote Then SetDefaultQuote(0)
                ShowError("122", ex.Message)
                UpdateStatusHelp("READY", "")
                Exit Sub
            End Try
        End If

        ' Open Quote
        Me.Cursor = Cursors.WaitCursor
        StatusBarPanel_Help.Text = "Opening Quote # " & quoteId & "..."
        QuoteLoad()
        ' QuoteLoad lowered the flag when it finished, so it is raised again while the proposal
        ' and contact fields are filled.
        initializing = True
        MenuItem_View_Matrix.Checked = False
        MenuItem_View_Quote.Checked = False
        MenuItem_View_Proposal.Checked = True
        ' Tab 2 is the proposal tab, which matches the View menu check set just above.
        TabControl_QMA.SelectedIndex = 2
        Button_Cover2.Enabled = False
        ' Covers 0, 1 and 2 map to the three radio buttons. Only cover 1 enables Button_Cover2 and
        ' shows the memo's file name, which is the text after the last backslash:
        ' "C:\Letters\memo.rtf" gives "memo.rtf", and a path with no backslash gives back the
        ' whole path because LastIndexOf returns -1. A missing memo file raises error 140 and asks
        ' the user to pick another letter.
        Select Case quote.proposalCover
            Case 0
                RadioButton_Cover1.Checked = True
            Case 1
                RadioButton_Cover2.Checked = True
                Button_Cover2.Enabled = True
                TextBox_Cover2.Text = quote.proposalMemoFile.Substring(quote.proposalMemoFile.LastIndexOf("\") + 1)
                If Not System.IO.File.Exists(quote.proposalMemoFile) Then
                    ShowError("140", "Could not find custom cover letter " & quote.proposalMemoFile & vbNewLine & vbNewLine & "Please select an alternate cover letter.")
                    TabControl_QMA.SelectedIndex = 2
                    OpenCustomCoverLetter()
                End If
            Case 2
                RadioButton_Cover3.Checked = True
        End Select
        Select Case quote.proposalQuote
            Case 0 : RadioButton_Quote1.Checked = True
            Case 1 : RadioButton_Quote2.Checked = True
            Case 2 : RadioButton_Quote3.Checked = True
        End Select
        ' The proposal forms are taken from the quote before UpdateDocumentLookup runs.
        proposalForms = quote.ProposalForms
        UpdateDocumentLookup()
        ComboBox_CI_Salutation.SelectedItem = quote.ci_salutation
        TextBox_CI_FirstName.Text = quote.ci_firstName
        TextBox_CI_MiddleInitial.Text = quote.ci_middleInitial
        TextBox_CI_LastName.Text = quote.ci_lastName
        TextBox_CI_Address1.Text = quote.ci_address1
        TextBox_CI_Address2.Text = quote.ci_address2
        TextBox_CI_City.Text = quote.ci_city
        ' The contact state and zip are taken from the quote's rating fields, not from separate
        ' contact fields.
        TextBox_CI_State.Text = quote.state
        TextBox_CI_Zip.Text = quote.zip.ToString
        TextBox_CI_Phone_A.Text = quote.ci_phone_a
        TextBox_CI_Phone_B.Text = quote.ci_phone_b
        TextBox_CI_Phone_C.Text = quote.ci_phone_c
        TextBox_CI_Email.Text = quote.ci_email

        ' UpdatePlan and the caption and MRU updates run only after the flag is lowered.
        initializing = False
        UpdatePlan()
        UpdateWindowCaption(quote.GetDescription)
        UpdateMRUList(quote.Id, quote.GetApplicant)
        ' Whether a cached file exists decides the view. If the browser cannot show that file, or
        ' there is no cached file, the quote opens for editing and the workspace is shown without
        ' the viewer.
        If System.IO.File.Exists(quote.GetCachedFilename) Then
            quoteCached = True
        Else
            quoteCached = False
        End If

        If defaultQuote Then
            SetWorkspace(ShowOrHide.Show, False)
        ElseIf quoteCached Then
            Try
                NewWebBrowser(quote.GetCachedFilename)
                SetWorkspace(ShowOrHide.Show, True)
            Catch e As Exception
                QuoteEdit()
                SetWorkspace(ShowOrHide.Show, False)
            End Try
        Else
            QuoteEdit()
            SetWorkspace(ShowOrHide.Show, False)
        End If

        UpdateStatusHelp("READY", "")
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Each print replaces previewDialog. Errors from closing the old dialog are ignored, and the
    ''' Finally block makes sure a new dialog is created even when Close throws.
    ''' </summary>
    Private Sub QuotePrint()
        Dim coverLetterText As String
        Dim oopMax As Hashtable
        Dim quoteCovers As Byte
        Dim quotePage As Byte
        Dim quotes As Hashtable
        Dim quoteResults As Hashtable

        UpdateStatusHelp("PRINT", "")

        ' Close PreviewDialog
        Try
            If Not previewDialog Is Nothing Then previewDialog.Close()
        Catch
        Finally
            previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            AddOwnedForm(previewDialog)
        End Try

        Try
            ' Print Quote if no changes
            If Not quote.IsNew And Panel_Workspace_PDFViewer.Visible Then
                ' Print the browser
                Me.WebBrowser.ShowPrintDialog()
            Else
                Try
                    ' The combo's effective date is written into the quote before rating, so the
                    ' output uses the date on screen.
                    UpdateQuote("effectiveDate", CStr(ComboBox_EffectiveDate.SelectedValue), False)
                    coverLetterText = ""
                    ' On the proposal tab (2), the cover and page come from the quote's proposal
                    ' settings. Any other tab uses cover 2 and its own index as the page, so tab 0
                    ' gives page 0 and tab 1 gives page 1.
                    Select Case TabControl_QMA.SelectedIndex
                        Case 2
                            quoteCovers = quote.proposalCover
                            quotePage = quote.proposalQuote
                        Case Else
                            quoteCovers = 2
                            quotePage = Convert.ToByte(TabControl_QMA.SelectedIndex)
                    End Select
                    If quoteCovers = 1 Then coverLetterText = quote.proposalMemoText
                    ' The calculators are given quote.Clone rather than the live quote object. The
                    ' single-plan result is broken out by benefits, and the matrix results cover
                    ' matrixPlansSelected.
                    quoteResults = rateCalculator.CalculateQuote(quote.Clone, Rates.BreakOuts.Benefits)
                    quotes = rateCalculator.CalculateQuotes(matrixPlansSelected, quote.Clone)
                    oopMax = Plans.GetOopMax(ratesDatabase, IMO, quote.state)
                    ' PreviewPDF writes the file named by GetCachedFilename, and the preview
                    ' dialog then loads that same file and opens the print dialog.
                    quote.PreviewPDF(quoteResults, quotes, matrixPlansSelected, oopMax, quotePage, quoteCovers, coverLetterText)
                    previewDialog.OpenFile(quote.GetCachedFilename, "", 0)
                    previewDialog.WebBrowser.ShowPrintDialog()
                Catch ex As Exception
                    TabControl_QMA.SelectedIndex = 2
                    ShowError("128", ex.Message)
                End Try
            End If
        Catch ex As Exception
            ShowError("231", ex.Message)
        End Try

        UpdateStatusHelp("READY", "")
    End Sub

    ''' <summary>
    ''' Builds the same document as QuotePrint, but always regenerates it and shows it through
    ''' Preview instead of a print dialog. Here rating runs before the cover and page are chosen.
    ''' </summary>
    Private Sub QuotePrintPreview()
        Dim coverLetterText As String
        Dim oopMax As Hashtable
        Dim quoteCovers As Byte
        Dim quotePage As Byte
        Dim quotes As Hashtable
        Dim quoteResults As Hashtable
        UpdateStatusHelp("PREVIEW", "")

        Try
            UpdateQuote("effectiveDate", CStr(ComboBox_EffectiveDate.SelectedValue), False)
            quoteResults = rateCalculator.CalculateQuote(quote.Clone, Rates.BreakOuts.Benefits)
            quotes = rateCalculator.CalculateQuotes(matrixPlansSelected, quote.Clone)
            oopMax = Plans.GetOopMax(ratesDatabase, IMO, quote.state)
            coverLetterText = ""
            Select Case TabControl_QMA.SelectedIndex
                Case 2
                    quoteCovers = quote.proposalCover
                    quotePage = quote.proposalQuote
                Case Else
                    quoteCovers = 2
                    quotePage = Convert.ToByte(TabControl_QMA.SelectedIndex)
            End Select
            ' Only with cover 1 does the memo text go into the PDF. For the other covers,
            ' coverLetterText stays empty.
            If quoteCovers = 1 Then coverLetterText = quote.proposalMemoText
            quote.PreviewPDF(quoteResults, quotes, matrixPlansSelected, oopMax, quotePage, quoteCovers, coverLetterText)
            Preview(quote.GetCachedFilename, "", 0)
        Catch ex As Exception
            ' On failure, the user goes back to the proposal tab and error 128 is shown, the same
            ' as when printing.
            TabControl_QMA.SelectedIndex = 2
            ShowError("128", ex.Message)
        End Try
        UpdateStatusHelp("READY", "")
    End Sub

    ''' <summary>
    ''' An invalid quote makes Verify throw, and the message goes to the status bar rather than an
    ''' error dialog. The tables are rebuilt only when the signature differs from the one stored at
    ''' the last run, so running again without edits does nothing.
    ''' </summary>
    Private Sub QuoteRun()
        Try
            quote.Verify()
            If quoteSignature <> quote.GetSignature Then
                ' The new signature is recorded before UpdateTables runs.
                quoteSignature = quote.GetSignature
                UpdateTables()
                UpdateStatusHelp("READY", "")
            End If
        Catch ex As Exception
            StatusBarPanel_Help.Text = "Unable to quote. " & ex.Message
        End Try
    End Sub

#End Region

End Class
