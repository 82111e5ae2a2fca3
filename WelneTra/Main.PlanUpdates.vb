' Refreshes the plan-detail controls on the main form whenever the plan or the inputs behind it
' change, and copies each chosen value into the quote. UpdatePlan is the hub: it rebinds the plan
' list, picks a plan, stores it, then calls the coinsurance/deductible, network, rider and
' brochure updaters in a fixed order and finishes with one QuoteRun. Every picker follows one
' pattern: keep a wanted value if the freshly bound option list contains it, otherwise fall back
' to the first option. The shared initializing flag is raised while combo boxes are rebound, and
' any method that starts with an initializing check does nothing while it is set. UpdateQuote
' calls are made with suppressUpdate True so the quote is recalculated only once, at the end of
' the chain.
Imports System.Data.OleDb
Imports System.IO
Imports WelneTra.Database
Imports WelneTra.Parameters
Imports WelneTra.Plans
Imports WelneTra.Registry
Imports WelneTra.Quote
Imports WelneTra.Rates

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the coinsurance and deductible for planId, looking first at the locked registry plan
    ''' details, then at the quote's values when both are filled, then at the database defaults for
    ''' this state, spouse sex and dependent count. HSA plans use one combined combo whose values
    ''' are "deductible-coinsurance"; other plans use two separate combos.
    ''' </summary>
    Private Sub UpdateCoinsuranceAndDeductible(ByVal planId As String)
        If initializing Then Exit Sub

        Dim planCoinsuranceList As ArrayList
        Dim planCoinsurance As String = ""
        Dim deductibleCoinsuranceParts As Array
        Dim planDeductibleList As ArrayList
        Dim planDeductible As String = ""
        Dim planDepCnt As Integer
        Dim planParameter As Parameter
        Dim planCoinsuranceDefault As String = Nothing
        Dim planDeductibleDefault As String = Nothing
        Dim planCoinsuranceDeductibleFirst As Array = Nothing
        Dim planCoinsuranceMatched As Boolean
        Dim planDeductibleMatched As Boolean
        Dim planIsHSA As Boolean
        Dim planDeductibleCoinsuranceList As ArrayList
        Dim planDeductibleCoinsuranceMatched As Boolean

        ' planId must be numeric text, or Convert.ToInt32 throws; both HSA categories take the
        ' combined-combo branch.
        Dim planCategoryValue As PlanCategory = parameters.GetPlanCategory(Convert.ToInt32(planId))
        planIsHSA = planCategoryValue = PlanCategory.HSA Or planCategoryValue = PlanCategory.HSA_INTERSECT

        ' Store Dependent count, NOT the member count!
        planDepCnt = 0
        If TextBox_BQ_DepCnt.Text <> "" Then
            planDepCnt = Convert.ToInt32(TextBox_BQ_DepCnt.Text)
        End If

        If CheckBox_PD_Lock.Checked Then
            planCoinsurance = registry.PlanDetails.Item("coinsurance")
            planDeductible = registry.PlanDetails.Item("deductible")

        Else
            ' Both quote values must be non-empty; if only one is set, the defaults replace both.
            If quote.coinsurance <> "" And quote.deductible <> "" Then
                planCoinsurance = quote.coinsurance
                planDeductible = quote.deductible
            Else
                planCoinsurance = GetDefaultCoinsurance(ratesDatabase, IMO, TextBox_State.Text, CStr(ComboBox_BQ_SpsSex.SelectedValue), planDepCnt, Convert.ToInt32(planId))
                planDeductible = GetDefaultDeductible(ratesDatabase, IMO, TextBox_State.Text, CStr(ComboBox_BQ_SpsSex.SelectedValue), planDepCnt, Convert.ToInt32(planId))

            End If

        End If

        ' Raised before rebinding so guarded handlers reached while DataSource and SelectedValue
        ' change return at once.
        initializing = True

        If planIsHSA Then
            ' Each ValueMember is split on '-', with index 0 as the deductible and index 1 as the
            ' coinsurance, so "1000-20" gives deductible "1000" and coinsurance "20".
            planDeductibleCoinsuranceList = GetDeductibleAndCoinsuranceOptions(ratesDatabase, IMO, TextBox_State.Text, Convert.ToInt32(planId), "-"c)
            ComboBox_PD_HSA_DeductibleCoinsurance.DataSource = planDeductibleCoinsuranceList
            ComboBox_PD_HSA_DeductibleCoinsurance.DisplayMember = "DisplayMember"
            ComboBox_PD_HSA_DeductibleCoinsurance.ValueMember = "ValueMember"


            ' When no wanted values exist, the combo's selection right after binding becomes the
            ' wanted pair.
            If planCoinsurance = "" And planDeductible = "" Then
                deductibleCoinsuranceParts = Convert.ToString(ComboBox_PD_HSA_DeductibleCoinsurance.SelectedValue).Split("-"c)
                planCoinsurance = deductibleCoinsuranceParts(1)
                planDeductible = deductibleCoinsuranceParts(0)
            End If

            planDeductibleCoinsuranceMatched = False

            ' The first option is kept as the fallback; the loop stops at the first option whose
            ' two parts both equal the wanted values.
            For Each planParameter In planDeductibleCoinsuranceList
                deductibleCoinsuranceParts = planParameter.ValueMember.Split("-"c)
                If planCoinsuranceDeductibleFirst Is Nothing Then
                    planCoinsuranceDeductibleFirst = deductibleCoinsuranceParts
                End If

                If deductibleCoinsuranceParts(1) = planCoinsurance And deductibleCoinsuranceParts(0) = planDeductible Then
                    planDeductibleCoinsuranceMatched = True
                    Exit For
                End If
            Next

            If planDeductibleCoinsuranceMatched Then
                ComboBox_PD_HSA_DeductibleCoinsurance.SelectedValue = planDeductible + "-" + planCoinsurance
            Else
                ' The fallback is rebuilt in the same deductible-first order the option values
                ' use.
                ComboBox_PD_HSA_DeductibleCoinsurance.SelectedValue = planCoinsuranceDeductibleFirst(0) & "-"c & planCoinsuranceDeductibleFirst(1)
            End If

            ' Reread from the combo so the quote receives exactly the pair the combo shows.
            deductibleCoinsuranceParts = Convert.ToString(ComboBox_PD_HSA_DeductibleCoinsurance.SelectedValue).Split("-"c)
            planCoinsurance = deductibleCoinsuranceParts(1)
            planDeductible = deductibleCoinsuranceParts(0)

            ComboBox_PD_MM_Coinsurance.Enabled = False
            ComboBox_PD_MM_Coinsurance.Visible = False

            ComboBox_PD_MM_Deductible.Enabled = False
            ComboBox_PD_MM_Deductible.Visible = False

            ComboBox_PD_HSA_DeductibleCoinsurance.Visible = True
            ' Enabled is only ever set to True here, so while tab index 1 is selected the combined
            ' combo keeps whatever enabled state it already had.
            If TabControl_QMA.SelectedIndex <> 1 Then
                ComboBox_PD_HSA_DeductibleCoinsurance.Enabled = True
            End If

            ' Suppressed so these writes do not each trigger a recalculation; the caller runs the
            ' quote afterwards.
            UpdateQuote("coinsurance", planCoinsurance, True)
            UpdateQuote("deductible", planDeductible, True)

        Else

            ' Coinsurance and deductible options are loaded and matched independently, so a wanted
            ' coinsurance can be kept even when the wanted deductible falls back to the first
            ' option.
            planCoinsuranceList = GetCoinsuranceOptions(ratesDatabase, IMO, TextBox_State.Text, Convert.ToInt32(planId))
            ComboBox_PD_MM_Coinsurance.DataSource = planCoinsuranceList
            ComboBox_PD_MM_Coinsurance.DisplayMember = "DisplayMember"
            ComboBox_PD_MM_Coinsurance.ValueMember = "ValueMember"

            planDeductibleList = GetDeductibleOptions(ratesDatabase, IMO, TextBox_State.Text, Convert.ToInt32(planId))
            ComboBox_PD_MM_Deductible.DataSource = planDeductibleList
            ComboBox_PD_MM_Deductible.DisplayMember = "DisplayMember"
            ComboBox_PD_MM_Deductible.ValueMember = "ValueMember"

            If planCoinsurance = "" And planDeductible = "" Then
                planCoinsurance = CStr(ComboBox_PD_MM_Coinsurance.SelectedValue)
                planDeductible = CStr(ComboBox_PD_MM_Deductible.SelectedValue)
            End If

            ' Same first-option fallback as the HSA branch, applied to each list on its own.
            planCoinsuranceMatched = False
            For Each planParameter In planCoinsuranceList
                If planCoinsuranceDefault Is Nothing Then
                    planCoinsuranceDefault = planParameter.ValueMember
                End If

                If planParameter.ValueMember = planCoinsurance Then
                    planCoinsuranceMatched = True
                    Exit For
                End If
            Next

            planDeductibleMatched = False
            For Each planParameter In planDeductibleList
                If planDeductibleDefault Is Nothing Then
                    planDeductibleDefault = planParameter.ValueMember
                End If

                If planParameter.ValueMember = planDeductible Then
                    planDeductibleMatched = True
                    Exit For
                End If
            Next

            If planCoinsuranceMatched Then
                ComboBox_PD_MM_Coinsurance.SelectedValue = planCoinsurance
            Else
                ComboBox_PD_MM_Coinsurance.SelectedValue = planCoinsuranceDefault
            End If

            If planDeductibleMatched Then
                ComboBox_PD_MM_Deductible.SelectedValue = planDeductible
            Else
                ComboBox_PD_MM_Deductible.SelectedValue = planDeductibleDefault
            End If


            ComboBox_PD_HSA_DeductibleCoinsurance.Enabled = False

            ComboBox_PD_HSA_DeductibleCoinsurance.Visible = False

            ComboBox_PD_MM_Coinsurance.Visible = True

            ComboBox_PD_MM_Deductible.Visible = True

            If TabControl_QMA.SelectedIndex <> 1 Then
                ComboBox_PD_MM_Coinsurance.Enabled = True
                ComboBox_PD_MM_Deductible.Enabled = True
            End If


            ' SelectedValue is passed as an Object; if it is Nothing, UpdateQuote leaves that
            ' quote item unchanged.
            UpdateQuote("coinsurance", ComboBox_PD_MM_Coinsurance.SelectedValue, True)
            UpdateQuote("deductible", ComboBox_PD_MM_Deductible.SelectedValue, True)
        End If
        initializing = False

    End Sub

    ''' <summary>
    ''' The file path is the document path and the plan's PDF ValueMember joined by plain
    ''' concatenation, so any separator must already be in one of them. Any exception, such as from
    ''' the lookup or a non-numeric planId, just disables the button.
    ''' </summary>
    Private Sub UpdateBrochureButton(ByVal planId As String)
        Try
            Dim planPdfInfo As Parameter = GetPlanPdfInfo(ratesDatabase, TextBox_State.Text, Convert.ToInt32(planId))
            Button_PD_Plan.Enabled = File.Exists(registry.DocumentPath & planPdfInfo.ValueMember)

        Catch
            Button_PD_Plan.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Enables the rate-up boxes for the dependent count in the text box and clears the rest up to
    ''' maximumDepCnt. With a count of 2, boxes 1 and 2 are enabled and boxes 3 through
    ''' maximumDepCnt are emptied, disabled and set to "0" in the quote. The branch test uses
    ''' quote.depCnt, but the loop bounds come from the text box.
    ''' </summary>
    Private Sub UpdateDepRateUps()

        If quote.depCnt > 0 Then
            For index As Integer = 1 To Convert.ToInt32(TextBox_BQ_DepCnt.Text)
                With DirectCast(Panel_DepRateUp.Controls("TextBox_BQ_DepRateUp" & index.ToString), TextBox)
                    .BackColor = parameters.backColorEnabled
                    .Enabled = True
                End With
            Next
            ' Only the clearing pass runs under the flag, because it resets Text on the boxes it
            ' disables.
            initializing = True
            For index As Integer = Convert.ToInt32(TextBox_BQ_DepCnt.Text) + 1 To maximumDepCnt
                With DirectCast(Panel_DepRateUp.Controls("TextBox_BQ_DepRateUp" & index.ToString), TextBox)
                    .BackColor = parameters.backColorDisabled
                    .Enabled = False
                    .Text = ""
                End With
                UpdateQuote("depRateUp" & index.ToString, "0", True)
            Next
            initializing = False
        Else
            ' With no dependents every rate-up slot is zeroed, but the boxes themselves are left
            ' as they are.
            For index As Integer = 1 To maximumDepCnt
                UpdateQuote("depRateUp" & index.ToString, "0", True)
            Next
        End If

        ' One recalculation covers all the suppressed quote writes above.
        QuoteRun()

    End Sub

    ''' <summary>
    ''' Rebuilds documentLookUp, mapping each documentId as a string to its name, for active
    ''' proposal documents that have no state or the current state and no IMO link or the current
    ''' IMO. An empty state leaves the table empty.
    ''' </summary>
    Private Sub UpdateDocumentLookup()
        Dim reader As OleDbDataReader
        Dim statement As String
        Dim command As OleDbCommand

        documentLookUp = New Hashtable

        If TextBox_State.Text <> "" Then
            statement = "SELECT dl.documentId, dl.name FROM rates_document_library dl" _
                & " LEFT JOIN rates_document_library_IMOs dlimo ON dl.documentId = dlimo.documentId" _
                & " WHERE (dl.state is null OR dl.state = '' OR dl.state = ?" _
                & ") AND dl.includeInProposal = 1 AND dl.isActive = 1 AND (dlimo.imo is null OR dlimo.imo = ?" _
                & ") ORDER BY name"
            command = New OleDbCommand(statement, ratesDatabase.connection)
            ' OleDb binds "?" placeholders by position, so state must be added before IMO; the
            ' parameter names are not used for matching.
            command.Parameters.AddWithValue("@state", TextBox_State.Text)
            command.Parameters.AddWithValue("@imo", IMO.ToString)

            reader = command.ExecuteReader()
            Try
                If reader.HasRows Then
                    While reader.Read()
                        ' Hashtable.Add throws ArgumentException if the join returns the same
                        ' documentId twice.
                        documentLookUp.Add(reader.GetInt32(reader.GetOrdinal("documentId")).ToString(), reader.GetString(reader.GetOrdinal("name")))
                    End While
                End If
            Finally
                ' The reader is opened before the Try block, so the Finally runs only after
                ' ExecuteReader has succeeded.
                reader.Close()
                command.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Applies only to the CALIBER IMO: plan values "1", "2", "4" and "5" allow a doctor copay
    ''' choice, while any other plan forces "4" and locks the combo. The quote is updated only when
    ''' the combo stays enabled.
    ''' </summary>
    Private Sub UpdateDrCopay()
        If initializing Then Exit Sub

        Dim drCopayDefault As String

        If IMO = IMO.CALIBER Then
            initializing = True
            Select Case CStr(ComboBox_PD_Plan.SelectedValue)
                Case "1", "2", "4", "5"
                    ComboBox_OB_DrCopay.Enabled = True

                Case Else
                    ComboBox_OB_DrCopay.SelectedValue = "4"
                    ComboBox_OB_DrCopay.Enabled = False

            End Select

            If ComboBox_OB_DrCopay.Enabled Then
                If ComboBox_OB_DrCopay.SelectedValue Is Nothing Then
                    drCopayDefault = ""
                    ' Takes the first item of the bound list as the default; an empty list leaves
                    ' drCopayDefault empty and the selection unchanged.
                    For Each Parameter As Parameter In ComboBox_OB_DrCopay.DataSource
                        drCopayDefault = Parameter.ValueMember
                        Exit For
                    Next
                    If drCopayDefault <> "" Then
                        ComboBox_OB_DrCopay.SelectedValue = drCopayDefault
                    End If
                End If

                UpdateQuote("drCopay", CStr(ComboBox_OB_DrCopay.SelectedValue), True)
            End If
            initializing = False

            ' Called after the flag is cleared so that the Rx benefit, which can depend on the
            ' copay, is refreshed.
            UpdateRxBenefit()
        End If
    End Sub

    ''' <summary>
    ''' Only re-enables the lifetime maximum combo under the flag.
    ''' </summary>
    Private Sub UpdateLifetimeMaximum(ByVal planId As String)
        If initializing Then Exit Sub

        initializing = True
        ComboBox_PD_LifetimeMaximum.Enabled = True
        initializing = False
    End Sub

    ''' <summary>
    ''' Louisiana forces life insurance to "N" and locks it. After that, a single applicant set to
    ''' "F" is moved to "P", the standard quote tab (index 0) keeps the current value, and the
    ''' custom quote tab (index 1) resets it to "N".
    ''' </summary>
    Private Sub UpdateLifeInsurance()
        If initializing Then Exit Sub

        If TextBox_State.Text = "LA" Then
            ComboBox_OB_LifeInsurance.SelectedValue = "N"
            ComboBox_OB_LifeInsurance.Enabled = False

        Else
            ComboBox_OB_LifeInsurance.Enabled = True
        End If

        If VerifyIsSingle("-") And ComboBox_OB_LifeInsurance.SelectedValue = "F" Then
            ComboBox_OB_LifeInsurance.SelectedValue = "P"

        ElseIf TabControl_BQCQ.SelectedIndex = "0" Then ' Pick up the coded QMA when using a standard QMA

        ElseIf TabControl_BQCQ.SelectedIndex = "1" Then ' Reset back to NO when using custom quotes
            ComboBox_OB_LifeInsurance.SelectedValue = "N"

        End If
    End Sub

    ''' <summary>
    ''' HSA plans always get maternity "N" and a locked combo. Other plans allow maternity for a
    ''' single female, or, on the standard quote tab only, when the applicant or spouse is female.
    ''' </summary>
    Private Sub UpdateMaternity()
        If initializing Then Exit Sub

        If ComboBox_PD_Plan.SelectedValue IsNot Nothing Then
            Select Case parameters.GetPlanCategory(Convert.ToInt32(ComboBox_PD_Plan.SelectedValue))
                Case PlanCategory.HSA, PlanCategory.HSA_INTERSECT 'HSA
                    ComboBox_OB_Maternity.Enabled = False
                    ComboBox_OB_Maternity.SelectedValue = "N"

                Case Else
                    ' Or does not short-circuit, so VerifyIsSingle("F") and both sex checks are
                    ' always evaluated.
                    If VerifyIsSingle("F") Or _
                       ((ComboBox_BQ_AppSex.SelectedValue = "F" Or ComboBox_BQ_SpsSex.SelectedValue = "F") And TabControl_BQCQ.SelectedIndex = 0) Then
                        ComboBox_OB_Maternity.Enabled = True
                    Else
                        ComboBox_OB_Maternity.Enabled = False
                        ComboBox_OB_Maternity.SelectedValue = "N"

                    End If
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Builds two tables keyed by plan ValueMember from the same per-plan deductible tables. The
    ''' selected table holds Hashtable.Clone copies, which are shallow, so the two tables are
    ''' separate at the top level while the values inside them are still shared. A repeated plan
    ''' value makes Add throw.
    ''' </summary>
    Private Sub UpdateMatrixPlans(ByVal plans As ArrayList)
        Dim deductiblesByCoinsurance As Hashtable

        matrixPlansAvailable = New Hashtable
        matrixPlansSelected = New Hashtable

        For Each planParameter As Parameter In plans
            deductiblesByCoinsurance = GetMatrixPlanDeductiblesByCoinsurance(planParameter.ValueMember)
            matrixPlansAvailable.Add(planParameter.ValueMember, deductiblesByCoinsurance)
            matrixPlansSelected.Add(planParameter.ValueMember, deductiblesByCoinsurance.Clone)
        Next

    End Sub

    ''' <summary>
    ''' Moves the given entry, formatted as "[quoteId] item", to the front of the registry MRU list,
    ''' dropping any identical older entries, and renumbers the keys "1" to "n". Adding quote 3 "B"
    ''' to ["[7] A", "[3] B"] gives ["[3] B", "[7] A"]. The menu is then refreshed; it assumes the
    ''' keys run contiguously from "1".
    ''' </summary>
    Private Sub UpdateMRUList(Optional ByVal quoteId As Integer = 0, Optional ByVal MRUItem As String = Nothing)
        Dim counter As Integer
        Dim newList As ArrayList
        Dim mruEntry As String
        Dim oldList As ArrayList

        If MRUItem IsNot Nothing Then
            ' CHECK MRU FILL UP SECTION IF THINGS GET SCREWY

            mruEntry = "[" & quoteId & "] " & MRUItem

            oldList = New ArrayList
            For index As Integer = 1 To registry.MRUList.Keys.Count
                If registry.MRUList(index.ToString) <> mruEntry Then
                    oldList.Add(registry.MRUList(index.ToString))
                End If
            Next

            newList = New ArrayList
            newList.Add(mruEntry)
            For Each mruEntry In oldList
                newList.Add(mruEntry)
            Next

            counter = 1
            registry.MRUList.Clear()

            For Each MRUItem In newList
                registry.MRUList(counter.ToString) = MRUItem
                counter += 1
            Next
        End If

        If registry.MRUList.Keys.Count > 0 Then
            MenuItem_File_MRUSeparator.Visible = True
            For counter = 1 To registry.MRUList.Keys.Count
                ' The leading "&" makes the digit the menu item's keyboard mnemonic.
                MRUItem = ("&" & counter.ToString & " ") & registry.MRUList(counter.ToString)

                ' Only the first four entries have menu items; later entries stay in the registry
                ' but are not shown.
                Select Case counter
                    Case 1
                        MenuItem_File_MRU1.Text = MRUItem
                        MenuItem_File_MRU1.Visible = True

                    Case 2
                        MenuItem_File_MRU2.Text = MRUItem
                        MenuItem_File_MRU2.Visible = True

                    Case 3
                        MenuItem_File_MRU3.Text = MRUItem
                        MenuItem_File_MRU3.Visible = True

                    Case 4
                        MenuItem_File_MRU4.Text = MRUItem
                        MenuItem_File_MRU4.Visible = True

                End Select
            Next
        End If


    End Sub

    ''' <summary>
    ''' Fills the PPO combo with the networks that rateCalculator.VerifyZip returns for the zip and
    ''' effective date. It keeps the quote's network if it is still offered, otherwise the first
    ''' network. The zip must be numeric text, or Convert.ToInt32 throws.
    ''' </summary>
    Private Sub UpdateNetwork()

        If initializing Then Exit Sub

        Dim ppoDefault As String = Nothing
        Dim ppoNetworkDefault As String
        Dim ppoNetworkMatched As Boolean
        Dim ppoNetworks As New ArrayList

        ppoNetworkDefault = quote.ppoNetwork

        ' The conversion to Int32 drops leading zeros, so "02134" is passed as 2134. The available
        ' networks come back in ppoNetworks.
        rateCalculator.VerifyZip(Convert.ToInt32(TextBox_Zip.Text), Convert.ToDateTime(ComboBox_EffectiveDate.SelectedValue), ppoNetworks)

        initializing = True
        ComboBox_PD_PPO.DataSource = ppoNetworks
        ComboBox_PD_PPO.DisplayMember = "DisplayMember"
        ComboBox_PD_PPO.ValueMember = "ValueMember"
        ComboBox_PD_PPO.Enabled = True
        Button_PD_NetworkInfo.Enabled = True
        ' With no stored network, the selection made by binding becomes the wanted value.
        If ppoNetworkDefault = "" Then
            ppoNetworkDefault = ComboBox_PD_PPO.SelectedValue
        End If

        ppoNetworkMatched = False
        For Each network As Parameter In ppoNetworks
            If ppoDefault Is Nothing Then
                ppoDefault = network.ValueMember
            End If

            If ppoNetworkDefault = network.ValueMember Then
                ppoNetworkMatched = True
                Exit For
            End If
        Next

        If ppoNetworkMatched Then
            ComboBox_PD_PPO.SelectedValue = ppoNetworkDefault
        Else
            ComboBox_PD_PPO.SelectedValue = ppoDefault
        End If
        UpdateQuote("ppoNetwork", CStr(ComboBox_PD_PPO.SelectedValue), True)
        initializing = False

        Button_PD_NetworkInfo.Enabled = True

    End Sub

    ''' <summary>
    ''' Recomputes the whole plan-detail section. It stops early unless the zip has five characters,
    ''' uses the locked registry plan or the quote's plan, and falls back to the database default
    ''' plan and then to the first listed plan. Any exception from the chain clears the plan details
    ''' and shows error 102.
    ''' </summary>
    Private Sub UpdatePlan()
        Dim planId As String
        Dim plans As ArrayList
        Dim planDefault As String = Nothing
        Dim planMatched As Boolean
        Dim planParameter As Parameter

        If initializing Then Exit Sub

        ' This validation is to get onto the the actual plans
        '   since we do coinsurance and deductible in parallel
        If TextBox_Zip.Text.Length <> 5 Then
            Try
                ' Used only to put the quote's validation message into the status help before
                ' exiting.
                quote.Verify()
            Catch ex As Exception
                UpdateStatusHelp("121", ex.Message)
            End Try

            Exit Sub
        End If

        If CheckBox_PD_Lock.Checked Then
            planId = CStr(registry.PlanDetails.Item("planId"))
        Else
            planId = quote.planId.ToString()
        End If

        Try
            Dim planDepCnt As Integer = 0

            If TextBox_BQ_DepCnt.Text <> "" Then
                planDepCnt = Convert.ToInt32(TextBox_BQ_DepCnt.Text)
            End If

            ' Convert.ToBoolean turns the tab index into a flag: 0 is False and any other index is
            ' True.
            plans = GetPlanOptions(ratesDatabase, IMO, TextBox_State.Text, CStr(ComboBox_BQ_SpsSex.SelectedValue), planDepCnt, Convert.ToBoolean(TabControl_BQCQ.SelectedIndex))

            initializing = True
            ComboBox_PD_Plan.DataSource = plans
            ComboBox_PD_Plan.DisplayMember = "DisplayMember"
            ComboBox_PD_Plan.ValueMember = "ValueMember"
            UpdateMatrixPlans(plans)

            ' "0" is treated like an empty id, meaning no plan has been chosen yet.
            If planId = "" Or planId = "0" Then
                planId = GetDefaultPlanId(ratesDatabase, IMO, TextBox_State.Text, CStr(ComboBox_BQ_SpsSex.SelectedValue), planDepCnt).ToString()
            End If

            planMatched = False
            For Each planParameter In plans
                If planDefault Is Nothing Then
                    planDefault = planParameter.ValueMember
                End If

                If planId = planParameter.ValueMember Then
                    planMatched = True
                    Exit For
                End If
            Next

            If planMatched Then
                ComboBox_PD_Plan.SelectedValue = planId
            Else
                ComboBox_PD_Plan.SelectedValue = planDefault
            End If
            ' Reread so the dependent updaters receive the id the combo actually holds.
            planId = CStr(ComboBox_PD_Plan.SelectedValue)

            UpdateQuote("planId", planId, True)
            ' Cleared before the dependent updaters run, because each of them returns at once
            ' while the flag is set.
            initializing = False

            UpdateCoinsuranceAndDeductible(planId)

            ' LIFETIME MAXIMUM
            UpdateLifetimeMaximum(planId)

            ' The network, rider and benefit updaters each write their own quote items with
            ' suppression, and they run after the plan id is stored because several read the
            ' selected plan.
            UpdateNetwork()

            UpdateAssociation()

            UpdateLifeInsurance()

            UpdateMaternity()

            If TabControl_QMA.SelectedIndex <> 1 Then
                ComboBox_PD_Plan.Enabled = True
            End If

            ' STATE BENEFITS
            UpdateStateBenefits()

            ' DIRECT DR COPAY
            UpdateDrCopay()

            UpdateRateGuarantee()

            ' Also reached through UpdateDrCopay for CALIBER, so in that case it runs twice.
            UpdateRxBenefit()

            UpdateBrochureButton(planId)

            ' The single recalculation for the whole chain.
            QuoteRun()

        Catch ex As Exception
            ClearPlanDetails()
            ShowError("102", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes value under key into the quote; a Nothing value does nothing at all. The default for
    ''' suppressUpdate is False. When not suppressed, the quote is recalculated if it is dirty, or
    ''' if it is clean and not new, so only a clean new quote is skipped.
    ''' </summary>
    Private Sub UpdateQuote(ByVal key As String, ByVal value As String, Optional ByVal suppressUpdate As Boolean = Nothing)
        If Not value Is Nothing Then
            Try
                ' A rejected key or value is reported through ShowError, and the caption and
                ' recalculation checks still run.
                quote.item(key) = value
            Catch ex As Exception
                ' This will let us know there's a bad update to the quote from a fat-fingered registry file
                ShowError("121", ex.Message)
            End Try

            If quote.isDirty Then
                UpdateWindowCaption()
            End If

            If (quote.isDirty And Not suppressUpdate) Or (Not quote.isDirty And Not quote.isNew And Not suppressUpdate) Then
                QuoteRun()
            End If
        End If
    End Sub

End Class
