' Saves the current quote to a PDF location and turns combo box and tab changes on the Main form
' into named field updates on the shared quote object. QuoteSave checks required fields, asks for
' a file, rates two separate clones of the quote and passes the results to the quote's save
' method, then refreshes the recent list and enables printing. Every event handler returns at once
' while the shared initializing flag is True. Several handlers set that flag while they change
' other combos, so the events those changes raise are ignored. Many handlers follow UpdateQuote
' with refresh calls such as UpdatePlan, UpdateRxBenefit or UpdateRateGuarantee, which rebuild
' dependent options.
Imports System.IO
Imports XPTable.Models
Imports WelneTra.Parameters
Partial Public Class Main
    Inherits Form

    ''' <summary>
    ''' saveMode picks the path. A quote that was never saved, or any SaveAsNew, must pass
    ''' validation and get a file location. An already saved quote is saved in place, unless its
    ''' quote attachment file is gone, in which case a location is asked for again. Each early exit
    ''' resets the status to "READY" and the cursor itself, because those exits skip the reset at
    ''' the end of the method.
    ''' </summary>
    Private Sub QuoteSave(Optional ByVal saveMode As SaveAs = SaveAs.None)
        Cursor = Cursors.WaitCursor
        UpdateStatusHelp("SAVE", "")
        Dim sfdDialog As SaveFileDialog
        Dim saveToLocation As String = ""
        ' The combo's effective date is written into the quote first, so both the validation and
        ' the rate calculations below use the value now shown.
        UpdateQuote("effectiveDate", CStr(ComboBox_EffectiveDate.SelectedValue), False)
        Try
            ' VB's Or evaluates both sides. A saved quote with SaveAs.None or SaveAsDefault skips
            ' validation and the dialog and goes straight to the three-way save branch.
            If quote.IsNew Or saveMode = SaveAs.SaveAsNew Then
                Dim fields As New ArrayList
                ' MeetsSavingRequirements fills fields with the names of the missing items. Each
                ' name becomes its own " - name" line under the heading, so two missing items give
                ' two bullet lines.
                If Not quote.MeetsSavingRequirements(fields, True) Then
                    Dim msg As String = "Please verify the following (required) fields have been completed before saving: " & vbCrLf & vbCrLf
                    For Each field As Object In fields
                        msg = msg & (" - " & field & vbCrLf)
                    Next
                    MessageBox.Show(msg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' After the message, tab index 2 of TabControl_QMA is selected unless it
                    ' already is, and nothing is saved.
                    If Not TabControl_QMA.SelectedIndex = 2 Then TabControl_QMA.SelectedIndex = 2
                    UpdateStatusHelp("READY", "")
                    Cursor = Cursors.Arrow
                    Exit Sub
                End If
                ' The dialog opens in registry.SavedQuotesPath with the applicant name as the file
                ' name. AddExtension adds .pdf when the user types none, and OverwritePrompt asks
                ' before an existing file is replaced. Cancel or an empty name leaves without
                ' saving.
                sfdDialog = New SaveFileDialog
                With sfdDialog
                    .AddExtension = True
                    .CheckFileExists = False
                    .CheckPathExists = True
                    .FileName = quote.GetApplicant
                    .Filter = "PDF Files (*.pdf)|*.pdf"
                    .InitialDirectory = registry.SavedQuotesPath
                    .OverwritePrompt = True
                    .Title = "Save Quote As"
                    If .ShowDialog() = DialogResult.OK Then
                        If Not .FileName = "" Then
                            saveToLocation = .FileName
                        Else
                            UpdateStatusHelp("READY", "")
                            Cursor = Cursors.Arrow
                            Exit Sub
                        End If
                    Else
                        UpdateStatusHelp("READY", "")
                        Cursor = Cursors.Arrow
                        Exit Sub
                    End If
                End With
                sfdDialog.Dispose()
            End If
            ' Every save call gets the same arguments: the Primary breakout rate of one clone, the
            ' rates of every plan in matrixPlansSelected for a second clone, the selected plans
            ' themselves, the out-of-pocket maximum for the current IMO and quote.state, and a
            ' location.
            If quote.IsNew Then
                quote.Save(rateCalculator.CalculateQuote(quote.Clone(), Rates.BreakOuts.Primary), rateCalculator.CalculateQuotes(matrixPlansSelected, quote.Clone()), matrixPlansSelected, Plans.GetOopMax(ratesDatabase, IMO, quote.state), saveToLocation)
            ElseIf saveMode = SaveAs.SaveAsNew Then
                quote.SaveAsNew(rateCalculator.CalculateQuote(quote.Clone(), Rates.BreakOuts.Primary), rateCalculator.CalculateQuotes(matrixPlansSelected, quote.Clone()), matrixPlansSelected, Plans.GetOopMax(ratesDatabase, IMO, quote.state), saveToLocation)
            Else
                ' If the quote's attachment file still exists on disk, the quote is saved with
                ' Nothing as its location. Otherwise the user picks a new PDF location with the
                ' same dialog settings as above.
                If File.Exists(quote.GetAttachment(Attachment.Quote)) Then
                    quote.Save(rateCalculator.CalculateQuote(quote.Clone(), Rates.BreakOuts.Primary), rateCalculator.CalculateQuotes(matrixPlansSelected, quote.Clone()), matrixPlansSelected, Plans.GetOopMax(ratesDatabase, IMO, quote.state), Nothing)
                Else
                    sfdDialog = New SaveFileDialog
                    With sfdDialog
                        .AddExtension = True
                        .CheckFileExists = False
                        .CheckPathExists = True
                        .FileName = quote.GetApplicant
                        .Filter = "PDF Files (*.pdf)|*.pdf"
                        .InitialDirectory = registry.SavedQuotesPath
                        .OverwritePrompt = True
                        .Title = "Save Quote As"
                        If .ShowDialog() = DialogResult.OK Then
                            If Not .FileName = "" Then
                                saveToLocation = .FileName
                            Else
                                UpdateStatusHelp("READY", "")
                                Cursor = Cursors.Arrow
                                Exit Sub
                            End If
                        Else
                            UpdateStatusHelp("READY", "")
                            Cursor = Cursors.Arrow
                            Exit Sub
                        End If
                    End With
                    sfdDialog.Dispose()
                    quote.Save(rateCalculator.CalculateQuote(quote.Clone(), Rates.BreakOuts.Primary), rateCalculator.CalculateQuotes(matrixPlansSelected, quote.Clone()), matrixPlansSelected, Plans.GetOopMax(ratesDatabase, IMO, quote.state), saveToLocation)
                End If
            End If
            ' These steps run only after a save returns without an exception. SaveAsDefault also
            ' records quote.Id as the default. The recent-files list gets the id and the applicant
            ' name, and the print, preview and save-as commands are enabled.
            If saveMode = SaveAs.SaveAsDefault Then SetDefaultQuote(quote.Id)
            UpdateMRUList(quote.Id, quote.GetApplicant)
            MenuItem_File_Print.Enabled = True
            MenuItem_File_PrintPreview.Enabled = True
            MenuItem_File_SaveAs.Enabled = True
            ToolBarButton_Print.Enabled = True
            ToolBarButton_PrintPreview.Enabled = True
            UpdateWindowCaption("")
        Catch e As Exception
            TabControl_QMA.SelectedIndex = 2
            ShowError("121", e.Message)
        End Try
        UpdateStatusHelp("READY", "")
        Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Only one viewer is kept, in previewDialog. An existing dialog that is not yet disposed is
    ''' closed and disposed first, so every call shows a new viewer owned by Main. If OpenFile or
    ''' Show throws, only a warning naming the file is shown.
    ''' </summary>
    Private Sub Preview(ByVal filename As String, Optional ByVal description As String = "", Optional ByVal pageToLoad As Integer = 0)
        If previewDialog Is Nothing Then
            previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            AddOwnedForm(previewDialog)
        ElseIf previewDialog.IsDisposed Then
            previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            AddOwnedForm(previewDialog)
        Else
            previewDialog.Close()
            previewDialog.Dispose()
            previewDialog = New PreviewDialog(PreviewDialog.ViewerMode.Application)
            AddOwnedForm(previewDialog)
        End If
        Try
            previewDialog.OpenFile(filename, description, pageToLoad)
            previewDialog.Show()
        Catch ex As Exception
            MessageBox.Show("Failed to open " & filename, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' hadSpouse comes from the quote's value before this change, where "-" means no spouse. The
    ''' applicant and spouse sexes are kept opposite: picking "M" for one when the other is also "M"
    ''' turns the other into "F". Any value other than "M" makes the other "M". initializing stays
    ''' True while these cross-updates run, so the events they raise on the other combo return at
    ''' once.
    ''' </summary>
    Private Sub SelectedIndexChanged_ComboBox_BQ_AppSex_SpsSex_DepSex(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_BQ_SpsSex.SelectedIndexChanged, ComboBox_BQ_AppSex.SelectedIndexChanged, ComboBox_CQ_DepSex.SelectedIndexChanged
        If initializing Then Exit Sub
        Dim sex As ComboBox = sender
        Dim hadSpouse As Boolean
        Dim hasSpouse As Boolean = False
        If quote.spsSex <> "-" Then hadSpouse = True Else hadSpouse = False
        initializing = True
        If sex Is ComboBox_BQ_AppSex Then
            If ComboBox_BQ_SpsSex.SelectedValue <> "-" Then
                If ComboBox_BQ_AppSex.SelectedValue = ComboBox_BQ_SpsSex.SelectedValue Then
                    If ComboBox_BQ_AppSex.SelectedValue = "M" Then ComboBox_BQ_SpsSex.SelectedValue = "F" Else ComboBox_BQ_SpsSex.SelectedValue = "M"
                    UpdateQuote("spsSex", ComboBox_BQ_SpsSex.SelectedValue, True)
                End If
            End If
            UpdateQuote("appSex", ComboBox_BQ_AppSex.SelectedValue, False)
        ElseIf sex Is ComboBox_CQ_DepSex Then
            UpdateQuote("depSex", ComboBox_CQ_DepSex.SelectedValue, False)
        ElseIf sex Is ComboBox_BQ_SpsSex Then
            If ComboBox_BQ_SpsSex.SelectedValue <> "-" Then
                hasSpouse = True
                If ComboBox_BQ_SpsSex.SelectedValue = ComboBox_BQ_AppSex.SelectedValue Then
                    If ComboBox_BQ_SpsSex.SelectedValue = "M" Then ComboBox_BQ_AppSex.SelectedValue = "F" Else ComboBox_BQ_AppSex.SelectedValue = "M"
                    UpdateQuote("appSex", ComboBox_BQ_AppSex.SelectedValue, True)
                End If
                ' The age is floor(days since the birth date / 365.25). For example, 14609 days
                ' gives 39.997, so the age is 39. CDate throws if the date picker's text cannot be
                ' parsed as a date.
                Dim spsAge As Integer = CInt(Math.Floor(DateTime.Today.Subtract(CDate(DateTimePicker_BQ_SpsDob.Text)).TotalDays / 365.25))
                TextBox_BQ_SpsAge.Text = spsAge
                UpdateQuote("spsAge", spsAge, True)
                ' Adding a spouse lowers the dependent count by one when it already equals
                ' maximumDepCnt, for example from the maximum to the maximum minus one. The count
                ' is checked first, so Convert.ToInt32 only runs on text that VerifyDepCnt
                ' accepts.
                If VerifyDepCnt(TextBox_BQ_DepCnt.Text) Then
                    If Convert.ToInt32(TextBox_BQ_DepCnt.Text) = maximumDepCnt Then
                        TextBox_BQ_DepCnt.Text = Convert.ToInt32(TextBox_BQ_DepCnt.Text) - 1
                        UpdateQuote("depCnt", TextBox_BQ_DepCnt.Text, True)
                    End If
                End If
            Else
                hasSpouse = False
                TextBox_BQ_SpsAge.Text = ""
                UpdateQuote("spsAge", 0, True)
            End If
            ' The third argument is True only when a spouse was present before and "-" is now
            ' selected.
            UpdateQuote("spsSex", ComboBox_BQ_SpsSex.SelectedValue, (hadSpouse And Not hasSpouse))
        End If
        initializing = False
        ' This is an exclusive or. When a spouse is added or removed, the whole plan is rebuilt.
        ' Any other sex change only refreshes the life insurance, maternity and state benefit
        ' options.
        If (hadSpouse And Not hasSpouse) Or (Not hadSpouse And hasSpouse) Then
            UpdatePlan()
        Else
            UpdateLifeInsurance()
            UpdateMaternity()
            UpdateStateBenefits()
        End If
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_BQ_AppTob_SpsTob(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_BQ_SpsTob.SelectedIndexChanged, ComboBox_BQ_AppTob.SelectedIndexChanged, ComboBox_CQ_DepTob.SelectedIndexChanged
        If initializing Then Exit Sub
        ' initializing stays set until the update is done, so any selection events raised
        ' meanwhile return at once.
        initializing = True
        Dim tob As ComboBox = sender
        If tob Is ComboBox_BQ_AppTob Then
            UpdateQuote("appTob", ComboBox_BQ_AppTob.SelectedValue, False)
        ElseIf tob Is ComboBox_CQ_DepTob Then
            UpdateQuote("depTob", ComboBox_CQ_DepTob.SelectedValue, False)
        ElseIf tob Is ComboBox_BQ_SpsTob Then
            UpdateQuote("spsTob", ComboBox_BQ_SpsTob.SelectedValue, False)
        End If
        initializing = False
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_BQ_AppType_SpsType(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_BQ_AppType.SelectedIndexChanged, ComboBox_BQ_SpsType.SelectedIndexChanged
        If initializing Then Exit Sub
        initializing = True
        ' The type combos use the same guard pattern as the tobacco handler, and App and Sps write
        ' to separate quote fields.
        Dim [type] As ComboBox = sender
        If [type] Is ComboBox_BQ_AppType Then
            UpdateQuote("appType", ComboBox_BQ_AppType.SelectedValue, False)
        ElseIf [type] Is ComboBox_BQ_SpsType Then
            UpdateQuote("spsType", ComboBox_BQ_SpsType.SelectedValue, False)
        End If
        initializing = False
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_CI(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CI_Salutation.SelectedIndexChanged
        If initializing Then Exit Sub
        UpdateQuote("ci_salutation", ComboBox_CI_Salutation.Text, True)
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_IMO(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_IMO_Override.SelectedIndexChanged
        If initializing Then Exit Sub
        Dim refreshQuote As Boolean = False
        ' [Enum].Parse throws if the selected value is not a member name of IMO.
        IMO = [Enum].Parse(GetType(IMO), ComboBox_IMO_Override.SelectedValue)
        ' When a quote is open in the workspace, it is closed here and a new one is started only
        ' at the end, after the calculator and the open windows have been switched to the new IMO.
        If Panel_Workspace_Active.Visible Then
            QuoteClose()
            refreshQuote = True
        End If
        ToggleOptionsForIMO()
        rateCalculator.SetIMO(IMO)
        ' The document library and saved-quotes windows are each reopened only if they are open
        ' now, meaning created and not disposed.
        If Not documentLibrary Is Nothing Then
            If Not documentLibrary.IsDisposed Then
                documentLibrary.Close()
                OpenDocumentLibrary(Nothing)
            End If
        End If
        If Not mySavedQuotes Is Nothing Then
            If Not mySavedQuotes.IsDisposed Then
                mySavedQuotes.Close()
                OpenMySavedQuotes()
            End If
        End If
        If refreshQuote Then QuoteNew()
    End Sub

    ''' <summary>
    ''' Each combo writes its own quote field. A change to DrCopay also rebuilds the Rx benefit
    ''' choices.
    ''' </summary>
    Private Sub SelectedIndexChanged_ComboBox_OB(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_OB_LifeInsurance.SelectedIndexChanged, ComboBox_OB_Maternity.SelectedIndexChanged, ComboBox_OB_RateGuarantee.SelectedIndexChanged, ComboBox_OB_RxBenefit.SelectedIndexChanged, ComboBox_OB_SupplementalAccident.SelectedIndexChanged, ComboBox_OB_DrCopay.SelectedIndexChanged
        If initializing Then Exit Sub
        Dim option_ As ComboBox = sender
        If option_ Is ComboBox_OB_DrCopay Then
            UpdateQuote("drCopay", ComboBox_OB_DrCopay.SelectedValue, False)
            UpdateRxBenefit()
        ElseIf option_ Is ComboBox_OB_LifeInsurance Then
            ' When VerifyIsSingle("-") is true, life insurance "F" becomes "P" with status help
            ' "106". On the child quote tab (index 1), "F" becomes "P" with no message. Setting
            ' SelectedValue here raises this event again while initializing is False, so the
            ' nested call stores "P" before this call does.
            If VerifyIsSingle("-") And ComboBox_OB_LifeInsurance.SelectedValue = "F" Then
                ComboBox_OB_LifeInsurance.SelectedValue = "P"
                UpdateStatusHelp("106", "")
            ElseIf TabControl_BQCQ.SelectedIndex = "1" Then
                If ComboBox_OB_LifeInsurance.SelectedValue = "F" Then ComboBox_OB_LifeInsurance.SelectedValue = "P"
            End If
            UpdateQuote("lifeInsurance", ComboBox_OB_LifeInsurance.SelectedValue, False)
        ElseIf option_ Is ComboBox_OB_Maternity Then
            ' Whenever VerifyIsSingle("M") is true, maternity is set to "N" and status help "107"
            ' is shown, whatever value was picked.
            If VerifyIsSingle("M") Then
                ComboBox_OB_Maternity.SelectedValue = "N"
                UpdateStatusHelp("107", "")
            End If
            UpdateQuote("maternity", ComboBox_OB_Maternity.SelectedValue, False)
        ElseIf option_ Is ComboBox_OB_RateGuarantee Then
            UpdateQuote("rateGuarantee", ComboBox_OB_RateGuarantee.SelectedValue, False)
        ElseIf option_ Is ComboBox_OB_RxBenefit Then
            UpdateQuote("rxBenefit", ComboBox_OB_RxBenefit.SelectedValue, False)
        ElseIf option_ Is ComboBox_OB_SupplementalAccident Then
            UpdateQuote("supplementalAccident", ComboBox_OB_SupplementalAccident.SelectedValue, False)
        End If
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_PD_Association(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_PD_Association.SelectedIndexChanged
        If initializing Then Exit Sub
        UpdateQuote("association", ComboBox_PD_Association.SelectedValue, False)
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_PD_HSA_MM_Coinsurance_Deductible_Plan(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_PD_Plan.SelectedIndexChanged, ComboBox_PD_MM_Coinsurance.SelectedIndexChanged, ComboBox_PD_MM_Deductible.SelectedIndexChanged, ComboBox_PD_HSA_DeductibleCoinsurance.SelectedIndexChanged
        If initializing Then Exit Sub
        Dim option_ As ComboBox = sender
        ' A plan change refreshes the coinsurance and deductible choices before planId is stored,
        ' then refreshes the brochure button and the copay, maternity, rate guarantee, Rx and
        ' state benefit options.
        If option_ Is ComboBox_PD_Plan Then
            UpdateCoinsuranceAndDeductible(ComboBox_PD_Plan.SelectedValue)
            UpdateQuote("planId", ComboBox_PD_Plan.SelectedValue, False)
            UpdateBrochureButton(ComboBox_PD_Plan.SelectedValue)
            UpdateDrCopay()
            UpdateMaternity()
            UpdateRateGuarantee()
            UpdateRxBenefit()
            UpdateStateBenefits()
        ElseIf option_ Is ComboBox_PD_MM_Coinsurance Then
            UpdateQuote("coinsurance", ComboBox_PD_MM_Coinsurance.SelectedValue, False)
            ' When CheckBox_PD_Lock is checked, each coinsurance or deductible choice is also
            ' written into registry.PlanDetails under the same key.
            If CheckBox_PD_Lock.Checked Then
                registry.PlanDetails.Item("coinsurance") = ComboBox_PD_MM_Coinsurance.SelectedValue
            End If
        ElseIf option_ Is ComboBox_PD_MM_Deductible Then
            UpdateQuote("deductible", ComboBox_PD_MM_Deductible.SelectedValue, False)
            If CheckBox_PD_Lock.Checked Then
                registry.PlanDetails.Item("deductible") = ComboBox_PD_MM_Deductible.SelectedValue
            End If
        ElseIf option_ Is ComboBox_PD_HSA_DeductibleCoinsurance Then
            ' The value holds deductible and coinsurance separated by "-": "2500-20" gives
            ' deductible "2500" and coinsurance "20". A value without "-" makes deductibleCoinsurance(1) throw.
            Dim deductibleCoinsurance As Array = Convert.ToString(ComboBox_PD_HSA_DeductibleCoinsurance.SelectedValue).Split("-"c)
            UpdateQuote("coinsurance", deductibleCoinsurance(1), True)
            UpdateQuote("deductible", deductibleCoinsurance(0), False)
            UpdateRateGuarantee()
            If CheckBox_PD_Lock.Checked Then
                registry.PlanDetails.Item("coinsurance") = deductibleCoinsurance(1)
                registry.PlanDetails.Item("deductible") = deductibleCoinsurance(0)
            End If
        End If
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_PD_EffectiveDate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_EffectiveDate.SelectedIndexChanged
        If initializing Then Exit Sub
        ' The check runs only for a five-character zip that VerifyZip maps to a state. An unknown
        ' zip and a zip not offered on the chosen date both show error "102", disable the plan
        ' options and clear the state and zip. The effective date is stored only when both checks
        ' pass.
        If TextBox_Zip.Text.Length = 5 Then
            Dim stateAbbr As String = VerifyZip(TextBox_Zip.Text)
            If stateAbbr IsNot Nothing Then
                Dim zipcode As Integer = CInt(TextBox_Zip.Text)
                Dim zipExists As Boolean = rateCalculator.VerifyZipExists(zipcode)
                Dim zipExistsForEffectiveDate As Boolean = rateCalculator.VerifyZip(zipcode, Convert.ToDateTime(ComboBox_EffectiveDate.SelectedValue), Nothing)
                If Not zipExists Then
                    ShowError("102", String.Format("{0} {1} is not currently available.", stateAbbr, zipcode))
                    DisablePlanOptions()
                    ClearStateZip()
                    Exit Sub
                ElseIf Not zipExistsForEffectiveDate Then
                    ShowError("102", String.Format("{0} {1} is not currently available for the selected effective date.", stateAbbr, zipcode))
                    DisablePlanOptions()
                    ClearStateZip()
                    Exit Sub
                Else
                    UpdateQuote("effectiveDate", ComboBox_EffectiveDate.SelectedValue, False)
                    Dim age As Integer = 0
                    ' Ages are recalculated only on the basic quote tab, and only the text boxes
                    ' change; no age is written to the quote here.
                    If TabControl_BQCQ.SelectedIndex = 0 Then ' if the prospective ages have been changed due to this change in effective date, change the ages here.
                        Dim newDate As Date = Convert.ToDateTime(ComboBox_EffectiveDate.SelectedValue)
                        Dim dob As Date
                        If Not TextBox_BQ_AppAge.Text = "" Then ' if the applicant's age is not blank
                            dob = Convert.ToDateTime(DateTimePicker_BQ_AppDob.Text) ' get the date of birth of the applicant
                            ' This counts whole birthdays instead of using the 365.25-day division
                            ' from the sex handler. For example, born on the 15th of June and
                            ' effective on the 1st of March 45 years later: the year difference is
                            ' 45, March comes before June, so the age is 44.
                            age = (newDate.Year() - dob.Year())
                            If (newDate.Month() < dob.Month()) Or (newDate.Month() = dob.Month() And newDate.Day() < dob.Day()) Then age -= 1
                            TextBox_BQ_AppAge.Text = age.ToString() ' set the new age
                        End If
                        ' The spouse age is recalculated only when a spouse sex other than "-" is
                        ' selected.
                        If Not ComboBox_BQ_SpsSex.Text = "-" Then ' update the spouse's age
                            dob = Convert.ToDateTime(DateTimePicker_BQ_SpsDob.Text)
                            age = (newDate.Year() - dob.Year())
                            If (newDate.Month() < dob.Month()) Or (newDate.Month() = dob.Month() And newDate.Day() < dob.Day()) Then age -= 1
                            TextBox_BQ_SpsAge.Text = age.ToString() ' set the new age
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_PD_LifetimeMaximum(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_PD_LifetimeMaximum.SelectedIndexChanged
        If initializing Then Exit Sub
        UpdateQuote("lifetimeMaximum", ComboBox_PD_LifetimeMaximum.SelectedValue, False)
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_PD_PPO(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_PD_PPO.SelectedIndexChanged
        If initializing Then Exit Sub
        UpdateQuote("ppoNetwork", ComboBox_PD_PPO.SelectedValue, False)
    End Sub

    Private Sub SelectedIndexChanged_ComboBox_State_Benefits(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CO_HHC.SelectedIndexChanged, ComboBox_GA_BMM.SelectedIndexChanged, ComboBox_GA_BMT.SelectedIndexChanged, ComboBox_GA_HHT.SelectedIndexChanged, ComboBox_GA_MDB.SelectedIndexChanged, ComboBox_GA_MOB.SelectedIndexChanged, ComboBox_MS_CIM.SelectedIndexChanged, ComboBox_MS_DAN.SelectedIndexChanged, ComboBox_MS_DSM.SelectedIndexChanged, ComboBox_MS_MAM.SelectedIndexChanged, ComboBox_MS_MIL.SelectedIndexChanged, ComboBox_TX_SMB.SelectedIndexChanged
        If initializing Then Exit Sub
        Dim option_ As ComboBox = sender
        ' Each state benefit combo writes to the quote key "state_" plus the state and option code
        ' from its own name, for example ComboBox_TX_SMB writes "state_TX_SMB".
        If option_ Is ComboBox_CO_HHC Then
            UpdateQuote("state_CO_HHC", ComboBox_CO_HHC.SelectedValue, False)
        ElseIf option_ Is ComboBox_GA_BMM Then
            UpdateQuote("state_GA_BMM", ComboBox_GA_BMM.SelectedValue, False)
        ElseIf option_ Is ComboBox_GA_BMT Then
            UpdateQuote("state_GA_BMT", ComboBox_GA_BMT.SelectedValue, False)
        ElseIf option_ Is ComboBox_GA_HHT Then
            UpdateQuote("state_GA_HHT", ComboBox_GA_HHT.SelectedValue, False)
        ElseIf option_ Is ComboBox_GA_MDB Then
            UpdateQuote("state_GA_MDB", ComboBox_GA_MDB.SelectedValue, False)
        ElseIf option_ Is ComboBox_GA_MOB Then
            UpdateQuote("state_GA_MOB", ComboBox_GA_MOB.SelectedValue, False)
        ElseIf option_ Is ComboBox_MS_DSM Then
            UpdateQuote("state_MS_DSM", ComboBox_MS_DSM.SelectedValue, False)
        ElseIf option_ Is ComboBox_MS_MAM Then
            UpdateQuote("state_MS_MAM", ComboBox_MS_MAM.SelectedValue, False)
        ElseIf option_ Is ComboBox_MS_MIL Then
            UpdateQuote("state_MS_MIL", ComboBox_MS_MIL.SelectedValue, False)
        ElseIf option_ Is ComboBox_MS_DAN Then
            UpdateQuote("state_MS_DAN", ComboBox_MS_DAN.SelectedValue, False)
        ElseIf option_ Is ComboBox_MS_CIM Then
            UpdateQuote("state_MS_CIM", ComboBox_MS_CIM.SelectedValue, False)
        ElseIf option_ Is ComboBox_TX_SMB Then
            UpdateQuote("state_TX_SMB", ComboBox_TX_SMB.SelectedValue, False)
        End If
    End Sub

    Private Sub SelectedIndexChanged_TabControl_BasicChildQuote(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl_BQCQ.SelectedIndexChanged
        If initializing Then Exit Sub
        ' The tab index is compared with string cases, which VB converts for the comparison. The
        ' shared dependents group moves between the two pages and gets a new label, tab order and
        ' back color.
        Select Case TabControl_BQCQ.SelectedIndex
            Case "0"
                GroupBox_BQCQ_Dependents.Text = "Children"
                TabPage_BQCQ_ChildQuote.Controls.Remove(GroupBox_BQCQ_Dependents)
                TabPage_BQCQ_BasicQuote.Controls.Add(GroupBox_BQCQ_Dependents)
                TextBox_BQ_DepCnt.TabIndex = 7
                TextBox_BQ_DepCnt.BackColor = Color.White
                UpdateStatusHelp("BASICQUOTE", "")
                ' On the basic quote tab, the dependent sex is reset to "M" and the rate-up to
                ' "0", whatever the child quote controls hold.
                UpdateQuote("depSex", "M", True)
                UpdateQuote("depRateUp", "0", True)
            Case "1"
                GroupBox_BQCQ_Dependents.Text = "Additional Children"
                TabPage_BQCQ_BasicQuote.Controls.Remove(GroupBox_BQCQ_Dependents)
                TabPage_BQCQ_ChildQuote.Controls.Add(GroupBox_BQCQ_Dependents)
                TextBox_BQ_DepCnt.TabIndex = 18
                TextBox_BQ_DepCnt.BackColor = parameters.backColorLostFocus
                UpdateStatusHelp("CHILDQUOTE", "")
                UpdateQuote("depSex", ComboBox_CQ_DepSex.SelectedValue, True)
                ' An empty rate-up text box is stored as "0"; any other text is stored as typed.
                If TextBox_CQ_DepRateUp.Text.Length > 0 Then
                    UpdateQuote("depRateUp", TextBox_CQ_DepRateUp.Text, True)
                Else
                    UpdateQuote("depRateUp", "0", True)
                End If
        End Select
        ' Both tabs store the selected index as childQuote and then rebuild the plan.
        UpdateQuote("childQuote", TabControl_BQCQ.SelectedIndex, True)
        UpdatePlan()
    End Sub

End Class
